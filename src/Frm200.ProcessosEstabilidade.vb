' Menu and button handlers of the main form, each preparing shared global state before opening
' another form or doing one direct action. Most menu handlers follow the same sequence: push a
' trace label onto LocalPro, set Opcao and the Timer2x/Timer3x caption and menu-code pair, call
' GrupoUsuario_Menu_Liberado, and continue only while ERRO is not "E", then pop the trace. Target
' forms receive their setup through numbered mParaForm slots, which are filled before the loader
' (LOAD_FrmLIST, Configura_FrmTexto) runs. Other handlers launch an external program or web page,
' and one deactivates the current company and ends the application.
Imports System.IO

Partial Public Class Frm200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the text-entry form for the purchase code. On refusal (ERRO = "E") the handler returns
    ''' before any mParaForm slot is filled, so Configura_FrmTexto is never reached.
    ''' </summary>
    Private Sub Menu_Diversos_Especiais_Exclusivo_LeituraCodigoCompra_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Especiais_Exclusivo_LeituraCodigoCompra.Click

        Opcao = "LEITURA_CODIGO_COMPRA"
        Timer3x = 1
        wwTimer3x = "9-9-E-2"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        Timer3x = 1
        wwTimer3x = "9-9-E-2"
        ' These slots must be set before Configura_FrmTexto(0) runs. Slots 11 and 101 carry the
        ' same prompt text, and slot 20 names the field "CAMPO1".
        mParaForm(1) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(2) = 400
        mParaForm(103) = 34
        mParaForm(11) = "Cole ou Digite Abaixo o Código de Compra"
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"

        Configura_FrmTexto(0)
    End Sub

    ''' <summary>
    ''' Opens Frm400 for the RPA issue under menu 1-5-4. The pop of ELLocal sits outside the If, so
    ''' the trace entry is removed on both the allowed and the refused path.
    ''' </summary>
    Private Sub Menu_Cadastro_CI_RPA_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_CI_RPA.Click

        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_ListaFuncionarios_64"

        Opcao = "CI_RPA"
        Timer2x = 1
        wwTimer2x = "EMISSÃO RPA"
        Timer3x = 1
        wwTimer3x = "1-5-4"


        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            Preenche_Help_MENU()
            Preenche_Frm400()

            Frm400x.Show()
            Frm400x.Focus()
        End If

        ' Pop the trace entry. The clamp keeps the index from going negative when pushes and pops
        ' are unbalanced: 0 - 1 becomes 0 again.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' The remote-support executable at a fixed install path is started only when the file exists
    ''' and the user answers Yes to the three-step instructions. A missing file shows message 0026
    ''' instead.
    ''' </summary>
    Private Sub cmdTeamViewer_Click(sender As Object, e As EventArgs) Handles cmdTeamViewer.Click
        If My.Computer.FileSystem.FileExists("c:\lannelor\instalacao\TeamViewerQS.exe") Then
            Resposta = MsgBox("1- Agende primeiro a Conexão Remota com o nosso suporte" + vbNewLine + "2- Na tela seguinte clique em EXECUTAR para liberar a Conexão" + vbNewLine + "3 - Aguarde um pouco e depois Informe ao Suporte o ID e a SENHA", vbYesNo + vbInformation, "Menssagem 10264: Etapas para Iniciar a Conexão Remota - CONFIRME")
            If Resposta = vbYes Then
                ' A failed launch is ignored instead of raising. On Error GoTo 0 restores normal
                ' error handling right after the single call.
                On Error Resume Next
                Process.Start("c:\lannelor\instalacao\TeamViewerQS.exe")
                On Error GoTo 0
            End If

        Else
            MSGBOX_ROTINA("0026", "")
        End If

    End Sub

    ''' <summary>
    ''' Makes LBLMENSAG blink while Flag(2) is 0, swapping its colors on each tick. Once Flag(2) is
    ''' nonzero the tick disables the timer, and the label keeps whichever colors were set last. All
    ''' access goes through the Frm200x instance, not Me.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        If Flag(2) = 0 Then
            Frm200x.Timer3.Enabled = True
            Frm200x.LBLMENSAG.Text = "Próxima Etapa: Cadastrar os Funcionários - Menu 1-2-1"
            Frm200x.LBLMENSAG.Visible = True
            ' Example: with a red back color, this tick sets a white back color with red text. The
            ' next tick takes the Else branch and sets red with white text again.
            If Frm200x.LBLMENSAG.BackColor = Color.Red Then
                Frm200x.LBLMENSAG.BackColor = Color.White
                Frm200x.LBLMENSAG.ForeColor = Color.Red
            Else
                Frm200x.LBLMENSAG.BackColor = Color.Red
                Frm200x.LBLMENSAG.ForeColor = Color.White
            End If
        Else
            Frm200x.Timer3.Enabled = False
        End If
    End Sub

    Private Sub cmdGarvelor_Click(sender As Object, e As EventArgs) Handles cmdGarvelor_HelpDesk.Click
        ' "Suporte: Enviar Mensagem": the support's screen, whose Iniciar sends the text of line 7.
        Call cmd_Suporte_Click(sender, e)
    End Sub

    Private Sub cmdComprar_Click(sender As Object, e As EventArgs) Handles cmdComprar.Click
        EvitaDUP_Comprar_Licenca()
    End Sub

    Private Sub Menu_Cadastro_Folha_Select(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha.Select
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Select(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios.Select
    End Sub

    Private Sub Menu_Cadastro_Dependentes_Select(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependentes.Select
    End Sub

    Private Sub Menu_Cadastro_Pensao_Select(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao.Select
    End Sub

    Private Sub Menu_Cadastro_CI_Select(sender As Object, e As EventArgs) Handles Menu_Cadastro_CI.Select
    End Sub

    Private Sub Menu_Cadastro_Verbas_Select(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas.Select
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Select(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares.Select
    End Sub

    Private Sub Menu_Cadastro_Usuarios_Select(sender As Object, e As EventArgs) Handles Menu_Cadastro_Usuarios.Select
    End Sub

    Private Sub LinkVideo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkVideo.LinkClicked
        LinkVideo.LinkVisited = True
        ' LinkVisited is set before the launch, so the link shows as visited even if Process.Start
        ' throws.
        Process.Start(LinkVideo.Text)
    End Sub

    ''' <summary>
    ''' Deactivates the current company after two identical confirmations, both with No as the
    ''' default button. The deactivation is one UPDATE that overwrites the fax column of the
    ''' tabempresas row matching Empresa_Codigo with a fixed value. It is followed by a log entry, a
    ''' message and End.
    ''' </summary>
    Private Sub Menu_Cadastro_Empresas_Desativar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Desativar.Click
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Menu_Cadastro_Empresas_Desativar"

        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            ' Opcao and the menu code are set only after permission passes. wwTimer3x is therefore
            ' "1-E-3" when Gravacao_LOG receives it below.
            Opcao = "EMPRESA_DESATIVAR"
            Timer2x = 1
            wwTimer2x = "DESATIVAR EMPRESA"
            Timer3x = 1
            wwTimer3x = "1-E-3"

            Resposta = MsgBox("Desativar esta Empresa Significa:" + vbLf + vbLf +
                              "1- NÃO tem como REATIVA-LA sem ajuda do nosso Suporte" + vbLf + vbLf +
                              "2- Empresas Desativadas NÃO são consideradas na compra de Licença" + vbLf + vbLf +
                              "3- Os dados NÃO serão apagados mas ficam disponíveis APENAS para Consulta", vbYesNo + vbInformation + vbDefaultButton2, "Mensagem 10300 - DESATIVAR ESTA EMPRESA - Confirma?")
            If Resposta = vbYes Then
                Resposta = MsgBox("Desativar esta Empresa Significa:" + vbLf + vbLf +
                                  "1- NÃO tem como REATIVA-LA sem ajuda do nosso Suporte" + vbLf + vbLf +
                                  "2- Empresas Desativadas NÃO são consideradas na compra de Licença" + vbLf + vbLf +
                                  "3- Os dados NÃO serão apagados mas ficam disponíveis APENAS para Consulta", vbYesNo + vbInformation + vbDefaultButton2, "Mensagem 10300 - CONFIRME NOVAMENTE COM CUIDADO")
                If Resposta = vbYes Then
                    ' Str of a positive number starts with a space. For example, Str(12) gives "
                    ' 12", so the WHERE clause reads "codigo =  12" and the log text reads
                    ' "Empresa Desativada 12".
                    SQLTEXTO = "UPDATE tabempresas SET fax = '550000000000' WHERE codigo = " + Str(Empresa_Codigo)
                    Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")
                    Gravacao_LOG(wwTimer3x, 0, "Empresa Desativada" + Str(Empresa_Codigo) + " - " + xRow_EMP("nomefantasia"))
                    ' After this message, End terminates the whole application, so the ELLocal pop
                    ' at the end of the handler is never reached on this path.
                    MSGBOX_ROTINA("9990", "")
                    End
                End If
            End If
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

#Region "ROTINA DA MENU Eventuais_Esocial - Processos INCLUIR"

    ''' <summary>
    ''' Opens FrmProcessos for a new process. Preenche_FrmProcessos runs before the form is made
    ''' visible, and focus goes to the process-number box.
    ''' </summary>
    Private Sub Menu_Eventuais_Esocial_Processos_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Esocial_Processos_Incluir.Click

        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Menu_Eventuais_Esocial_Processos_Incluir"

        Opcao = "EVENTUAIS_ESOCIAL_PROCESSOS_INCLUIR"
        Timer2x = 1
        wwTimer2x = "e-Social: PROCESSOS INCLUIR"
        Timer3x = 1
        wwTimer3x = "2-F-1"

        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Preenche_Help_MENU()
            Preenche_FrmProcessos()
            FrmProcessosx.Visible = True
            FrmProcessosx.txtNumProcesso.Focus()
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The listing handler for 2-F-4 goes straight to filling and showing Frm400. It has no
    ''' LocalPro entry and no call to GrupoUsuario_Menu_Liberado.
    ''' </summary>
    Private Sub Menu_Eventuais_Esocial_Processos_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Esocial_Processos_Listagem.Click

        Opcao = "EVENTOS_ESOCIAL_PROCESSOS_LISTAGEM"
        Timer2x = 1
        wwTimer2x = "e-Social: PROCESSOS LISTAGEM"
        Timer3x = 1
        wwTimer3x = "2-F-4"

        Preenche_Help_MENU()
        Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub
    '2-F-2
    Private Sub Menu_Eventuais_Esocial_Processos_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Esocial_Processos_Alterar.Click

        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Menu_Eventuais_Esocial_Processos_Alterar"

        Opcao = "EVENTUAIS_ESOCIAL_PROCESSOS_ALTERAR"
        Timer2x = 1
        wwTimer2x = "e-Social: PROCESSOS-ALTERAR"
        Timer3x = 1
        wwTimer3x = "2-F-2"

        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            Preenche_Help_MENU()
            Preenche_FrmProcessos()
            ' The processes are the company's (2-F-1 writes them with registro 0): the one to
            ' change is chosen in the list of 2-F-3, which opens it in FrmProcessos.
            mParaForm(1) = "CENTRO"
            ' These slots must be filled before LOAD_FrmLIST reads them. The change and delete
            ' handlers use the same values except for the title in slot 11 and slot 80, which is
            ' "1" here and "*" in the delete handler.
            mParaForm(2) = "600"
            mParaForm(3) = "050"
            mParaForm(4) = "800"
            mParaForm(20) = "eSocial_Processos"
            mParaForm(11) = "Lannelor - Escolher PROCESSO para ALTERAR"
            mParaForm(12) = "PROCESSOS ATIVOS"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"
            mParaForm(82) = "2"
            mParaForm(83) = "2"
            ' The list is built from the slots first, then the main menu is unloaded, and only
            ' then is FrmList shown.
            LOAD_FrmLIST()
            Unload_Menu_Principal()
            FrmListx.Show()
            FrmListx.Focus()
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    '2-F-3
    Private Sub Menu_Eventuais_Esocial_Processos_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Esocial_Processos_Excluir.Click

        ' The delete handler for 2-F-3 builds the same list but does not call Preenche_Help_MENU
        ' or Preenche_FrmProcessos, which the change handler calls first.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Menu_Eventuais_Esocial_Processos_Excluir"

        Opcao = "EVENTUAIS_ESOCIAL_PROCESSOS_EXCLUIR"
        Timer2x = 1
        wwTimer2x = "e-Social: PROCESSOS-EXCLUIR"
        Timer3x = 1
        wwTimer3x = "2-F-3"

        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            mParaForm(1) = "CENTRO"
            mParaForm(2) = "600"
            mParaForm(3) = "050"
            mParaForm(4) = "800"
            mParaForm(20) = "eSocial_Processos"
            mParaForm(11) = "Lannelor - Escolher PROCESSOS para EXCLUIR"
            mParaForm(12) = "PROCESSOS ATIVOS"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "*"
            mParaForm(82) = "2"
            mParaForm(83) = "2"

            LOAD_FrmLIST()
            Unload_Menu_Principal()
            FrmListx.Show()
            FrmListx.Focus()
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

#End Region

    Private Sub cmdCodigoCliente_Click(sender As Object, e As EventArgs) Handles cmdCodigoCliente.Click

        Resposta = 0
        ' ERRO is reused here as a "folder found" flag, and Resposta is reset to 0. If neither
        ' install folder exists, no question is asked, Not Resposta = vbYes is true, and the
        ' web-site route is taken.
        ERRO = ""
        wwsNew(1) = "C:\Arquivos de Programas\Simples\"
        If Directory.Exists(wwsNew(1)) Then
            ERRO = "E"
        Else
            wwsNew(1) = "C:\Arquivos de Programa (x86)\Simples\"
            If Directory.Exists(wwsNew(1)) Then ERRO = "E"
        End If
        If ERRO = "E" Then Resposta = MsgBox("Localizei JALSAVEX instalado", vbInformation + vbYesNo, "Mensagem 10403 - VOCÊ É CLIENTE JALSAVEX?")
        If Not Resposta = vbYes Then
            MsgBox("Roteiro para receber seu Código Definitivo no Lannelor" + vbLf + vbLf +
                    "1- Vamos agora para o site do Lannelor" + vbLf +
                   "2- Preencha com seu e-mail e clique em <Solicitar Código>" + vbLf + "3- Anote o código gerado pelo nosso site" + vbLf +
                   "4- Volte para o Lannelor e vá pelo Menu 9-9-4 e digite seu código" + Space(20), vbInformation, "Mensagem 10304:  Lannelor - Roteiro para Cadastrar seu Código Definitivo")

            ' The link is marked visited and opened through Abrir_Arquivo_Endereco, then hidden
            ' from the form.
            LinkCodigoCliente.Text = "http://www.payroll-site.example/index.php?option=com_codcliente"
            LinkCodigoCliente.LinkVisited = True
            Call Abrir_Arquivo_Endereco(LinkCodigoCliente.Text)

            LinkCodigoCliente.Visible = False
        Else
            ' This branch is reached only when a folder was found and the user answered Yes. It
            ' shows the partner's contact message instead of opening the site.
            MsgBox("Solicite seu Código de Cliente direto com o JALSAVEX" + vbLf + vbLf +
                "Jalsavex:  51-3000-0000  ou suporte@parceiro.example", vbInformation, "Mensagem 10404:  CLIENTE JALSAVEX")
        End If
    End Sub


#Region "MOVIMENTO  IMPORTAR - LAYOUT - VOU DEIXAR"

    Private Sub Menu_Mov_Importar_Importar_Click(sender As Object, e As EventArgs) Handles Menu_Mov_Importar_Importar.Click
        Rotina_Menu_Frm200_Movimento_Importar_Importar()
    End Sub

    Private Sub Menu_Mov_Importar_Layout_Click(sender As Object, e As EventArgs) Handles Menu_Mov_Importar_Layout.Click
        ' Reads the stored import layout. When no row exists, the handler skips the layout display
        ' and goes straight to the import routine.
        Call Leitura_TabREG("0", "031", "001", "", "", "", "", "", "", "", "", "", "acesso")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)

            ' Each range is two 2-character Mid slices at positions 1-2/3-4, 6-7/8-9 and
            ' 11-12/13-14, skipping positions 5 and 10. For example, a campotxt16 of "0102 0304
            ' 0506" shows Empresa 01 a 02, Mes 03 a 04 and Ano 05 a 06. campotxt24 is read the
            ' same way.
            wwsNew(31) = "Empresa:      " + Mid(CStr(xRow_REG.Item("campotxt16")), 1, 2) + " a " + Mid(CStr(xRow_REG.Item("campotxt16")), 3, 2)
            wwsNew(32) = "Mes:               " + Mid(CStr(xRow_REG.Item("campotxt16")), 6, 2) + " a " + Mid(CStr(xRow_REG.Item("campotxt16")), 8, 2)
            wwsNew(33) = "Ano:               " + Mid(CStr(xRow_REG.Item("campotxt16")), 11, 2) + " a " + Mid(CStr(xRow_REG.Item("campotxt16")), 13, 2)

            wwsNew(34) = "Matricula:    " + Mid(CStr(xRow_REG.Item("campotxt24")), 1, 2) + " a " + Mid(CStr(xRow_REG.Item("campotxt24")), 3, 2)
            wwsNew(35) = "Verba:          " + Mid(CStr(xRow_REG.Item("campotxt24")), 6, 2) + " a " + Mid(CStr(xRow_REG.Item("campotxt24")), 8, 2)
            wwsNew(36) = "Quantidade: " + Mid(CStr(xRow_REG.Item("campotxt24")), 11, 2) + " a " + Mid(CStr(xRow_REG.Item("campotxt24")), 13, 2) + Space(20)

            MsgBox(wwsNew(31) + vbLf + wwsNew(32) + vbLf + wwsNew(33) + vbLf + wwsNew(34) + vbLf + wwsNew(35) + vbLf + wwsNew(36), vbInformation, "Mensagem 10257:  LAYOUT DA IMPORTAÇÃO PARA O MOVIMENTO")
        Else
            Rotina_Menu_Frm200_Movimento_Importar_Importar()
        End If
    End Sub

#End Region

#Region "MENU ESTABILIDADE"

    ''' <summary>
    ''' Opens the employee selection for informing stability. FrmRegSel_Original runs first, then
    ''' the caption and FrmRegSel_Altera are set and the slots are blanked. Preenche_FrmRegSel fills
    ''' the list, and Configura_FrmRegSel runs only after the form is shown.
    ''' </summary>
    Private Sub Menu_Eventuais_Estabilidade_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Estabilidade_Incluir.Click

        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Menu_Eventuais_Esocial_Estabilidade_Incluir"
        Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR"
        Timer2x = 1
        wwTimer2x = "e-Social: ESTABILIDADE INCLUIR"
        Timer3x = 1
        wwTimer3x = "2-E-1"

        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            Preenche_Help_MENU()
            FrmRegSel_Original()

            FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários para INFORMAR ESTABILIDADE"

            FrmRegSel_Altera = 1

            ' The slots are blanked so values from an earlier selection do not carry into this
            ' one. Slots 206-210 and 214 are left untouched.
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
            Preenche_FrmRegSel()
            FrmRegSelx.Show()
            FrmRegSelx.ListRegs.Focus()
            Configura_FrmRegSel()


            ' These FrmFun5x entry and data-list controls are hidden for this operation.
            FrmFun5x.lblTXTNova.Visible = False
            FrmFun5x.txtNovo.Visible = False
            FrmFun5x.lblListDados.Visible = False
            FrmFun5x.ListDados.Visible = False
        End If


        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The listing handler for 2-E-5 sets no Timer2x caption, makes no permission call and pushes
    ''' no trace entry before showing Frm400.
    ''' </summary>
    Private Sub Menu_Eventuais_Estabilidade_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Estabilidade_Listagem.Click

        Opcao = "EVENTUAIS_ESTABILIDADE_LISTAGEM"
        Timer3x = 1
        wwTimer3x = "2-E-5"

        Preenche_Help_MENU()
        Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    Private Sub Menu_Eventuais_Esocial_Gravacao_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Reads the register rows of type 103 behind a processing notice. With none, message 0500 is
    ''' shown with the given text and no list opens. Otherwise the selection list is built with slot
    ''' 20 empty and shown after the main menu is unloaded.
    ''' </summary>
    Private Sub Menu_Eventuais_Estabilidade_Finalizar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Estabilidade_Finalizar.Click

        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Menu_Eventuais_Esocial_Processos_Incluir"

        Opcao = "EVENTUAIS_ESTABILIDADE_FINALIZAR"
        Timer2x = 1
        wwTimer2x = "e-Social: ESTABILIDADE FINALIZAR"
        Timer3x = 1
        wwTimer3x = "2-E-2"

        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            EvitaDUP_Aviso_em_Processamento(1, "Localizando as Estabilidades Ativas")
            Leitura_TabREG("", "103", "", "", "", "", "", "", "", "", "", "", "registro, data1i")
            If xTabREG.Rows.Count = 0 Then
                MSGBOX_ROTINA("0500", "ESTABILIDADES ATIVAS PARA FINALIZAR")
            Else

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "800"
                mParaForm(3) = "050"
                mParaForm(4) = "440"
                mParaForm(20) = ""
                mParaForm(11) = "Lannelor - Escolher ESTABILIDADE para ser FINALIZADA"
                mParaForm(12) = "ESTABILIDADES  ATIVAS"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "*"
                mParaForm(82) = "2"
                mParaForm(83) = "2"

                LOAD_FrmLIST()
                Unload_Menu_Principal()
                FrmListx.Show()
                FrmListx.Focus()
            End If
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

#End Region

End Class
