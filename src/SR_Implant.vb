' First-time setup is a chain: Implantando_01_Cidades forwards to Implantando_02_Bairros, which
' sets Implantando to 9 and calls Implantando_90_Empresa. That last step asks whether to register
' the first company. On Yes it hides the start forms, prepares Frm200, connects to the database
' and opens the initial company form with focus on the name. On No it ends the application.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports VB = Microsoft.VisualBasic


Module SR_Implant
    '=================================================

    Sub Implantando_01_Cidades()

        Call Implantando_02_Bairros()

    End Sub
    Sub Implantando_02_Bairros()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Implanta: Implantando_02_Bairros"

        '-----------------------------------------
        Implantando = 9

        Call Implantando_90_Empresa()

        '---------------------------------
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Implantando_90_Empresa()
        '*************************************
        Resposta = MsgBox("Etapa 1:  Cadastramento da 1a. Empresa" & Space(20), 4 + 64, "Vamos Cadastrar a 1a. Empresa?")

        Frm200_Unload = 1
        ' The main menu is unloaded before the answer is checked, so it goes away on either
        ' choice.
        Call Unload_Menu_Principal()
        If Resposta = vbYes Then
            p1 = 1111

            Frm000x.Visible = 0
            Frm000ux.Visible = 0

            Frm200x = New Frm200

            Frm001x.Hide()
            Frm200x.Enabled = 0
            Opcao = "CAD_EMPRESA_INCLUIR"
            ' A default screen size of 1024 x 800 applies only when no size has been set yet.
            If Tela_TipoX = 0 Then Tela_TipoX = 1024
            If Tela_TipoY = 0 Then Tela_TipoY = 800
            Call BANCODADOS_CONEXAO_NNN_2022()
            FrmEmpDadosIniciaisx.Visible = 1
            Call FrmEmpDadosIniciais.txtNome.Focus()
        Else
            End
        End If

    End Sub
End Module
