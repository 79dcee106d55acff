' Writes three kinds of records to the payroll database: PPP exposure rows for each listed
' workplace, legal process rows with a matching eSocial 1070 entry, and any missing INSS
' adjustment verbas with their eSocial 1010 entries. Each routine pushes its name onto LocalPro on
' entry and pops it on exit. The PPP and process routines call Ordem_Servico before nOS is copied
' into the record. They fill the shared wTabReg_* fields, then pass them to Gravacao_TabREG or
' write SQL text run through ACCESS_DATASET. Opcao and Acesso_TabREG, set by the caller, choose
' the process action and the row it works on.
Partial Module SR_Gravacao

    ''' <summary>
    ''' 2-P-1: the PPP information of each workplace listed in FrmPPPCAD (ListLT, its TABTAB 9 key in
    ''' the first 6 columns), beside the responsible of 2-P-2 (TABREG 152): TABREG 151, registro 0,
    ''' ref1 the workplace, op2 the risk type, data1i/data1f the exposure, campotxt16 the
    ''' intensity, campotxt24 EPC and EPI effective (S/N) and the certificates, comentario the risk
    ''' factor (1-40) and the technique (41-80).
    ''' </summary>
    Sub Gravar_PPP()

        ' Pushes this routine's name onto the LocalPro stack; the matching pop at the end clamps
        ' ELLocal at zero.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravar_PPP"

        Ordem_Servico()

        ' Takes the first open FrmPPPCAD; every value below is read from that screen.
        Dim wTela As FrmPPPCAD = Nothing
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If TypeOf wForm Is FrmPPPCAD Then wTela = DirectCast(wForm, FrmPPPCAD) : Exit For
        Next
        wTabReg_OP1 = 151
        ' The list index is zero-based, so the first risk type is stored as 1.
        wTabReg_OP2 = wTela.ListTipoRisco.SelectedIndex + 1
        wTabReg_Ref2 = 0
        wTabReg_Ref3 = 0
        ' Takes the hour and minute from the current date's text, assuming a dd/MM/yyyy HH:mm:ss
        ' form: "05/03/2024 14:07:09" gives "14" and "07", so "1407".
        wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
        wTabReg_Registro = 0
        Texto_NumeroTotal(wTela.txtDataI.Text)
        ' Treats CampoNumero as ddmmyyyy digits and reorders them to yyyymmdd: "15032024" becomes
        ' "20240315".
        wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        wTabReg_data1f = "0"
        Texto_NumeroTotal(wTela.txtDataF.Text)
        ' The end date replaces "0" only when the field yields a nonzero number; an empty end date
        ' keeps "0".
        If Val(CampoNumero) > 0 Then wTabReg_data1f = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"
        wTabReg_campotxt16 = Trim(wTela.txtIntensidade.Text)
        ' Two flag letters come first, the EPC box and then the EPI box, for example "SN".
        wTabReg_campotxt24 = IIf(wTela.chkEPPsim.Checked, "S", "N") & IIf(wTela.chkEPIsim.Checked, "S", "N")
        For Each wCertificado As System.Windows.Forms.TextBox In {wTela.txtCertificado01, wTela.txtCertificado02, wTela.txtCertificado03, wTela.txtCertificado04, wTela.txtCertificado05, wTela.txtCertificado06, wTela.txtCertificado07, wTela.txtCertificado08, wTela.txtCertificado09, wTela.txtCertificado10, wTela.txtCertificado11, wTela.txtCertificado12}
            ' Each non-blank certificate is appended after a single space, in box order, so two
            ' filled boxes give "SN 12345 678".
            If Trim(wCertificado.Text) <> "" Then wTabReg_campotxt24 = wTabReg_campotxt24 & " " & Trim(wCertificado.Text)
        Next
        ' The risk factor is padded or cut to exactly 40 characters so the technique always starts
        ' at position 41: "Ruido" becomes "Ruido" plus 35 spaces, then the technique.
        wTabReg_Comentario = Mid(Trim(wTela.txtFatorRisco.Text) & Space(40), 1, 40) & Trim(wTela.txtTecnica.Text)
        wTabReg_Motivo = 0
        wTabReg_OS = nOS
        ' Writes one record per list item. All fields set above are shared, and only Ref1 changes
        ' per item.
        For z1 = 0 To wTela.ListLT.Items.Count - 1
            ' Val of the first six characters gives the workplace key: "000123 Setor A" gives 123.
            wTabReg_Ref1 = Val(Mid(wTela.ListLT.Items(z1).ToString(), 1, 6))
            Gravacao_TabREG()
            Gravacao_LOG(wwTimer3x, 0, "PPP Local de Trabalho: " & wTela.ListLT.Items(z1).ToString())
        Next
        MSGBOX_ROTINA("0090", "Informações do PPP Gravadas: " & Str(wTela.ListLT.Items.Count) & " Local(is) de Trabalho")
        ' After writing, the list is emptied and the input group and button are hidden.
        wTela.ListLT.Items.Clear()
        wTela.gbForm.Visible = False
        wTela.cmdGravar.Visible = False

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Characters 29-35 of Opcao choose the action. EXCLUIR deletes the row whose acesso is
    ''' Acesso_TabREG. INCLUIR inserts through Gravacao_TabREG and adds an eSocial 1070 record.
    ''' ALTERAR rewrites only the dates, campotxt16 and Comentario. Any other text builds the fields
    ''' but writes nothing.
    ''' </summary>
    Sub Gravacao_Processos_eSocial()

        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Processos_eSocial"

        Ordem_Servico()

        If Mid$(Opcao, 29, 7) = "EXCLUIR" Then

            SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(Acesso_TabREG)
            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

        Else

            wTabReg_OP1 = 102
            wTabReg_OP2 = 2
            wTabReg_Ref1 = 0
            wTabReg_Ref2 = 0
            wTabReg_Ref3 = 0
            wTabReg_Hora = RTrim(Mid$(Date.Now, 12, 2) & Mid$(Date.Now, 15, 2))
            wTabReg_Registro = "0"

            Call Texto_Numero(FrmProcessosx.txtData.Text)
            wTabReg_data1i = Mid$(CampoNumero, 5, 4) & Mid$(CampoNumero, 3, 2) & Mid$(CampoNumero, 1, 2)
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            ' The process number is set here but is not among the columns ALTERAR updates.
            wTabReg_campotxt24 = RTrim(FrmProcessosx.txtNumProcesso.Text)

            ' wwsNew(1) keeps the padded UF and is passed again as the first argument of
            ' Gravacao_TabeSocial under INCLUIR.
            wwsNew(1) = RTrim(FrmProcessosx.txtUF.Text)
            If Len(RTrim(wwsNew(1))) < 2 Then wwsNew(1) = RTrim(wwsNew(1)) & Space$(2 - Len(RTrim(wwsNew(1))))
            wTabReg_campotxt16 = wwsNew(1)

            wTabReg_campotxt16 += FrmProcessosx.txtVara.Text
            ' Pads UF plus the court to six characters when shorter, so the codes that follow
            ' start at position 7: "SP" and "3" give "SP3   ". A longer value is not cut.
            If Len(RTrim(wTabReg_campotxt16)) < 6 Then wTabReg_campotxt16 = RTrim(wTabReg_campotxt16) & Space$(6 - Len(RTrim(wTabReg_campotxt16)))

            ' Each checked item appends its code in list order. Unchecked items append nothing, so
            ' the field's length depends on the selection.
            If FrmProcessosx.ListAutor.GetItemChecked(0) = True Then wTabReg_campotxt16 += "1"
            If FrmProcessosx.ListAutor.GetItemChecked(1) = True Then wTabReg_campotxt16 += "2"

            If FrmProcessosx.ListTipo.GetItemChecked(0) = True Then wTabReg_campotxt16 += "1"
            If FrmProcessosx.ListTipo.GetItemChecked(1) = True Then wTabReg_campotxt16 += "2"
            If FrmProcessosx.ListTipo.GetItemChecked(2) = True Then wTabReg_campotxt16 += "3"

            If FrmProcessosx.ListDecisao.GetItemChecked(0) = True Then wTabReg_campotxt16 += "01"
            If FrmProcessosx.ListDecisao.GetItemChecked(1) = True Then wTabReg_campotxt16 += "02"
            If FrmProcessosx.ListDecisao.GetItemChecked(2) = True Then wTabReg_campotxt16 += "03"
            If FrmProcessosx.ListDecisao.GetItemChecked(3) = True Then wTabReg_campotxt16 += "04"
            If FrmProcessosx.ListDecisao.GetItemChecked(4) = True Then wTabReg_campotxt16 += "05"
            If FrmProcessosx.ListDecisao.GetItemChecked(5) = True Then wTabReg_campotxt16 += "08"
            If FrmProcessosx.ListDecisao.GetItemChecked(6) = True Then wTabReg_campotxt16 += "09"
            If FrmProcessosx.ListDecisao.GetItemChecked(7) = True Then wTabReg_campotxt16 += "10"
            If FrmProcessosx.ListDecisao.GetItemChecked(8) = True Then wTabReg_campotxt16 += "11"
            If FrmProcessosx.ListDecisao.GetItemChecked(9) = True Then wTabReg_campotxt16 += "12"
            If FrmProcessosx.ListDecisao.GetItemChecked(10) = True Then wTabReg_campotxt16 += "14"
            If FrmProcessosx.ListDecisao.GetItemChecked(11) = True Then wTabReg_campotxt16 += "90"
            If FrmProcessosx.ListDecisao.GetItemChecked(12) = True Then wTabReg_campotxt16 += "92"

            If FrmProcessosx.chkDeposito.Checked = True Then wTabReg_campotxt16 += "S" Else wTabReg_campotxt16 += "N"

            If FrmProcessosx.ListMateria.GetItemChecked(0) = True Then wTabReg_campotxt16 += "1"
            If FrmProcessosx.ListMateria.GetItemChecked(1) = True Then wTabReg_campotxt16 += "2"
            If FrmProcessosx.ListMateria.GetItemChecked(2) = True Then wTabReg_campotxt16 += "3"
            If FrmProcessosx.ListMateria.GetItemChecked(3) = True Then wTabReg_campotxt16 += "4"
            If FrmProcessosx.ListMateria.GetItemChecked(4) = True Then wTabReg_campotxt16 += "5"
            If FrmProcessosx.ListMateria.GetItemChecked(5) = True Then wTabReg_campotxt16 += "6"
            If FrmProcessosx.ListMateria.GetItemChecked(6) = True Then wTabReg_campotxt16 += "7"
            If FrmProcessosx.ListMateria.GetItemChecked(7) = True Then wTabReg_campotxt16 += "8"
            If FrmProcessosx.ListMateria.GetItemChecked(8) = True Then wTabReg_campotxt16 += "9"

            wTabReg_Comentario = RTrim(FrmProcessosx.lblCidade.Text)
            ' Pads the city text with spaces to 100 characters.
            wTabReg_Comentario = RTrim(wTabReg_Comentario) & Space$(100 - Len(RTrim(wTabReg_Comentario)))

            wTabReg_Motivo = 0
            wTabReg_OS = nOS

            If Mid$(Opcao, 29, 7) = "INCLUIR" Then

                Gravacao_TabREG()

                ' CampoZero starts at "000000" before Preenche_eSocial_ID_Inicial and is then
                ' passed as the fifth argument of Gravacao_TabeSocial.
                CampoZero = "000000"
                Preenche_eSocial_ID_Inicial("1070", CampoZero)

                ZeroAntes(nOS, 8)
                Gravacao_TabeSocial(wwsNew(1), "0", "1070", 0, CampoZero, "I=" & HojeInvertido, "0")

            End If

            If Mid$(Opcao, 29, 7) = "ALTERAR" Then

                ' Updates by the acesso key and refreshes the recording date and time. Single
                ' quotes in the text fields are doubled so they stay inside the SQL literals.
                SQLTEXTO = "UPDATE tabreg SET datagravacao = '" & HojeInvertido & "', horagravacao = '" & wTabReg_Hora & "'"
                SQLTEXTO += ", data1i = '" & wTabReg_data1i & "'"
                SQLTEXTO += ", campotxt16 = '" & Replace(wTabReg_campotxt16, "'", "''") & "'"
                SQLTEXTO += ", Comentario = '" & Replace(wTabReg_Comentario, "'", "''") & "'"
                SQLTEXTO += " WHERE acesso = " & Str(Acesso_TabREG)
                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

            End If

        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Runs when HojeInvertido, a yyyymmdd string, sorts before "20240210", or when Opcao asks for
    ''' it. For verbas 0560, 0561 and 0562 it inserts a tabverba row only if none exists, then an
    ''' eSocial 1010 row only if none is found for 202401. OK ends as 1 if any insert ran.
    ''' </summary>
    Sub Gravacao_Altera_BaseDados()

        Dim e, k As Short
        Dim fy As Integer
        Dim ee As Short = 1

        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Altera_BaseDados"

        '-------------------------------------------------------------------------------------------------
        'Alteração da base de dados: Tabverba

        ' Also whenever the main menu's "INSS 2023/2024 - Incluir Verbas de Ajuste" asks for them.
        If HojeInvertido < "20240210" Or Opcao = "INSS_2024_VERBAS" Then

            OK = 0
            z = 1
            Do

                ' 0560 is a credit (+) and the other two are debits (-); all three use the same
                ' esocial_tab03 value.
                If z = 1 Then wRS(11) = "0560" : wRS(12) = "+" : wRS(13) = "1299"
                If z = 2 Then wRS(11) = "0561" : wRS(12) = "-" : wRS(13) = "1299"
                If z = 3 Then wRS(11) = "0562" : wRS(12) = "-" : wRS(13) = "1299"

                Call Leitura_TABVERBA_1VERBA(Val(wRS(11)))

                If ERRO = "E" Then 'Se nao existir ou se existir vazio, vai incluir verba

                    Call Leitura_TABVERBA_1VERBA(Val(wRS(11)))
                    If xTabVerba.Rows.Count = 0 Then

                        db_Flag = 0
                        SQLTEXTO = "INSERT INTO tabverba (nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, 13sal, 13sala, receita, indicadort, codigo, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03) VALUES ('"
                        ' Only 0560 gets incidence "SNNNN"; the other two get "NNNNN". The values
                        ' follow the column list in order.
                        If z = 1 Then SQLTEXTO = SQLTEXTO & "AJUSTE POR CONTA NOVA TABELA INSS','AJUSTE POR TAB INSS','" & wRS(12) & "','V','SNNNN','" Else SQLTEXTO = SQLTEXTO & "AJUSTE POR CONTA NOVA TABELA INSS','AJUSTE POR TAB INSS','" & wRS(12) & "','V','NNNNN','"
                        SQLTEXTO += "0','NAO','NAO','NAO','NAO','NNNNN','"
                        SQLTEXTO = SQLTEXTO & "NNNNNNNNNNNNNNNNN','" & wRS(11) & "','0','A','*','"
                        SQLTEXTO = SQLTEXTO & "*','0','0','" & wRS(13) & "')"
                        ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")
                        OK = 1

                    End If

                Else

                End If

                w1 = Val(wRS(11))
                ' Looks up the 1010 entry for this verba at competence 202401. This runs every
                ' pass, whether or not tabverba was changed.
                Leitura_TabeSocial("", "1010", w1, "", "", 202401, "")

                If xTabeSocial.Rows.Count = 0 Then

                    ' The notice appears only on the first pass, and only when that pass finds no
                    ' 1010 entry.
                    If z = 1 Then MsgBox("Vamos Incluir as verbas 0560(+Provento) e 0562(-Desconto)" & vbCrLf & vbCrLf & "Serão incluidas, tambem, as remessas dessas verbas para o eSocial (s1010)", vbInformation + vbOKOnly, "Lannelor - Ajuste do INSS 2023/2024 Rescisões e Férias")
                    Preenche_eSocial_ID_Inicial("1010", wRS(11))
                    CampoZero += "-FOL"
                    ' Str$ puts a leading blank before a non-negative number, so Mid$(..., 2, 1)
                    ' takes the first digit of z2: z2 = 7 appends "7".
                    wwsNew(1) += Mid$(Str$(z2), 2, 1)
                    Gravacao_TabeSocial(wwsNew(1), "0", "1010", wRS(11), CampoZero, "I=" & HojeInvertido, "0")
                    OK = 1

                End If

                z += 1

            Loop While z <= 3

        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
