''' <summary>
''' ASO (2-A-1): Gravar records the examination of the employee chosen (Acesso_TabCAD) as the ASO
''' listings, their deletion (2-A-3) and the S-2220 writer read it: TABREG 106 op2 1, data1i the
''' date, campotxt24 the type, campotxt16 the procedure (1-4) and the result (8), comentario the
''' doctor (name 1-40, CRM 51-58, UF 71-72), os the exam's O.S.; its S-2220 is queued.
''' </summary>
Public Class FrmASO

    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        Texto_NumeroTotal(txtData.Text)
        ERRO = "" : Data_Teste(CampoNumero, "DDMMAAAA")
        If ERRO = "E" Then txtData.Focus() : Exit Sub
        wwsNew(2) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        If InStr("0 1 2 3 4 9", Trim(txtTipo.Text)) = 0 Or Len(Trim(txtTipo.Text)) <> 1 Then MSGBOX_ROTINA("2200", "Tipo do Exame") : txtTipo.Focus() : Exit Sub
        If Val(txtProcedimento.Text) = 0 Then MSGBOX_ROTINA("2200", "Procedimento") : txtProcedimento.Focus() : Exit Sub
        If Trim(txtResultado.Text) <> "1" And Trim(txtResultado.Text) <> "2" Then MSGBOX_ROTINA("2200", "Resultado") : txtResultado.Focus() : Exit Sub
        If Len(Trim(txtMedico.Text)) < 5 Then MSGBOX_ROTINA("1009", "Nome do Médico") : txtMedico.Focus() : Exit Sub
        If Trim(txtCRM.Text) = "" Or Len(Trim(txtUF.Text)) <> 2 Then MSGBOX_ROTINA("1009", "CRM/UF do Médico") : txtCRM.Focus() : Exit Sub

        Ordem_Servico()
        ZeroAntes(Val(txtProcedimento.Text), 4)
        wwsNew(3) = CampoZero & "   " & Trim(txtResultado.Text)
        wwsNew(4) = Mid(Trim(txtMedico.Text) & Space(50), 1, 50) & Mid(Trim(txtCRM.Text) & Space(20), 1, 20) & UCase(Trim(txtUF.Text))
        SQLTEXTO = "INSERT INTO tabreg (datagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, campotxt16, campotxt24, os, empresa, comentario) VALUES (?, ?, ?, ?, 106, 1, ?, '0', '0', '0', ?, ?, ?, ?, ?)"
        Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, AcessoFixo_TabUSU, Acesso_TabCAD, FolhaUSU, wwsNew(2), wwsNew(3), Trim(txtTipo.Text), nOS, Empresa_Codigo, wwsNew(4))
        ZeroAntes(Acesso_TabCAD, 6)
        Preenche_eSocial_ID_Inicial("2220", CampoZero)
        Gravacao_TabeSocial(wwsNew(1), "0", "2220", Acesso_TabCAD, Str(nOS), "I=" & HojeInvertido, "0")
        Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "ASO em " & txtData.Text & " Tipo " & txtTipo.Text)
        MSGBOX_ROTINA("0090", "ASO Gravado")
        Me.Hide()
        Load_Frm200()
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        Me.Hide()
        Load_Frm200()
    End Sub

End Class
