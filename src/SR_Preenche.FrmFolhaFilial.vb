' Fills the payroll-sheet form and the branch forms from the database and from shared module
' state. Preenche_FrmFolha works out the sheet's year and month, then writes the INSS, SF and IRRF
' bands, the minimum wage and, for a new month, the absence period into FrmFolhax.
' Preenche_FrmFilial looks up the city and bairro names and copies the address into FrmFilialx and
' FrmEnderecox. It then takes the FAP for the year of FolhaUSU_DataI, so FolhaUSU_DataI must
' already be set. Each routine pushes its name onto the LocalPro stack through ELLocal on entry
' and pops it on exit.
Partial Module SR_Preenche
    Public Sub Preenche_FrmFolha(ByVal wMesAno As String)
        ' Pushes this routine onto the LocalPro stack; the pop at the end clamps ELLocal at zero
        ' so an extra pop cannot go negative.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Prepara: Preenche_FrmFolha"

        ' Defaults to "N"; the checks run in order, so when several boxes are checked the last one
        ' wins, with A over 1 over N.
        Dim wTipoFolha As String = "N"
        If FrmFolhax.chkTipoN.Checked = True Then wTipoFolha = "N"
        If FrmFolhax.chkTipo1.Checked = True Then wTipoFolha = "1"
        If FrmFolhax.chkTipoA.Checked = True Then wTipoFolha = "A"

        Dim wFolhaUSU_SQL As Long
        Dim wFolhaUSU_DataI_SQL As String
        Dim wFolhaUSU_DataF_SQL As String
        Dim wFolhaUSU_DataFalta1_SQL As String
        Dim wFolhaUSU_DataFalta2_SQL As String

        Dim wTABELA As String = ""

        ' For "ULTIMO", every sheet of the type is read newest first, so row 0 is the latest;
        ' otherwise only the sheet whose number equals Val(wMesAno) is read, e.g. "202003" gives
        ' 202003.
        If UCase(wMesAno) = "ULTIMO" Then
            SQLTEXTO = "SELECT * FROM tabfolhas WHERE folhatipo = '" & wTipoFolha & "'"
            SQLTEXTO = SQLTEXTO & " ORDER BY folha DESC"
        Else
            SQLTEXTO = "SELECT * FROM tabfolhas WHERE folha = " & Val(wMesAno) & " and folhatipo = '" & wTipoFolha & "'"
            SQLTEXTO = SQLTEXTO & " ORDER BY folha"
        End If
        Call ACCESS_DATASET(SQLTEXTO, "tabfolhas", "FOLHAnnn")
        ' For the two MES-13 options, year and month come straight from wMesAno and ELop drops one
        ' level, so that option is consumed; lblFolha2 is not rewritten on this path.
        If Opcao1(ELop) = "MES-13-13A-ANO" Or Opcao1(ELop) = "MES-13-13A-MES" Then
            Ano = Val(Mid(wMesAno, 1, 4))
            Mes = Val(Mid(wMesAno, 5, 2))
            ELop = ELop - 1
        Else
            If xTabFolhas.Rows.Count = 0 Then
                ' No sheet found, so wMesAno is read as yyyymm, e.g. "202003" gives Ano 2020 and
                ' Mes 3, and wwsNew(11) becomes "202003".
                Ano = Val(Mid(wMesAno, 1, 4))
                Mes = Val(Mid(wMesAno, 5, 2))
                Call ZeroAntes(Ano, 4) : wwsNew(11) = CampoZero
                Call ZeroAntes(Mes, 2) : wwsNew(11) += CampoZero
                FrmFolhax.lblFolha2.Text = Str(Ano) & " / " & CampoZero & " = " & MesesNomes(Mes)
            Else
                xRow_Folha = xTabFolhas.Rows(0)
                ' Str$ puts a leading space before a positive number, so the year starts at
                ' character 2 and the month at 6: 202003 gives " 202003", year 2020 and month 03.
                Ano = Val(Mid(Str$(xRow_Folha("folha")), 2, 4))
                Mes = Val(Mid(Str$(xRow_Folha("folha")), 6, 2))

                ' For a new normal sheet the displayed month moves one ahead and December wraps,
                ' e.g. 202012 becomes 2021/1, except when mParaForm(11) holds the month-choice
                ' caption.
                If Opcao = "CAD_FOLHA_NOVOMES" And FrmFolhax.chkTipoN.Checked = True And mParaForm(11) <> "Lannelor - Escolha MES/ANO" Then
                    FrmFolhax.lblFolha1.Text = "Próximo Mes/Ano"
                    Mes = Mes + 1
                    If Mes > 12 Then
                        Mes = 1 : Ano = Ano + 1
                    End If

                ElseIf Opcao = "CAD_FOLHA_NOVOMES" And (FrmFolhax.chkTipo1.Checked = True Or FrmFolhax.chkTipoA.Checked = True) Then
                    If FrmFolhax.chkTipo1.Checked = True Then FrmFolhax.lblFolha1.Text = "Depósito do FGTS no Mes/Ano Abaixo"
                    If FrmFolhax.chkTipoA.Checked = True Then FrmFolhax.lblFolha1.Text = "Depósito do FGTS no Mes/Ano Abaixo"
                    Mes = Mes + 1
                    ' In a single-line If both statements after Then depend on the condition, so
                    ' the year only advances when the month wraps.
                    If Mes > 12 Then Mes = 1 : Ano = Ano + 1

                ElseIf Opcao = "CAD_FOLHA_COMPLEMENTAR" Then
                    FrmFolhax.lblFolha1.Text = "Folha Complementar: MES/ANO"
                End If

            End If
            ' Runs for both the empty and found cases; the label becomes " 2020 / 03 = ...", and
            ' later code relies on year at characters 2-5 and month at 9-10.
            Call ZeroAntes(Ano, 4) : wwsNew(11) = CampoZero
            Call ZeroAntes(Mes, 2) : wwsNew(11) += CampoZero
            FrmFolhax.lblFolha2.Text = Str(Ano) & " / " & CampoZero & " = " & MesesNomes(Mes)
        End If
        ' Loads the tables for the resolved month and year first; the branches below may call it
        ' again for another period, and the values from the last call are the ones drawn.
        Call Preenche_INSS_IRRF(Mes, Ano)

        ' p1 flags that the fourth INSS band must be shown even when FolhaUSU is below 202003.
        p1 = 0
        ' A selection in FrmListx whose first four characters form a year from 2001 to 2053 takes
        ' priority: its year and the month at characters 8-9 are used.
        If Trim(FrmListx.ListSele.Text) <> "" And (Val(Mid(FrmListx.ListSele.Text, 1, 4)) > 2000 And Val(Mid(FrmListx.ListSele.Text, 1, 4)) < 2054) Then
            Call Preenche_INSS_IRRF(Val(Mid(FrmListx.ListSele.Text, 8, 2)), Val(Mid(FrmListx.ListSele.Text, 1, 4)))
            p1 = 202003

        ElseIf FolhaUSU >= 202003 And Ano < 2021 Then
            ' FolhaUSU is zero-padded to six digits so CampoZero splits into year (1-4) and month
            ' (5-6).
            Call ZeroAntes(FolhaUSU, 6)

            Call Preenche_INSS_IRRF(Val(Mid(CampoZero, 5, 2)), Val(Mid(CampoZero, 1, 4)))

        ElseIf Mid(FrmFolhax.lblFolha2.Text, 2, 4) = "2020" And Mid(FrmFolhax.lblFolha2.Text, 9, 2) = "03" Then
            p1 = 202003

        End If

        '**************************************************************************
        '*      I N S S                                                           *
        '**************************************************************************
        FrmFolhax.ListINSS.Items.Clear()
        ' Each band is written as "R$ from a to = perc%", right-aligned by padding with
        ' Space(width - length); each next band starts at the previous limit plus 1.
        w1 = 1 : Call PONTUA(w1, 2) : wws(1) = wwsNew(1)
        Call PONTUA(Tabela_Inss1, 2) : wws(2) = wwsNew(1)
        Call PONTUA(Tabela_Inss1Perc, 2) : wws(3) = wwsNew(1)
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(9 - Len(wws(2))) & wws(2) & " =" _
                    & Space(6 - Len(wws(3))) & wws(3) & "%"
        FrmFolhax.ListINSS.Items.Add(wTABELA)
        Call PONTUA(Tabela_Inss1 + 1, 2) : wws(1) = wwsNew(1)
        Call PONTUA(Tabela_Inss2, 2) : wws(2) = wwsNew(1)
        Call PONTUA(Tabela_Inss2Perc, 2) : wws(3) = wwsNew(1)
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(9 - Len(wws(2))) & wws(2) & " =" _
                    & Space(6 - Len(wws(3))) & wws(3) & "%"
        FrmFolhax.ListINSS.Items.Add(wTABELA)
        Call PONTUA(Tabela_Inss2 + 1, 2) : wws(1) = wwsNew(1)
        Call PONTUA(Tabela_Inss3, 2) : wws(2) = wwsNew(1)
        Call PONTUA(Tabela_Inss3Perc, 2) : wws(3) = wwsNew(1)
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(9 - Len(wws(2))) & wws(2) & " =" _
                    & Space(6 - Len(wws(3))) & wws(3) & "%"
        FrmFolhax.ListINSS.Items.Add(wTABELA)

        Dim wAno As Int16 = Mid(FrmFolhax.lblFolha2.Text, 2, 4)
        ' The fourth INSS band is listed only from sheet 202003 on or when p1 was set above.
        If FolhaUSU >= 202003 Or p1 = 202003 Then
            Call PONTUA(Tabela_Inss3 + 1, 2) : wws(1) = wwsNew(1)
            Call PONTUA(Tabela_Inss4, 2) : wws(2) = wwsNew(1)
            Call PONTUA(Tabela_Inss4Perc, 2) : wws(3) = wwsNew(1)
            wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(9 - Len(wws(2))) & wws(2) & " =" _
                    & Space(6 - Len(wws(3))) & wws(3) & "%"
            FrmFolhax.ListINSS.Items.Add(wTABELA)
        End If

        FrmFolhax.ListSF.Items.Clear()
        w1 = 1 : Call PONTUA(w1, 2) : wws(1) = wwsNew(1)
        Call PONTUA(Tabela_SF1_Limite, 2) : wws(2) = wwsNew(1)
        Call PONTUA(Tabela_SF1, 2) : wws(3) = wwsNew(1)
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(9 - Len(wws(2))) & wws(2) & " = R$ " _
                    & Space(5 - Len(wws(3))) & wws(3)
        FrmFolhax.ListSF.Items.Add(wTABELA)
        ' Builds yyyymm from the label; as both sides are six-digit strings, the text comparison
        ' orders like numbers, so "201910" shows the second SF band and "201911" does not.
        wTABELA = Mid(FrmFolhax.lblFolha2.Text, 2, 4) & Mid(FrmFolhax.lblFolha2.Text, 9, 2)
        If wTABELA < "201911" Then
            Call PONTUA(Tabela_SF1_Limite + 1, 2) : wws(1) = wwsNew(1)
            Call PONTUA(Tabela_SF2_Limite, 2) : wws(2) = wwsNew(1)
            Call PONTUA(Tabela_SF2, 2) : wws(3) = wwsNew(1)
            wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                & Space(9 - Len(wws(2))) & wws(2) & " = R$ " _
                & Space(5 - Len(wws(3))) & wws(3)
            FrmFolhax.ListSF.Items.Add(wTABELA)
        End If

        '**************************************************************************
        '*      I R R F                                                           *
        '**************************************************************************

        FrmFolhax.ListIRRF.Items.Clear()
        w1 = 1 : Call PONTUA(w1, 2) : wws(1) = wwsNew(1)
        Call PONTUA(Tabela_IRRF1, 2) : wws(2) = wwsNew(1)
        ' The first IRRF band is always shown as exempt, with no percentage or deduction column.
        Call PONTUA(Tabela_IRRF1Perc, 2) : wws(3) = "ISENTO"
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(11 - Len(wws(2))) & wws(2) & " = ISENTO"
        FrmFolhax.ListIRRF.Items.Add(wTABELA)

        Call PONTUA(Tabela_IRRF1 + 1, 2) : wws(1) = wwsNew(1)
        Call PONTUA(Tabela_IRRF2, 2) : wws(2) = wwsNew(1)
        Call PONTUA(Tabela_IRRF2Perc, 2) : wws(3) = wwsNew(1)
        Call PONTUA(Tabela_IRRF_Ded2, 2) : wws(4) = wwsNew(1)
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(11 - Len(wws(2))) & wws(2) & " =" _
                    & Space(6 - Len(wws(3))) & wws(3) & "%  Dedução = " _
                    & Space(11 - Len(wws(4))) & wws(4)
        FrmFolhax.ListIRRF.Items.Add(wTABELA)

        Call PONTUA(Tabela_IRRF2 + 1, 2) : wws(1) = wwsNew(1)
        Call PONTUA(Tabela_IRRF3, 2) : wws(2) = wwsNew(1)
        Call PONTUA(Tabela_IRRF3Perc, 2) : wws(3) = wwsNew(1)
        Call PONTUA(Tabela_IRRF_Ded3, 2) : wws(4) = wwsNew(1)
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(11 - Len(wws(2))) & wws(2) & " =" _
                    & Space(6 - Len(wws(3))) & wws(3) & "%  Dedução = " _
                    & Space(11 - Len(wws(4))) & wws(4)
        FrmFolhax.ListIRRF.Items.Add(wTABELA)

        Call PONTUA(Tabela_IRRF3 + 1, 2) : wws(1) = wwsNew(1)
        Call PONTUA(Tabela_IRRF4, 2) : wws(2) = wwsNew(1)
        Call PONTUA(Tabela_IRRF4Perc, 2) : wws(3) = wwsNew(1)
        Call PONTUA(Tabela_IRRF_Ded4, 2) : wws(4) = wwsNew(1)
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(11 - Len(wws(2))) & wws(2) & " =" _
                    & Space(6 - Len(wws(3))) & wws(3) & "%  Dedução = " _
                    & Space(11 - Len(wws(4))) & wws(4)
        FrmFolhax.ListIRRF.Items.Add(wTABELA)

        Call PONTUA(Tabela_IRRF4 + 1, 2) : wws(1) = wwsNew(1)
        ' An upper limit above 99999999 is shown as the fixed text "999.999,99" instead of being
        ' formatted.
        If Tabela_IRRF5 > 99999999 Then
            wws(2) = "999.999,99"
        Else
            Call PONTUA(Tabela_IRRF5, 2) : wws(2) = wwsNew(1)
        End If
        Call PONTUA(Tabela_IRRF5Perc, 2) : wws(3) = wwsNew(1)
        Call PONTUA(Tabela_IRRF_Ded5, 2) : wws(4) = wwsNew(1)
        wTABELA = "R$" & Space(10 - Len(wws(1))) & wws(1) & " a " _
                    & Space(11 - Len(wws(2))) & wws(2) & " =" _
                    & Space(6 - Len(wws(3))) & wws(3) & "%  Dedução = " _
                    & Space(11 - Len(wws(4))) & wws(4)
        FrmFolhax.ListIRRF.Items.Add(wTABELA)

        '**************************************************************************
        '*      S A L A R I O  M I N I M O                                        *
        '**************************************************************************
        Call PONTUA(Tabela_SM, 2) : FrmFolhax.lblSM2.Text = wwsNew(1)

        '**************************************************************************
        '*      DATAS INICIAIS e FINAIS SOMENTE PARA "CAD_FOLHA_NOVOMES"          *
        '**************************************************************************

        If Opcao = "CAD_FOLHA_NOVOMES" Then
            wFolhaUSU_SQL = Str(FolhaUSU)
            wFolhaUSU_DataI_SQL = FolhaUSU_DataI
            wFolhaUSU_DataF_SQL = FolhaUSU_DataF
            wFolhaUSU_DataFalta1_SQL = FolhaUSU_DataFalta1
            wFolhaUSU_DataFalta2_SQL = FolhaUSU_DataFalta2

            Call ZeroAntes(Ano, 4) : wwsNew(11) = CampoZero
            Call ZeroAntes(Mes, 2) : wwsNew(11) = wwsNew(11) & CampoZero
            FolhaUSU = Val(wwsNew(11))
            FolhaUSU_DataI = wwsNew(11) & "01"
            ' Sets the last day of the month, e.g. Mes 4 gives "...30" and 202402 gives
            ' "20240229", since 2024 Mod 4 is 0.
            If Mes = 4 Or Mes = 6 Or Mes = 9 Or Mes = 11 Then
                FolhaUSU_DataF = wwsNew(11) & "30"
            ElseIf Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                FolhaUSU_DataF = wwsNew(11) & "31"
            ElseIf Mes = 2 Then
                If Ano Mod 4 = 0 Then FolhaUSU_DataF = wwsNew(11) & "29" Else FolhaUSU_DataF = wwsNew(11) & "28"
            End If

            ' Runs while the FolhaUSU fields hold the new month; the absence dates shown next are
            ' read after this call.
            Call EvitaDUP_Periodo_Apuracao_Faltas_Suspensoes()

            ' wwsNew(11) is reused here for the formatted start date, replacing the yyyymm text.
            Call BarraData(FolhaUSU_DataFalta1, "I") : wwsNew(11) = wd
            Call BarraData(FolhaUSU_DataFalta2, "I") : wwsNew(12) = wd
            FrmFolhax.lblPerFaltas2.Text = wwsNew(11) & " a " & wwsNew(12)

            FolhaUSU = wFolhaUSU_SQL
            FolhaUSU_DataI = wFolhaUSU_DataI_SQL
            FolhaUSU_DataF = wFolhaUSU_DataF_SQL
            FolhaUSU_DataFalta1 = wFolhaUSU_DataFalta1_SQL
            FolhaUSU_DataFalta2 = wFolhaUSU_DataFalta2_SQL
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Preenche_FrmFilial(ByVal wAcesso_Cidade As Int32, ByVal wAcesso_Bairro As Int32)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Prepara: Preenche_FrmFilial"
        Dim wBairroFILIAL As String = ""
        Dim wCidadeFILIAL As String = ""
        Dim I As Integer

        ' A zero argument means the city code is taken from the current branch row xRow_Filial.
        If wAcesso_Cidade = 0 Then
            Acesso_TABTAB = Val(xRow_Filial("cidade"))
        Else
            Acesso_TABTAB = wAcesso_Cidade
        End If
        Call Leitura_TABTAB("", "acesso")
        ' Only the first row returned is used; with no rows the name stays empty and
        ' wAcesso_Cidade keeps its incoming value.
        For I = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(I)
            wAcesso_Cidade = xRow_TABTAB("acesso")
            wCidadeFILIAL = xRow_TABTAB("nome")
            Exit For
        Next I
        If wAcesso_Bairro = 0 Then
            Acesso_TABTAB = Val(xRow_Filial("bairro"))
        Else
            Acesso_TABTAB = wAcesso_Bairro
        End If
        Call Leitura_TABTAB("", "acesso")
        For I = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(I)
            wAcesso_Bairro = xRow_TABTAB("acesso")
            wBairroFILIAL = xRow_TABTAB("nome")
            Exit For
        Next I

        '-------------------------------------------------------
        '   F R M F I L I A L
        '--------------------------------------------------------
        FrmFilialx.txtCNPJ.Text = xRow_Filial("cnpj")
        FrmFilialx.txtNome.Text = xRow_Filial("nome")
        ' A null complemento is replaced by an empty string so RTrim and the concatenation get
        ' text.
        If xRow_Filial.IsNull("complemento") Then wwsNew(3) = "" Else wwsNew(3) = xRow_Filial("complemento")
        FrmFilialx.lblEndereco1.Text = RTrim(xRow_Filial("endereco")) & "  " & RTrim(xRow_Filial("numero")) & "  " _
                    & RTrim(wwsNew(3)) & "  " & RTrim(wBairroFILIAL)
        FrmFilialx.lblEndereco2.Text = "CEP:" & RTrim(xRow_Filial("cep")) & "  " _
                        & RTrim(wCidadeFILIAL) & "  " & RTrim(xRow_Filial("estado"))

        '-------------------------------------------------------
        '   F R M E N D E R E C O
        '--------------------------------------------------------
        FrmEnderecox.txtEndereco.Text = xRow_Filial("endereco")
        FrmEnderecox.txtNumero.Text = xRow_Filial("numero")
        If xRow_Filial.IsNull("complemento") Then wwsNew(3) = "" Else wwsNew(3) = xRow_Filial("complemento")
        FrmEnderecox.txtComplemento.Text = wwsNew(3)
        FrmEnderecox.txtCEP.Text = xRow_Filial("cep")
        FrmEnderecox.txtUF.Text = xRow_Filial("estado")
        ' Codes are shown zero-padded to six digits before the name, e.g. 42 gives "000042 -
        ' name".
        Call ZeroAntes(wAcesso_Cidade, 6)
        FrmEnderecox.lblCidade1.Text = CampoZero & " - " & wCidadeFILIAL
        Call ZeroAntes(wAcesso_Bairro, 6)
        FrmEnderecox.lblBairro1.Text = CampoZero & " - " & wBairroFILIAL

        ' Reads the branch's type 34 records by CNPJ, newest campotxt16 first; the first one whose
        ' campotxt16 equals the year of FolhaUSU_DataI fills the FAP fields. With no match they
        ' keep their previous text.
        Call Leitura_TabREG("0", "34", xRow_Filial("cnpj"), "", "", "", "", "", "", "", "", "", "campotxt16 DESC")
        If xTabREG.Rows.Count > 0 Then
            For I = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(I)
                If RTrim(xRow_REG("campotxt16")) = Mid(FolhaUSU_DataI, 1, 4) Then
                    FrmFilialx.txtFAP.Text = xRow_REG("campotxt24")
                    FrmFilialx.txtFAP_Ano.Text = xRow_REG("campotxt16")
                    Exit For
                End If
            Next I
        End If
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub


End Module
