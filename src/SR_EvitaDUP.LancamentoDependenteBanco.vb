' Three screen routines share the ELLocal/LocalPro trace stack, pushing their name on entry and
' popping it on exit. The first saves a payroll movement, either inserting a new row or updating
' the tabmov row keyed by Acesso_TabMOV, then clears the entry boxes and reopens employee
' selection. The second puts the dependent form into inclusion mode, showing the employee's active
' dependents. The third builds one fixed-layout text line in wwsNew(1) from the bank form's
' agency, account type and account fields.
Partial Module SR_EvitaDUP
    Public Sub EvitaDUP_FrmMovI_GravaMov()
        ' Pushes this routine's name onto the trace stack. Both exits pop it and clamp the index
        ' at zero.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP = EvitaDUP_FrmMovI_GravaMov"

        ' Zero means there is no existing movement row, so the typed entry is inserted. Otherwise
        ' the existing row is updated.
        If Acesso_TabMOV = 0 Then
            Gravacao_TabMOV_Inclusao_Digitacao()
            ' On insert error the routine leaves at once. The boxes are not cleared and no
            ' selection screen is reopened.
            If ERRO = "E" Then
                ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
                Exit Sub
            End If
        Else
            ' The first four characters of the label are the verba number used to index mVerbas.
            ' Non-numeric text gives 0.
            Acesso_TabVerba = Val(Mid(FrmMovIx.lblMov_Verba2.Text, 1, 4))
            ' mVerbas is filled only when its first entry is blank.
            If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
            SQLTEXTO = ""
            ' Character 65 of the verba record picks the source box and the target column.
            ' Texto_NumeroTotal leaves the converted number in CampoNumero. For verba 1 with "V",
            ' the value box goes into qtd instead of valor.
            If Mid(mVerbas(Acesso_TabVerba), 65, 1) = "V" And Not (Acesso_TabVerba = 1) Then
                Call Texto_NumeroTotal(FrmMovIx.txtMOV_VALOR.Text)
                SQLTEXTO = "UPDATE tabmov SET valor = " & CampoNumero & " , " & "os = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabMOV)
            ElseIf Mid(mVerbas(Acesso_TabVerba), 65, 1) = "V" And Acesso_TabVerba = 1 Then
                Call Texto_NumeroTotal(FrmMovIx.txtMOV_VALOR.Text)
                SQLTEXTO = "UPDATE tabmov SET qtd = " & CampoNumero & " , " & "os = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabMOV)
            ElseIf Mid(mVerbas(Acesso_TabVerba), 65, 1) = "H" Then
                Call Texto_NumeroTotal(FrmMovIx.txtMOV_QTD.Text)
                SQLTEXTO = "UPDATE tabmov SET qtd = " & CampoNumero & " , " & "os = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabMOV)
            ElseIf Mid(mVerbas(Acesso_TabVerba), 65, 1) = "D" Then
                Call Texto_NumeroTotal(FrmMovIx.txtMov_Dias.Text)
                SQLTEXTO = "UPDATE tabmov SET qtd = " & CampoNumero & " , " & "os = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabMOV)
            End If
            ' If character 65 is none of V, H or D, SQLTEXTO stays empty and no update is sent.
            If SQLTEXTO <> "" Then Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
        End If

        FrmMovIx.ListMov.Items.Clear()
        If Opcao = "MOV_INC_FERIAS" Then
            ' For a vacation inclusion, the folhatipo 'F' totals for this register and payroll are
            ' removed.
            SQLTEXTO = "DELETE FROM tabtotal WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'F'"
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn")
        End If

        FrmMovIx.txtMOV_QTD.Text = ""
        FrmMovIx.txtMOV_VALOR.Text = ""
        FrmMovIx.txtMov_Dias.Text = ""
        ' The checkbox decides the next screen: the multi-register selection form or the
        ' single-employee form.
        If FrmMovIx.ChkMov_Chamar_RegSel.CheckState = CheckState.Checked Then
            Call FrmRegSel_Original()
            FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para MOVIMENTO FOLHA"
            FrmRegSel_Altera = 1
            ' These mParaForm slots are blanked before Preenche_FrmRegSel fills the selection
            ' form.
            mParaForm(201) = ""
            mParaForm(202) = ""
            mParaForm(203) = ""
            mParaForm(204) = ""
            mParaForm(205) = ""
            mParaForm(211) = ""
            mParaForm(212) = ""
            mParaForm(213) = ""
            mParaForm(215) = ""
            mParaForm(216) = ""
            mParaForm(217) = ""
            mParaForm(218) = ""
            mParaForm(219) = ""
            Call Preenche_FrmRegSel()
            FrmRegSelx.Show()
            FrmRegSelx.ListRegs.Focus()
            Call Configura_FrmRegSel()
        Else
            ' Set before LOAD_FrmFun1 runs.
            mParaForm(151) = "S"
            Call LOAD_FrmFun1()
            FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INFORMAR MOVIMENTO para está FOLHA"
            FrmFun1x.Show()
            FrmFun1x.TxtRegistro.Focus()
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub EvitaDUP_FrmDEP_Menu_Inclusao()
        Timer1x = 0 : Timer2x = 1 : wwTimer2x = "INCLUINDO" : Timer3x = 1 : wwTimer3x = "1-3-1-1"
        ' Inclusion mode is set before the Posicao_FrmDEP calls.
        Opcao = "CAD_DEP_INC"
        Call Posicao_FrmDEP(1)
        Call Posicao_FrmDEP(11)
        ' Lists the active dependents as a read-only reference while the new one is typed.
        Call Preenche_FrmDEP_ListDEP("ATIVOS")
        FrmDEPx.lblListDep.Enabled = False
        FrmDEPx.ListDep.Visible = True
        FrmDEPx.gbForm.Visible = True
        FrmDEPx.lblListDep.Text = "Dependentes já gravados deste Funcionário"
        Call Preenche_Help_MENU()
        FrmDEPx.cmdGravar.Visible = True
        FrmDEPx.cmdVoltar.Text = "&Cancelar"
        FrmDEPx.txtDep_Nome.Focus()
    End Sub

    Public Sub EvitaDUP_Banco_Prepara_Linha()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP = EvitaDUP_Banco_Prepara_Linha" : wwsNew(1) = ""
        ww1s = RTrim(FrmBancox.lblBanco2.Text)
        ' The bank name is forced to 30 characters, e.g. "ABC" becomes "ABC" plus 27 spaces.
        If Len(ww1s) > 30 Then
            ww1s = Mid(ww1s, 1, 30)
        Else
            ww1s = RTrim(ww1s) & Space(30 - Len(RTrim(ww1s)))
        End If
        wwsNew(1) = ww1s & "  Agencia:"
        'verificar se é sem agencia / conta
        If Mid(FrmBancox.lblBanco2.Text, 1, 3) <> "000" Then
            ' The agency is zero-padded to 4 digits, e.g. "12" gives "0012".
            Call ZeroAntes(Val(FrmBancox.txtAgencia.Text), 4)
            wwsNew(1) = wwsNew(1) & " " & CampoZero & "-"
            wwsNew(1) = wwsNew(1) & RTrim(FrmBancox.txtAgenciaDV.Text)
            'pegando tipo conta
            ww1s = Space(13)
            ' Bank 104 checks four items and stops at the first checked. Other banks check three
            ' and keep the last checked. With none checked, ww1s stays 13 spaces, the width of "
            ' TipoConta:n".
            If Mid(FrmBancox.lblBanco2.Text, 1, 3) = "104" Then
                For z1 = 0 To 3
                    ' Str puts a leading space before positive numbers, so Mid(...,2,1) takes the
                    ' digit: index 0 gives "1".
                    If FrmBancox.ListTipoConta.GetItemCheckState(z1) = CheckState.Checked Then FrmBancox.ListTipoConta.SelectedIndex = z1 : ww1s = "  TipoConta:" & Mid(Str(z1 + 1), 2, 1) : Exit For
                Next
            Else
                For z1 = 0 To 2
                    If FrmBancox.ListTipoConta.GetItemCheckState(z1) = CheckState.Checked Then FrmBancox.ListTipoConta.SelectedIndex = z1 : ww1s = "  TipoConta:" & Mid(Str(z1 + 1), 2, 1)
                Next
            End If
            wwsNew(1) = wwsNew(1) & ww1s

            ww1s = RTrim(FrmBancox.txtConta.Text)
            ' Right-aligns the account in 12 columns. Longer values are kept whole.
            If Len(ww1s) < 12 Then ww1s = Space(12 - Len(RTrim(ww1s))) & RTrim(ww1s)
            ' Empty check digits become a single space so the separators keep their positions.
            wwsNew(21) = RTrim(FrmBancox.txtContaDAC.Text) : If wwsNew(21) = "" Then wwsNew(21) = " "
            wwsNew(22) = RTrim(FrmBancox.txtContaC2.Text) : If RTrim(wwsNew(22)) = "" Then wwsNew(22) = " "
            wwsNew(1) = wwsNew(1) & "    Conta:" & ww1s & "-" & wwsNew(21) & "-" & wwsNew(22)
            If Mid(RTrim(FrmBancox.lblBanco2.Text), 1, 3) = "237" And Opcao1(ELop) = "BANCO_PAGADOR" Then
                wwsNew(1) = wwsNew(1) & "   Cliente-"
            End If
        Else
            ' With bank code "000", zero placeholders keep the same layout as a real account.
            wwsNew(1) = wwsNew(1) & " 0000-"
            wwsNew(1) = wwsNew(1) & "0"
            wwsNew(1) = wwsNew(1) & "  TipoConta:0"
            wwsNew(1) = wwsNew(1) & "    Conta:000000000000-0-0"
        End If
        ' Pops the trace entry pushed on entry.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
