''' <summary>
''' User login (tabusuario in folhafix). A right user and password opens the company of the
''' client, or the first-company setup on a fresh install, and then the main menu Frm200.
''' </summary>
Public Class Frm000u

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Acesso_TabUSU = 0
        Call Leitura_TABUSU("A", "acesso")
        xRow_USU = Nothing
        For Each wRow As System.Data.DataRow In xTabUSU.Rows
            ' The login is matched without regard to case and trailing spaces, but only the stored
            ' password is right-trimmed, so the typed password must match exactly; the first
            ' matching row wins.
            If UCase(RTrim(wRow("login"))) = UCase(RTrim(txtUsuario.Text)) And RTrim(wRow("senha")) = txtSenha.Text Then
                xRow_USU = wRow
                Exit For
            End If
        Next
        ' With no match the password box is cleared and the window stays open for another try.
        If xRow_USU Is Nothing Then
            MsgBox("Usuário ou Senha NÃO conferem", MsgBoxStyle.Critical, "ERRO 10002: Lannelor")
            txtSenha.Text = ""
            txtUsuario.Focus()
            Exit Sub
        End If
        AcessoFixo_TabUSU = xRow_USU("acesso")
        Acesso_TabGrupoUSU = xRow_USU("grupo")
        Call Leitura_TABGRUPOUSU("", "")
        ' The group level is set only for the Leitura_TABGRUPOUSU read and reset to 0 straight
        ' after it.
        Acesso_TabGrupoUSU = 0
        If xTabGusu.Rows.Count > 0 Then xRow_gUSU = xTabGusu.Rows(0)

        Me.Visible = False
        Frm001x.Show()
        Call Leitura_TabEmpresas(0, "codigo")
        ' With no company rows, company "0001" and the setup routine start, and the main menu is
        ' not opened.
        If xTabEmpresas.Rows.Count = 0 Then
            Empresa_Codigo = "0001"
            NomeBaseFOLHA = "F" & F10Cliente & "_" & Empresa_Codigo
            Implantando = 1
            Call Implantando_01_Cidades()
            Exit Sub
        End If
        xRow_EMP = xTabEmpresas.Rows(0)
        ' The company code is padded to four digits, e.g. 7 gives "0007" and a base name of "F",
        ' the client code, "_0007".
        Call ZeroAntes(xRow_EMP("codigo"), 4)
        Empresa_Codigo = CampoZero
        Empresa_Atual = Empresa_Codigo & " - " & RTrim(xRow_EMP("nomefantasia"))
        NomeBaseFOLHA = "F" & F10Cliente & "_" & Empresa_Codigo
        Call BANCODADOS_CONEXAO_NNN_2022()
        FolhaUSU = Val(xRow_EMP("folhaatual"))
        FolhaUSU_Tipo = xRow_EMP("folhatipo")
        FolhaUSU_SEQ = xRow_EMP("folhaseq")
        Frm200x = New Frm200
        Call Preenche_LBLFOLHA()
        Call Leitura_TabParaT(0)
        Frm200x.Show()
    End Sub
End Class
