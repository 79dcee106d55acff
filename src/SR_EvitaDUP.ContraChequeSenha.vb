' Three routines share module-level state through the ELLocal call depth and the LocalPro trace
' array. Each one raises ELLocal on entry, records its own name, and lowers it again (never below
' zero) on exit, including after a jump to FimDoProcedimento. Two of them set Opcao and the timer
' labels, call GrupoUsuario_Menu_Liberado, and stop if ERRO is left as "E". One of those then
' shows Frm400x, and the other fills mParaForm and calls Configura_FrmTexto. The third sums MMOVV
' values for the codes listed in an mVerbas record and leaves the total in ww1(0).
Partial Module SR_EvitaDUP

    Sub EvitaDUP_Menu_Relatorios_FolhaMes_ContraCheque_613()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_Relatorios_FolhaMes_ContraCheque_613"

        Opcao = "RELATO_CONTRACHEQUE"
        Timer2x = 1
        wwTimer2x = "Contracheques"
        Timer3x = 1
        wwTimer3x = "6-1-3"
        GrupoUsuario_Menu_Liberado()

        ww1(79) = 0

        ' ww1(79) is reset before this check, so the reset happens even when access is refused.
        If ERRO = "E" Then GoTo FimDoProcedimento

        Frm400x.lbl405b.Text = ""

        Preenche_Help_MENU()
        Preenche_Frm400()
        Unload_Menu_Principal()

        ' The all-companies checkbox is offered only when more than one company is active, and it
        ' starts unchecked on every call.
        If QtdEmpresas_Ativas > 1 Then

            Frm400x.chkTodasEmpresas.Enabled = True
            Frm400x.chkTodasEmpresas.Checked = False
            Frm400x.chkTodasEmpresas.Visible = True
        Else
            Frm400x.chkTodasEmpresas.Visible = False
        End If

        Frm400x.Show()
        Frm400x.Focus()

FimDoProcedimento:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub EvitaDUP_Calculo_ValorBaseOutros()

        Dim ZZ0381 As Short
        Dim i As Integer
        Const wwProc As String = "SR_EvitaDUP: EvitaDUP_Calculo_ValorBaseOutros"

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = wwProc

        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Localizando Valores do Movimento para incidencia na Base de Calculo"
        End If

        ' These 120 characters are read as up to 30 four-character codes. Val turns a blank code
        ' into 0, which then reads row 0 of MMOVV.
        ww2s = Mid(mVerbas(Acesso_TabVerba), 401, 120)

        For z1 = 1 To Len(ww2s) Step 4

            ZZ0381 = CShort(Val(Mid(ww2s, z1, 4)))
            ' Only positive values in columns 0 to 10 are added, and a repeated code is counted
            ' again. CInt rounds the running total at each addition: 2.4 gives 2, then adding 1.6
            ' gives 4.
            For z2 = 0 To 10

                If MMOVV(ZZ0381, z2) > 0 Then

                    If Memo > 0 Then
                        ' The previous total, formatted by PONTUA and read back from wwsNew(1), is
                        ' kept in wwsNew(32) before the addition.
                        Call PONTUA(i, 2)
                        wwsNew(32) = wwsNew(1)
                    End If

                    i = CInt(i + MMOVV(ZZ0381, z2))

                    If Memo > 0 Then
                        Call PONTUA(i, 2)
                        wwsNew(31) = wwsNew(1)
                        Call PONTUA(MMOVV(ZZ0381, z2), 2)
                        wwsNew(33) = wwsNew(1)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) & Mid(ww2s, z1, 4) & "-" & Mid(mVerbas(ZZ0381), 45, 20)
                        ' The new total is padded so it ends at column 72, followed by "= previous
                        ' + added" with each value right-aligned in 10 characters.
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(72 - Len(mLinhas(ELmLinhas)) + Len(wwsNew(31))) & wwsNew(31) & " = " & Space(10 - Len(wwsNew(32))) & wwsNew(32) & "  +" & Space(10 - Len(wwsNew(33))) & wwsNew(33)

                    End If

                End If

            Next z2

        Next z1

        ww1(0) = i

        ' This line reuses wwsNew(31) from the last addition, so it is written only when something
        ' was added.
        If Memo > 0 And i > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Valor Total das Incidencias: "
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(72 - Len(mLinhas(ELmLinhas)) + Len(wwsNew(31))) & wwsNew(31)
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Sub EvitaDUP_Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao"

        ' Access is refused unless at least one of these two computer flags is nonzero.
        If Computador_Gartenor = 0 And Computador_Calnedex = 0 Then
            MsgBox("DESCULPE:  LOCAL RESTRITO", MsgBoxStyle.Critical, "DESCULPE:  LOCAL RESTRITO")
            GoTo FimDoProcedimento
        End If

        Opcao = "SENHA_LIBERACAO=DADOS_SMV"
        Timer3x = 1
        wwTimer3x = "9-9-E-1"
        GrupoUsuario_Menu_Liberado()

        ' Resposta is fixed here, so p1 is always 7.
        Resposta = 7

        p1 = CInt(Resposta)

        If ERRO = "E" Then GoTo FimDoProcedimento

        mParaForm(1) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"

        mParaForm(2) = 300
        mParaForm(103) = 22

        mParaForm(11) = "XX-MMAA-EEEE-FFFF-CCCCCC-XX"
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"

        Call Configura_FrmTexto(0)

FimDoProcedimento:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
