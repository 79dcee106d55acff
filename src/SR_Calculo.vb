' Payroll calculation routines that all work on shared global state: the current payroll
' (FolhaUSU, FolhaUSU_SEQ, FolhaUSU_Tipo), the employee row xRow_CAD, the value matrix MMOVV, the
' list mCALC of computed verbas and the memory report lines mLinhas. The advance routines delete,
' look up, seal or unseal tabmov rows with origem 'A' for the verba shown in Frm400x.lbl405b, then
' log, show a message and reload Frm200. The calculation helpers add amounts into MMOVV columns
' and push each verba they fill onto mCALC, writing explanatory lines to mLinhas.
' Calculo_Folha_Apagar clears earlier results before a recalculation. Several routines push their
' name on LocalPro/ELLocal at entry and pop it on exit.
Partial Module SR_Calculo

    Dim ELMatrizReg As Short = 0
    ''' <summary>
    ''' Deletes the rows of one advance verba for the current normal payroll and sequence, clears
    ''' the company's calculated-advance markers, logs the deletion and reloads Frm200.
    ''' </summary>
    Public Sub Calculo_Adiantamento_Apagar()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Adiantamento_Apagar"


        Dim VerbaEsta As Integer

        ' Val gives 0 for non-numeric label text, so the DELETE would then target verba 0.
        VerbaEsta = Val(Frm400x.lbl405b.Text)

        Call Ordem_Servico()


        ' The SQL is built by concatenation. Str puts a leading space before positive numbers,
        ' which the SQL accepts.
        SQLTEXTO = "DELETE FROM tabmov WHERE folha =" & Str(FolhaUSU)
        SQLTEXTO = SQLTEXTO & " AND verba = " & Str(VerbaEsta)
        SQLTEXTO = SQLTEXTO & " AND folhatipo = 'N'"
        SQLTEXTO = SQLTEXTO & " AND folhaseq =" & Str(FolhaUSU_SEQ)

        ' With chk406 checked, manual (M) and F rows of the verba are removed along with the
        ' calculated (A) rows; otherwise only A rows go.
        If Frm400x.chk406.Checked = True Then
            SQLTEXTO = SQLTEXTO & " and (origem = 'A' or origem = 'M' or origem = 'F')"
        Else
            SQLTEXTO = SQLTEXTO & " and origem = 'A'"
        End If

        Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

        ' The company's adianta_calculado_* fields are reset for Empresa_Codigo whether or not any
        ' tabmov rows were deleted.
        SQLTEXTO = "UPDATE tabempresas" _
                 & " SET adianta_calculado_numero = " & Str(0) _
                 & " ,adianta_calculado_data = '0'" _
                 & " ,adianta_calculado_hora = '0'" _
                 & " WHERE codigo = " & Str(Empresa_Codigo)

        Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")

        ww1s = "Adiantamento(s) Apagado(s).   Verba " & Str(VerbaEsta)
        Gravacao_LOG(wwTimer3x, 0, ww1s)

        ' The advance number shown is the verba minus 160. For example, verba 162 is shown as
        ' advance 2, matching the 161-upward range used by Calculo_Adiantamento_Lacre_Procura.
        Call MSGBOX_ROTINA("1055", "APAGADOS ADIANTAMENTO NUMERO" & Str(VerbaEsta - 160))

        Call Load_Frm200()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' The last advance of this payroll (verbas 161 to 160 + parameter 041, at least one, as the
    ''' calculation counts them) whose calculated rows carry a seal (wLacrado) or none: its verba,
    ''' or 0. The seal is tabmov.controle, the service order of 5-1-4.
    ''' </summary>
    Public Function Calculo_Adiantamento_Lacre_Procura(wLacrado As Boolean) As Integer
        ' Counts down, so the highest matching advance is returned first. For example, mPara1(41)
        ' = 3 checks 163, 162, then 161. A blank or 0 parameter is raised to 1 by Math.Max, so
        ' only 161 is checked. Each query fills xTabMOV, which the next line tests.
        For z1 = 160 + Math.Max(1, Val(mPara1(41))) To 161 Step -1
            Call ACCESS_DATASET("SELECT * FROM tabmov WHERE folha = ? AND folhatipo = 'N' AND folhaseq = ? AND verba = ? AND origem = 'A' AND " & IIf(wLacrado, "controle > 0", "controle = 0"), "tabmov", "FOLHAnnn", FolhaUSU, FolhaUSU_SEQ, z1)
            If xTabMOV.Rows.Count > 0 Then Return z1
        Next z1
        Return 0
    End Function

    ''' <summary>
    ''' 5-1-4 seals the calculated rows of the advance of line 5 (5-1-3 then keeps them); 5-1-5
    ''' takes the seal off.
    ''' </summary>
    Public Sub Calculo_Adiantamento_Lacrar()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Adiantamento_Lacrar"

        Dim VerbaEsta As Integer = Val(Frm400x.lbl405b.Text)
        ' Only the option CALC_ADIANTA_LACRAR writes the current nOS as the seal; any other Opcao
        ' writes 0, which removes it.
        Dim wLacre As Integer = IIf(Opcao = "CALC_ADIANTA_LACRAR", nOS, 0)

        ' Only the calculated rows (origem 'A') of that verba are updated; manual rows keep their
        ' controle.
        Gravacao_BANCODADOS("UPDATE tabmov SET controle = ? WHERE folha = ? AND folhatipo = 'N' AND folhaseq = ? AND verba = ? AND origem = 'A'", "tabmov", "FOLHAnnn", wLacre, FolhaUSU, FolhaUSU_SEQ, VerbaEsta)

        ' The message is chosen by wLacre > 0, so sealing with an nOS of 0 would be logged as an
        ' unseal.
        ww1s = IIf(wLacre > 0, "Adiantamento Lacrado.   Lacre Numero:" & Str(wLacre), "Adiantamento Deslacrado.") & "   Verba " & Str(VerbaEsta)
        Gravacao_LOG(wwTimer3x, 0, ww1s)
        Call MSGBOX_ROTINA("0090", ww1s)

        Call Load_Frm200()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' For category 111 employees, requires an H or D salary type, otherwise ends the program. It
    ''' then builds a base Total from column 0 of MMOVV, derives verbas 56 and 58 when they are
    ''' still zero, and zeroes verbas 1 and 2.
    ''' </summary>
    Public Sub Calculo_Vinculo_Intermitente()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Vinculo_Intermitente"

        If xRow_CAD.Item("esocial_tab01_categoriaw") = 111 Then
            If xRow_CAD.Item("tiposalw") <> "H" And xRow_CAD.Item("tiposalw") <> "D" Then
                Call EvitaDUP_Linha_Matricula_Situacao_Nome("N", "N")
                ' End terminates the whole application right after this message; nothing after it
                ' runs.
                MsgBox("Categoria 111 (Intermitente) precisa ser HORISTA/DIARISTA" & vbCrLf & vbCrLf & wwsNew(1), vbCritical + vbOKOnly, "Mensagem 14360: Lannelor vai ser Fechado")
                End
            Else

                Total = 0
                If Opcao = "RESCISAO_CALCULAR" Then
                    ' In a rescission, verbas 1, 501 and 91 are skipped. Because And binds tighter
                    ' than Or, a verba counts if its characters 1-4 are "0010", or if its flag at
                    ' 97-99 is neither NAO nor NÃO.
                    For z1 = 1 To MaiorVerba
                        If z1 <> 1 And z1 <> 501 And z1 <> 91 Then
                            If Mid$(mVerbas(z1), 1, 4) = "0010" Or _
                               UCase(Mid$(mVerbas(z1), 97, 3)) <> "NAO" And UCase(Mid$(mVerbas(z1), 97, 3)) <> "NÃO" Then
                                Total = Total + MMOVV(z1, 0)
                            End If
                        End If
                    Next
                Else
                    'esta parte foi alterada em 28/06/2016
                    'alterei para pesiquisar verbas + e que acumulao 60
                    For z1 = 1 To MaiorVerba
                        If z1 <> 1 And z1 <> 501 And z1 <> 91 Then
                            ' Outside rescission, a verba counts only when character 66 is "+" and
                            ' character 71 is "S".
                            If Mid$(mVerbas(z1), 66, 1) = "+" And UCase(Mid$(mVerbas(z1), 71, 1)) = "S" Then
                                Total = Total + MMOVV(z1, 0)
                            End If
                        End If
                    Next
                End If

                If Memo > 0 Then
                    Call PONTUA(Total, 2)
                    MemoID = 60001
                    Call ZeroAntes(MemoID, 6)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Trabalho Intermitente - Valor Base = " & wwsNew(1)
                End If

                If MMOVV(56, 0) = 0 Then
                    ' Verba 56 gets a twelfth of the base, rounded half up by Int(x + 0.5). For
                    ' example, Total 1300 gives 108.33 + 0.5, which becomes 108.
                    MMOVV(56, 0) = Int(Total / 12 + 0.5)
                    Call PONTUA(MMOVV(56, 0), 2)
                    If Memo > 0 Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) & "Verba 0056:  13.Sal Proporcional:  Valor Base / 12 = " & Space(12 - Len(Trim(wwsNew(1)))) & wwsNew(1)
                    End If
                    ' A verba is recorded in mCALC only when it was filled here; a preexisting
                    ' value is left alone and not pushed again.
                    ELCalc = ELCalc + 1 : mCALC(ELCalc) = 56
                End If

                If MMOVV(58, 0) = 0 Then
                    ' A twelfth plus a third of that twelfth, i.e. Total/12 + Total/36. For
                    ' example, Total 3600 gives 300 + 100 = 400.
                    MMOVV(58, 0) = Int(Total / 12 + Total / 36 + 0.5)
                    Call PONTUA(MMOVV(58, 0), 2)
                    If Memo > 0 Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) & "Verba 0058:  Ferias Proporcionais(+1/3) / 12       = " & Space(12 - Len(Trim(wwsNew(1)))) & wwsNew(1)
                    End If
                    ELCalc = ELCalc + 1 : mCALC(ELCalc) = 58
                End If

                ' The separator line is written only if at least one of the two verbas holds a
                ' value.
                If (MMOVV(56, 0) > 0 Or MMOVV(58, 0) > 0) And Memo > 0 Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                End If
                ' Verbas 1 and 2 are cleared only after Total was summed. Verba 2 is not excluded
                ' by either loop, so its value may already be inside the base.
                MMOVV(1, 0) = 0
                MMOVV(2, 0) = 0
            End If
        End If

        ELLocal = ELLocal - 1
    End Sub
    ''' <summary>
    ''' Calls Leitura_TabREG with the employee's registro and "202", then works through the rows in
    ''' xTabREG6 whose folha year matches the payroll's year. In type "1" payrolls, only month-12
    ''' entries have ref2 added to MMOVV(18,4). In type "A" payrolls, only entries of other months
    ''' have ref2 added to MMOVV(18,0).
    ''' </summary>
    Public Sub Calculo_Adiantamento_PorConta_Folha13()

        Dim RRReg As Integer = 0

        Dim RRnTab As Integer = 0

        p1 = 0
        ' k keeps the caller's nTabREG while it is set to 6 for this read; the last line restores
        ' it.
        k = nTabREG
        nTabREG = 6
        Call Leitura_TabREG(xRow_CAD.Item("registro"), "202", "", "", "", "", "", "", "", "", "", "", "")
        If xTabREG6.Rows.Count > 0 Then
            For RRReg = 0 To xTabREG6.Rows.Count - 1
                'para facilitar a escrita do programa
                xRow_REG6 = xTabREG6.Rows(RRReg)
                ' ZeroAntes pads folha to six characters in CampoZero; characters 1-4 are compared
                ' as the year and 5-6 as the month.
                Call ZeroAntes(xRow_REG6.Item("folha"), 6)
                If Mid$(CampoZero, 1, 4) = Mid(FolhaUSU_DataI, 1, 4) Then
                    If FolhaUSU_Tipo = "1" Then
                        'ESTA TRAVADO EM FOLHA 13 PARA  NAO CALCULAR PREVISAO DESTE MES
                        If Mid$(CampoZero, 5, 2) = "12" Then
                            'Adiantamentos JA pagos pelo CAIXA no mes CORRENTE haverao de ser DEDUIVO
                            MMOVV(18, 4) += xRow_REG6!ref2
                            ' ww1(200) is overwritten on each matching row, so it holds only the
                            ' last ref2 rather than a sum.
                            ww1(200) = xRow_REG6.Item("ref2")
                            ELCalc = ELCalc + 1 : mCALC(ELCalc) = 18
                            If Memo > 0 Then
                                MemoID = 52169
                                Call ZeroAntes(MemoID, 6) : ' Adiantamento Feito no Caixa no mes
                                ' This second ZeroAntes overwrites the padded MemoID in CampoZero,
                                ' so the month/year printed below come from folha.
                                Call ZeroAntes(xRow_REG6.Item("folha"), 6)
                                Call PONTUA(xRow_REG6.Item("ref2"), 2)
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = "Memória: 104777 = Adiantamento 13a.Salário Feito no Caixa no mes " & Mid$(CampoZero, 5, 2) & "/" & Mid$(CampoZero, 1, 4) & "   R$ " & wwsNew(1) & "  <<<<<-------"
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                            End If
                        End If
                    ElseIf FolhaUSU_Tipo = "A" Then
                        ' Only non-December entries are projected into column 0 for type "A";
                        ' December entries are ignored here.
                        If Not Mid$(CampoZero, 5, 2) = "12" Then
                            'Adiantamentos JA pagos pelo CAIXA no ANO CORRENTE haverao de ser PROJETADO
                            MMOVV(18, 0) += xRow_REG6!ref2
                            ELCalc = ELCalc + 1 : mCALC(ELCalc) = 18
                            If Memo > 0 Then
                                MemoID = 52169
                                Call ZeroAntes(MemoID, 6)
                                Call ZeroAntes(xRow_REG6.Item("folha"), 6)
                                Call PONTUA(xRow_REG6.Item("ref2"), 2)
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = "Memória: 104778 = Adiantamento 13a.Salário Feito no Caixa no mes " & Mid$(CampoZero, 5, 2) & "/" & Mid$(CampoZero, 1, 4) & "   R$ " & wwsNew(1)
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                            End If
                        End If
                    End If
                End If
            Next
        End If
        ' Restores the nTabREG saved in k on entry.
        nTabREG = k
    End Sub
    ''' <summary>
    ''' For RELATO_PROVISAO_13SAL it only sets Memo to 0. Otherwise it deletes the earlier results
    ''' of the current payroll (tabmov, tabtotal, tabesocial and, for type N, tabreg 1032) before a
    ''' new calculation.
    ''' </summary>
    Public Sub Calculo_Folha_Apagar()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Apagar"


        If Opcao1(99) = "RELATO_PROVISAO_13SAL" Then
            Memo = 0
        Else

            Dim VerbaEsta As Integer
            VerbaEsta = Val(Frm400x.lbl405b.Text)

            Call Ordem_Servico()

            Call Frm200_Mensagem1("Apagando Cálculos Anteriores deste Mes")


            ' 0 means the whole payroll. A nonzero value is a registro, and the Else branch
            ' restricts each delete to it; that branch leaves tabesocial untouched.
            If Acesso_TabCAD_Calculo1 = 0 Then

                SQLTEXTO = "DELETE FROM tabmov WHERE folha =" & Str(FolhaUSU)
                SQLTEXTO = SQLTEXTO & " AND folhatipo = '" & FolhaUSU_Tipo & "'"
                SQLTEXTO = SQLTEXTO & " AND folhaseq =" & Str(FolhaUSU_SEQ)

                'ATENCAO: FOI EXCLUIDO EM 09/03/2021 "and origem <> 'F'"
                SQLTEXTO = SQLTEXTO & " and (origem <> 'M' and origem <> 'A')"
                Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                SQLTEXTO = "DELETE FROM tabtotal WHERE folha =" & Str(FolhaUSU)
                SQLTEXTO = SQLTEXTO & " AND folhatipo = '" & FolhaUSU_Tipo & "'"
                SQLTEXTO = SQLTEXTO & " AND folhaseq =" & Str(FolhaUSU_SEQ)
                Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                w1s = "1200"
                w2s = Mid$(FolhaUSU_DataI, 1, 6)
                SQLTEXTO = "DELETE FROM tabesocial WHERE layout = '" & w1s & "'"
                SQLTEXTO = SQLTEXTO & " AND folha = " & Str(FolhaUSU)
                SQLTEXTO = SQLTEXTO & " AND folhatipo = '" & FolhaUSU_Tipo & "'"
                ' eSocial 1200 rows whose resultado contains the current environment between dots,
                ' or whose flag1 is 'C', are kept. Layout 1210 below also keeps flag1 'R'.
                SQLTEXTO = SQLTEXTO & " AND resultado NOT LIKE '%." & eSocial_Ambiente & ".%'"
                SQLTEXTO = SQLTEXTO & " AND flag1 <> 'C'"
                Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn")

                w1s = "1210"
                w2s = Mid$(FolhaUSU_DataI, 1, 6)
                SQLTEXTO = "DELETE FROM tabesocial WHERE layout = '" & w1s & "'"
                SQLTEXTO = SQLTEXTO & " AND folha = " & Str(FolhaUSU)
                SQLTEXTO = SQLTEXTO & " AND folhatipo = '" & FolhaUSU_Tipo & "'"
                SQLTEXTO = SQLTEXTO & " AND resultado NOT LIKE '%." & eSocial_Ambiente & ".%'"
                SQLTEXTO = SQLTEXTO & " AND flag1 <> 'R'"
                SQLTEXTO = SQLTEXTO & " AND flag1 <> 'C'"
                Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn")

                ' tabreg op1 1032 rows are removed only for normal payrolls, and rows with
                ' campotxt16 'F' are kept.
                If FolhaUSU_Tipo = "N" Then
                    SQLTEXTO = "DELETE FROM tabreg WHERE op1 = " & Str(1032) & " And folha = " & Str(FolhaUSU) & " And campotxt16 <> 'F'"
                    Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                End If

                'FIM-> If Acesso_TabCAD_Calculo1 = 0 Then

            Else
                SQLTEXTO = "DELETE FROM tabmov WHERE registro = " & Str(Acesso_TabCAD_Calculo1) & " And folha =" & Str(FolhaUSU)
                SQLTEXTO = SQLTEXTO & " AND folhatipo = '" & FolhaUSU_Tipo & "'"
                SQLTEXTO = SQLTEXTO & " AND folhaseq =" & Str(FolhaUSU_SEQ)

                'ATENCAO: FOI EXCLUIDO EM 09/03/2021 "and origem <> 'F'"
                SQLTEXTO = SQLTEXTO & " and (origem <> 'M' and origem <> 'A')"
                Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                SQLTEXTO = "DELETE FROM tabtotal WHERE registro = " & Str(Acesso_TabCAD_Calculo1) & " And folha = " & Str(FolhaUSU)
                SQLTEXTO = SQLTEXTO & " And folhatipo = '" & FolhaUSU_Tipo & "' And folhaseq = " & Str(FolhaUSU_SEQ)
                Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                If FolhaUSU_Tipo = "N" Then
                    SQLTEXTO = "DELETE FROM tabreg WHERE registro = " & Str(Acesso_TabCAD_Calculo1) & " And op1 = " & Str(1032) & " And folha = " & Str(FolhaUSU) & " And campotxt16 <> 'F'"
                    Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                End If

                'FIM-> If Acesso_TabCAD_Calculo1 = 0 Then Else
            End If

            Call Frm200_Mensagem2()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Averages the six months before the month of xRow_REG's data1i for each verba that is not yet
    ''' set this month and is not flagged NAO at position 111. The average is written to column 0 of
    ''' MMOVV with origin "4" and a memory line.
    ''' </summary>
    Public Sub Calculo_SalarioMaternidade_Media()

        Dim x As Short
        Dim z As Short

        '6 meses antes do mes corrente menos 1 mes
        Ano = Val(Mid$(xRow_REG.Item("data1i"), 1, 4))
        Mes = Val(Mid$(xRow_REG.Item("data1i"), 5, 2))

        Dim AA1 As Short = 0
        Dim MM1 As Short = 0
        Dim AA2 As Short = 0
        Dim MM2 As Short = 0

        MM2 = Mes - 1
        AA2 = Ano
        ' January gives MM2 = 0, which becomes December of the previous year.
        If MM2 = 0 Then
            MM2 = MM2 + 12
            AA2 = AA2 - 1
        End If

        MM1 = Mes - 6
        AA1 = Ano
        ' Months 1 to 6 wrap into the previous year. For example, Mes 3 gives MM1 = -3 + 12 = 9, a
        ' year earlier, while Mes 7 gives 1 of the same year.
        If MM1 <= 0 Then
            MM1 = MM1 + 12
            AA1 = AA1 - 1
        End If

        Dim DatainiINT As Integer = 0
        Call ZeroAntes(AA1, 2) : w2s = CampoZero
        Call ZeroAntes(MM1, 2) : w1s = CampoZero
        wwsNew(31) = w1s & "/" & w2s
        ' Year followed by two-digit month, so the range compares as a plain integer in
        ' Leitura_TABMOV.
        DatainiINT = Val(w2s & w1s)

        Dim DatafimINT As Integer = 0
        Call ZeroAntes(AA2, 2) : w2s = CampoZero
        Call ZeroAntes(MM2, 2) : w1s = CampoZero
        wwsNew(32) = w1s & "/" & w2s
        DatafimINT = Val(w2s & w1s)

        'CODIGO DO ITEM DE MEDIAS TEM TABMOV cadastrada (GLOBAL OU DA EMPRESA OU FILIAL)
        If ELselVerbas = 0 Then Call Preenche_Matriz_TabVERBA()

        ' nTabMOV = 12 makes the read fill xTabMOV12; it is reset to 0 at the end.
        nTabMOV = 12
        Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), DatainiINT, DatafimINT, 0, "N", 0, "", -1, "folha")
        If xTabMOV12.Rows.Count > 0 Then

            'mes anterior nao eh de ferias => agregar o salairo do mes por media
            MemoID = 133001
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Salario Maternidade: Médias dos ultimos 6 Meses - " & wwsNew(31) & " a " & wwsNew(32)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos

            ' y tracks the highest verba accumulated, which bounds the second loop.
            y = 0
            For z = 0 To xTabMOV12.Rows.Count - 1
                'para facilitar a escrita do programa
                xRow_MOV12 = xTabMOV12.Rows(z)

                w1s = Mid$(mVerbas(xRow_MOV12!Verba), 111, 3)

                ' Column 5 is used as a six-month accumulator only for verbas not already set in
                ' column 0 this month.
                If MMOVV(xRow_MOV12.Item("verba"), 0) = 0 Then
                    If UCase(w1s) <> "NAO" And UCase(w1s) <> "NÃO" Then
                        MMOVV(xRow_MOV12.Item("verba"), 5) += xRow_MOV12.Item("valor")
                        MMOVo(xRow_MOV12.Item("verba"), 5) = "4"
                        If xRow_MOV12.Item("verba") > y Then y = xRow_MOV12.Item("verba")
                    End If
                End If

            Next

            x = 0
            ' Moves each sum to column 0 and divides by 6 with half-up rounding, even when fewer
            ' months had rows. For example, a sum of 3001 gives 500.17 + 0.5, which becomes 500.
            For x = 1 To y
                If MMOVV(x, 5) > 0 And MMOVV(x, 0) = 0 Then
                    w1s = Mid$(mVerbas(x), 111, 3)   '111-113	INSS(NAO/SIM)
                    If UCase(w1s) <> "NAO" And UCase(w1s) <> "NÃO" Then
                        MMOVV(x, 0) = MMOVV(x, 5)
                        Call ZeroAntes(x, 4)
                        Call PONTUA(MMOVV(x, 0), 2) : wwsNew(11) = wwsNew(1)   'Acumulado 6 Meses
                        MMOVV(x, 0) = Int((MMOVV(x, 0) / 6) + 0.5)  'Media de medias de 6 meses
                        MMOVo(x, 0) = "4"
                        ELCalc = ELCalc + 1 : mCALC(ELCalc) = x
                        Call PONTUA(MMOVV(x, 0), 2) : wwsNew(12) = wwsNew(1)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) & "Verba: " & CampoZero & "  Soma 6 Meses = " & wwsNew(11) & " Media Lançada = " & wwsNew(12)
                    End If
                End If
                ' Column 5 is cleared for every verba up to y, so the scratch sums don't carry
                ' into a later call.
                MMOVV(x, 5) = 0
            Next

            ' These memory lines are written without checking Memo, unlike the other routines.
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If
        nTabMOV = 0
    End Sub
End Module
