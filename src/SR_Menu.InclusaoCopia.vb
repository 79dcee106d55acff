' Menu actions for the main screen of a personnel and payroll system. Most handlers push their
' name onto the LocalPro trace stack through ELLocal, set Opcao and the status captions kept in
' Timer2x/wwTimer2x and Timer3x/wwTimer3x, and then prepare and show the next form. Several of
' them check permission first through GrupoUsuario_Menu_Liberado and stop when ERRO comes back as
' "E". The backup action writes a local copy and, when the AWS command line tool is found, uploads
' it to S3. It then stores the client's last-access date and restores the hidden menu panels.
Partial Module SR_Menu

    ''' <summary>
    ''' Opens the address form for the employee being registered in FrmFun2x. A registration number
    ''' must already be entered, and address editing is refused while Opcao marks an alteration.
    ''' </summary>
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Enderecos()
        ' Pushes this routine's name onto the LocalPro trace stack; the matching pop is at the end
        ' of the routine.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Enderecos"

        ' Val of the trimmed text yields 0 for empty or non-numeric input, so "" or "abc" both
        ' block the address form until a numeric registration number is typed.
        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()

        ElseIf Opcao = "CAD_FUNCIONARIO_ALT" Then

            MsgBox("Aqui NÃO é possivel alterar ENDEREÇO" & Space(20) & vbLf & vbLf & "Alteração pelo Menu:  1-2-4-E", vbInformation + vbOKOnly, "Mensagem 10111: Alteração Cadastro de Funcionário.")

        Else

            ' Captions and status timers are set only for inclusion; any other non-alteration
            ' Opcao opens the form with whatever captions it already has.
            If Opcao = "CAD_FUNCIONARIO_INC" Then
                Timer3x = 1
                wwTimer3x = "1-2-1-5"
                Timer2x = 1
                wwTimer2x = "INCLUINDO ENDEREÇO"
                FrmEnderecox.Text = "Lannelor - Cadastro de Funcionário:  ENDEREÇO"
                FrmEnderecox.lblNome1.Text = "Funcionário NOVO - Registro: " & FrmFun2x.txtREG.Text
            End If

            ERRO = ""

            If ERRO <> "E" Then

                FrmEnderecox.cmdGravar.Visible = False
                FrmEnderecox.cmdVoltarcomTeste.Visible = True
                FrmEnderecox.cmdVoltar.Visible = True

                ' Placeholder prompts go in only when the labels are empty, so a neighbourhood or
                ' city already chosen on an earlier visit is kept.
                If FrmEnderecox.lblBairro1.Text = "" Then
                    FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
                End If

                If FrmEnderecox.lblCidade1.Text = "" Then
                    FrmEnderecox.lblCidade1.Text = "Clique AQUI para Escolher a Cidade"
                End If

                FrmEnderecox.gb2.Visible = True
                FrmEnderecox.gb3.Visible = True
                FrmEnderecox.lblFoneCEL.Visible = True
                FrmEnderecox.txtFoneCEL.Visible = True

                ' The state field is filled from the company row each time the form opens,
                ' replacing anything typed there before.
                FrmEnderecox.txtUF.Text = xRow_EMP.Item("estado")

                FrmEnderecox.Show()
                FrmEnderecox.txtEndereco.Focus()

            End If

        End If

        ' Pops the trace stack, clamped at zero so an unbalanced pop cannot drive the index
        ' negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0


    End Sub

    ''' <summary>
    ''' Gate for employee inclusion. Each of the three client checks shows a warning and jumps to
    ''' TemDesbloqueio, skipping the inclusion screen; otherwise the inclusion routine runs. Both
    ''' paths then do the first-use check on tabcad.
    ''' </summary>
    Public Sub Rotina_Menu_Cadastro_Funcionarios_Inclusao()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Enderecos"

        ' Cliente com Limitação de FUNCIONARIO e NFSE 
        If xRow_CLI.Item("datafinal") < HojeInvertido Then
            EvitaDUP_Aviso_de_DataLimite_Atingida_ClienteAtivo()
            GoTo TemDesbloqueio
        End If

        ' Both conditions must hold: the client code and the client's access quantity must each
        ' equal 999999.
        If F10CliN = 999999 And xRow_CLI.Item("acessos_qtd") = 999999 Then
            EvitaDUP_Aviso_de_DataLimite_Atingida_Cliente999999()
            GoTo TemDesbloqueio
        End If

        If RTrim(xRow_EMP.Item("fax")) = "550000000000" Then
            MSGBOX_ROTINA("9991", "")
            GoTo TemDesbloqueio
        End If

        Rotina_MENU_Frm200_Cadastro_Funcionarios_Inclusao_121()

TemDesbloqueio:

        ' Flag(2) starts at 0 and becomes 1 when tabcad is empty or 2 when it has rows, so the
        ' tabcad read and the first-use guidance happen at most once while the flag stays set.
        If Flag(2) = 0 Then
            SQLTEXTO = "SELECT * FROM tabcad"
            Leitura_TABCAD()

            If xTabCAD.Rows.Count = 0 Then
                Flag(2) = 1
                Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()

                ERRO = ""

                ' With mPara1(1) = "S" and no branch registered, the user is told to register the
                ' head office and branches first; the centre-of-cost notice and help still follow.
                If mPara1(1) = "S" And QtdReg1_Filial = 0 Then
                    MsgBox("Foi informado que esta Empresa tem FILIAIS" & vbNewLine & vbNewLine & "Então antes de cadastrar Funcionários informe a Matriz e as Filiais" & vbNewLine & vbNewLine & "Menu 1-7-1", vbInformation + vbOKOnly, "Alerta 11200:  Antes Cadastrar a Matriz e Filais")
                    ERRO = "E"

                End If

                MsgBox("Antes de Cadastrar os Funcionários" & vbNewLine & vbNewLine & "Leia atentamente a Próxima Tela", vbInformation + vbOKOnly, "Alerta 13828: Informação sobre Centros de Custo")
                ' LocalHelp selects the help topic that SR_HELP displays.
                LocalHelp = "00-00=040"
                SR_HELP()
            Else
                Flag(2) = 2
            End If

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Makes the database backup. Client 690 on a local C: database gets no backup. Otherwise the
    ''' menu is hidden, the copy is written, it is uploaded when the AWS CLI was detected, the
    ''' last-access date is recorded, and the menu is restored.
    ''' </summary>
    Public Sub Rotina_Menu_Menu_Diversos_Copia()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Menu_Diversos_Copia"

        Dim JaAvisa As Int16
        JaAvisa = 0

        ' Cliente 690 usando base LOCAL
        If F10CliN = 690 And (Mid(LocalDB, 1, 2) = "C:" Or Mid(LocalDB, 1, 2) = "c:") Then

            ' This early exit must pop the trace stack itself, because the pop at the end of the
            ' routine is skipped.
            MsgBox("CÓPIA DE SEGURANÇA DESATIVADA", vbInformation + vbOKOnly, "Especial ALFA - BASE LOCAL")
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then
                ELLocal = 0
            End If

            Exit Sub

        End If

        ' Client 999999 gets an empty folder in wwsNew(1); any other client gets a dropbox path
        ' built from CampoZero after ZeroAntes is called with the client number and 6. Both
        ' Computador_Gartenor branches build the same path.
        If F10CliN = 999999 Then
            wwsNew(1) = ""

        Else

            ZeroAntes(F10CliN, 6)

            If Computador_Gartenor = 1 Then
                wwsNew(1) = "C:\dropbox\" & CampoZero & "\"
            Else
                wwsNew(1) = "C:\dropbox\" & CampoZero & "\"
            End If

        End If

        Amazon_AWS_Instalado()

        ' ERRO = "E" after the detection call leads to the installer offer; any other value sets
        ' JaAvisa, which is the only thing that enables the upload further down.
        If ERRO = "E" Then

            Resposta = MsgBox("Módulo de Cópia da Base do Lannelor NÃO instalada", vbQuestion + vbYesNo, "Mensagem 13001 - VAMOS INSTALAR AGORA?")

            If Resposta = vbYes Then

                ' Yes launches the 64-bit installer and No the 32-bit one; Cancel launches
                ' nothing. The upload is skipped in this run in every case because JaAvisa stays
                ' 0.
                Resposta = MsgBox("Seu computador é de:  SIM=64 bits  NÃO=32 bits'Se não souber consule o ítem SISTEMA no PAINEL DE CONTROLE", vbQuestion + vbYesNoCancel, "Mensagem 13002 - Módulo de Cópia do Lannelor")

                If Resposta = vbYes Then
                    System.Diagnostics.Process.Start("C:\Lannelor\Instalacao\awscli64.msi")

                ElseIf Resposta = vbNo Then
                    System.Diagnostics.Process.Start("C:\Lannelor\Instalacao\awscli32.msi")

                End If

            End If

        Else
            JaAvisa = 1
        End If

        ' These panels stay hidden while the copy runs and are shown again near the end of the
        ' routine.
        Frm200x.chkMenuBotoes.Visible = False
        Frm200x.gbMenu.Visible = False
        Frm200x.gb_Extra.Visible = False
        MsgBox("Cópia de Segurança da Base de Dados do sistema Lannelor" & vbLf & vbLf & "Destino: pasta LANNELOR\ARQUIVOS\COPIA neste computador", vbInformation + vbOKOnly, "Mensagem 10184:  CÓPIA DE SEGURANÇA DO LANNELOR")
        Resposta = vbYes
        If Resposta = vbYes Then

            ' Argument 1 shows the processing notice; the call with 0 near the end clears it.
            EvitaDUP_Aviso_em_Processamento(1, "Gravando a CÓPIA DE SEGURANÇA")

            Gravacao_COPIA_SEGURANCA()

            If JaAvisa > 0 Then
                Frm200_Mensagem1("Aguarde:  Mandando sua Cópia para Nuvem Lannelor")

                Console.WriteLine("aws configure")

                Pausa(5)
                Console.WriteLine("<AWS_ACCESS_KEY_ID>")
                Pausa(2)
                Console.WriteLine("<AWS_SECRET_ACCESS_KEY>")

                Pausa(2)
                Console.WriteLine("")
                Pausa(2)
                Console.WriteLine("Text")

                Pausa(1)
                ' The upload source is a per-client folder; ChDir runs only if that folder exists.
                wwsNew(200) = "C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\" & F10Cliente & "\"
                If System.IO.Directory.Exists(wwsNew(200)) Then ChDir(wwsNew(200))
                wwsNew(201) = wwsNew(202)

                wwsNew(1) = "AWS S3 CP " & wwsNew(200) & " s3://copia-backup.example/2022/" & wwsNew(202)
                wwsNew(2) = ""

                ' Replaces each backslash with a slash, e.g. "C:\A\B\" becomes "C:/A/B/".
                For z = 1 To Len(wwsNew(1))
                    If Mid(wwsNew(1), z, 1) = "\" Then
                        wwsNew(2) = wwsNew(2) & "/"
                    Else
                        wwsNew(2) = wwsNew(2) & Mid(wwsNew(1), z, 1)
                    End If
                Next z

                wwsNew(1) = wwsNew(2)

                On Error GoTo 0
                ' okAmazon values 1 to 4 pick the folder holding the aws executable; any other
                ' value uploads nothing. Shell runs hidden with Wait set to True, so the pause and
                ' the message afterwards come only after the command has returned.
                If okAmazon = 1 Then
                    Shell("C:\Arquivos de Programas\Amazon\AWSCLI\aws s3 cp C:/Lannelor/ARQUIVOS/COPIA/CONGELADA/" & F10Cliente & "/" & wwsNew(201) & " s3://copia-backup.example/2016/" & wwsNew(202), AppWinStyle.Hide, True)

                End If

                If okAmazon = 2 Then
                    Shell("C:\Arquivos de Programa (x86)\Amazon\AWSCLI\aws s3 cp C:/Lannelor/ARQUIVOS/COPIA/CONGELADA/" & F10Cliente & "/" & wwsNew(201) & " s3://copia-backup.example/2016/" & wwsNew(202), AppWinStyle.Hide, True)

                End If

                If okAmazon = 3 Then
                    Shell("C:\Program Files\Amazon\AWSCLI\aws s3 cp C:/Lannelor/ARQUIVOS/COPIA/CONGELADA/" & F10Cliente & "/" & wwsNew(201) & " s3://copia-backup.example/2016/" & wwsNew(202), AppWinStyle.Hide, True)

                End If

                If okAmazon = 4 Then
                    Shell("C:\Lannelor\Programa\Lannelor\bin\aws s3 cp C:/Lannelor/ARQUIVOS/COPIA/CONGELADA/" & F10Cliente & "/" & wwsNew(201) & " s3://copia-backup.example/2016/" & wwsNew(202), AppWinStyle.Hide, True)

                End If

                Pausa(3)
                Frm200_Mensagem2()

            End If

        End If

        w2s = F10Cliente
        ' The date is written whether or not an upload ran; the client code is joined straight
        ' into the SQL text.
        SQLTEXTO = "UPDATE tabclientes SET data_ultimo_acesso = '" & HojeInvertido & "' WHERE cliente_codigo = " & w2s
        Gravacao_BANCODADOS(SQLTEXTO, "tabclientes", "lannelorx")

        TimerCopia = 1

        EvitaDUP_Aviso_em_Processamento(0, "")

        Frm200x.chkMenuBotoes.Visible = True
        Frm200x.gbMenu.Visible = True

        ' gb_Extra is shown again only when Computador_Gartenor is nonzero.
        If Computador_Gartenor <> 0 Then
            Frm200x.gb_Extra.Visible = True
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0


    End Sub

    ''' <summary>
    ''' Starts movement inclusion. It sets Opcao to MOV_INC, checks the user's permission, loads the
    ''' verba matrix if it is still empty, then closes the main menu and opens the employee picker
    ''' FrmFun1x, whose return target is FRM200.
    ''' </summary>
    Public Sub Rotina_Menu_Menu_Mov_Inclusao()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Menu_Mov_Inclusao"

        Opcao = "MOV_INC"
        Timer2x = 1
        wwTimer2x = "INCLUINDO"
        Timer3x = 1
        wwTimer3x = "3-1"

        GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then

            Preenche_Help_MENU()

            mParaForm(151) = "S"

            FrmMovIx.Text = "Lannelor:  Inclusão de Movimento para FOLHA"

            FrmMovIx.lblAviso.Text = ""
            FrmMovIx.lblAviso.Visible = False

            FrmMovIx.chkComplemento.Visible = True
            FrmMovIx.lblMOV_Complemento.Visible = True

            ' The matrix counts as loaded when its first entry is non-blank, so after it is filled
            ' once it is reused on later visits.
            If RTrim(mVerbas(1)) = "" Then
                Preenche_Matriz_TabVERBA()
            End If

            LOAD_FrmFun1()
            Unload_Menu_Principal()

            Resposta = 10000

            BotaoVOLTAR = "FRM200"
            FrmFun1x.lblMotivo.Text = mTF(1) & wwTimer3x & " ---> Escolher FUNCIONÁRIO para INCLUIR MOVIMENTO nesta FOLHA"

            FrmFun1x.Show()

            FrmFun1x.TxtRegistro.Focus()

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Counterpart of the inclusion handler for movement alteration. The FrmMovAx notice is cleared
    ''' before the permission check, so it is cleared even when access is denied.
    ''' </summary>
    Public Sub Rotina_Menu_Menu_Mov_Alteracao()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Menu_Mov_Alteracao"

        Opcao = "MOV_ALT"
        Timer3x = 1
        wwTimer3x = "3-2"
        Timer2x = 1
        wwTimer2x = "ALTERANDO"

        FrmMovAx.lblAviso.Text = ""
        FrmMovAx.lblAviso.Visible = False

        GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then

            Preenche_Help_MENU()

            mParaForm(151) = "S"

            If RTrim(mVerbas(1)) = "" Then
                Preenche_Matriz_TabVERBA()
            End If

            FrmMovIx.lblAviso.Visible = False

            LOAD_FrmFun1()
            Unload_Menu_Principal()

            ' FrmFun1's MOV_ALT branch fills FrmMovA with the employee chosen and shows it.
            BotaoVOLTAR = "FRM200"
            FrmFun1x.lblMotivo.Text = mTF(1) & wwTimer3x & " ---> Escolher FUNCIONÁRIO para ALTERAR MOVIMENTO nesta FOLHA"
            FrmFun1x.Show()
            FrmFun1x.TxtRegistro.Focus()

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0


    End Sub


    ''' <summary>
    ''' Opens the report generator. FrmGeraRx is set to print-only mode, the parameter slots in
    ''' mParaForm are filled, the main menu is unloaded, and the list form FrmListx is loaded so the
    ''' user can pick a generator.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Menu_Relatorios_GeraR_Relatorio()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Menu_Relatorios_GeraR_Relatorio"

        Opcao = "GERADOR_RELATORIOS"
        Timer2x = 1
        wwTimer2x = "Gerador Relatório"
        Timer3x = 1
        wwTimer3x = "6-2-1"

        GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then

            Preenche_Help_MENU()

            ' The all-companies option always starts unchecked and is offered only when more than
            ' one company is active.
            FrmGeraRx.chkTodasEmpresas.Checked = False
            If QtdEmpresas_Ativas > 1 Then
                FrmGeraRx.chkTodasEmpresas.Visible = True
            Else
                FrmGeraRx.chkTodasEmpresas.Visible = False
            End If
            FrmGeraRx.cmdImprimir.Visible = True
            FrmGeraRx.cmdGravar.Visible = False
            FrmGeraRx.chkCabec.Visible = False
            FrmGeraRx.Text = "Lannelor:  Gerador de Relatórios"

            mParaForm(20) = "GERADOR_RELATORIOS"

            ' These slots are set before LOAD_FrmLIST is called, so the list form loads with this
            ' title, prompt and mode.
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "50"
            mParaForm(4) = "550"
            mParaForm(11) = "Lannelor: Geradores"
            mParaForm(12) = "Escolha o GERADOR"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"

            ww1(183) = 0
            wwsNew(183) = ""

            Unload_Menu_Principal()
            Limpa_FrmGeraR()

            FrmListx.Visible = True
            FrmListx.Activate()

            LOAD_FrmLIST()

            FrmListx.Focus()
            FrmListx.Focus()

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Does nothing when called.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Conexoes_TRIBUNAL_CONTAS_PE()


    End Sub


End Module
