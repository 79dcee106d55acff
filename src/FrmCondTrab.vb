''' <summary>
''' Condições de Trabalho: a data (Opcao1 FRMCONDTRAB_DATA) é pedida no FrmTexto, que a devolve
''' em lblData2 e passa a txtIntensidade.
''' </summary>
Public Class FrmCondTrab

    Private Sub lblData2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblData2.Click
        ELop = ELop + 1 : Opcao1(ELop) = "FRMCONDTRAB_DATA"
        mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(20) = "DATA1"
        mParaForm(11) = "Data de Início das Condições de Trabalho"
        mParaForm(101) = "Data de Início"
        Configura_FrmTexto(0)
    End Sub

    Private Sub txtIntensidade_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIntensidade.GotFocus
        txtIntensidade.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Intensidade / Concentração do Agente"
    End Sub

    Private Sub txtIntensidade_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIntensidade.LostFocus
        txtIntensidade.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' 2-9-1: the condition of the employee chosen in FrmFun1 (Acesso_TabCAD) from the date given:
    ''' TABREG 105, intensity in comentario 1-15, as the listing, finishing and deletion read it.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        Texto_NumeroTotal(lblData2.Text)
        ERRO = "" : Data_Teste(CampoNumero, "DDMMAAAA")
        If ERRO = "E" Then Exit Sub
        wwsNew(2) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        SQLTEXTO = "INSERT INTO tabreg (datagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, os, empresa, comentario) VALUES (?, ?, ?, ?, 105, 1, ?, '0', '0', '0', ?, ?, ?)"
        Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, AcessoFixo_TabUSU, Acesso_TabCAD, FolhaUSU, wwsNew(2), nOS, Empresa_Codigo, Mid(Trim(txtIntensidade.Text) & Space(15), 1, 15))
        Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Condição Diferenciada de Trabalho desde " & lblData2.Text)
        MSGBOX_ROTINA("0090", "Condição Diferenciada de Trabalho Gravada")
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
        Load_Frm200()
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
    End Sub

End Class
