''' <summary>
''' Walks a first-time setup through three steps in order: cities, then neighborhoods, then the
''' first company. Each table step sets TabTab, reads that table through Leitura_TABTAB, and acts
''' only when it is empty. If it is empty, the user is asked to register entries and the matching
''' screen opens. If it already has rows, the next step runs. Answering No to any prompt ends the
''' program with End. Globals such as Resposta, Frm200_Unload, Empresa_Codigo and Opcao carry state
''' into the called screens.
''' </summary>
Module SR_Implanta
    '
    ' *******************************************************************
    ' *                                                                 *
    ' *      IMPLANTANDO                                                *
    ' *                                                                 *
    ' *******************************************************************
    '
    Public Sub Implantando_01_Cidades()
        ' TabTab selects the table Leitura_TABTAB reads: 1 for the city step, 2 for the
        ' neighborhood step.
        TabTab = 1
        Leitura_TABTAB("A", "")
        If xTabTab.Rows.Count = 0 Then
            Resposta = MsgBox("Etapa 1:  Cadastramento das Cidades" & Space(20) & vbLf & vbLf _
                              & "Inclua, pelo menos, a cidade da 1a. empresa." & vbLf _
                              & "As outras cidades podem ser incluidas depois.", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10008: Lannelor - Iniciando o Cadastramento")
            If Resposta = vbYes Then
                Frm200_Unload = 1
                Call Unload_Menu_Principal()
                ' Val gives 0 for empty or non-numeric text, so such a code becomes "0001", the
                ' number the company step later shows for the first company.
                If Val(Empresa_Codigo) = 0 Then
                    Empresa_Codigo = "0001"
                End If
                EvitaDUP_Menu_Cad_Cidade()     'Chama tela de cidades.
                EvitaDUP_Menu_FrmTab_Incluir()
            Else
                End
            End If
        Else

            ' Cities already exist, so this step is skipped and the chain moves straight on.
            Implantando_02_Bairros()
        End If
    End Sub

    Public Sub Implantando_02_Bairros()

        'Registrando chamada de subrotinas/funções no histórico
        ELLocal = ELLocal + 1
        ' Pushes this routine's name on the call-history list; it is popped at the end, never
        ' below zero.
        LocalPro(ELLocal) = "SR_Implanta: Implantando_02_Bairros"
        'Fim do registrando chamada de subrotinas/funções no histórico

        TabTab = 2
        Frm200_Unload = 1
        Call Unload_Menu_Principal()
        Leitura_TABTAB("A", "")
        If xTabTab.Rows.Count = 0 Then
            Resposta = MsgBox("Etapa 2:  Cadastramento dos Bairros" & Space(20) & vbLf & vbLf _
                              & "Inclua, pelo menos, o Bairro da 1a. empresa." & vbLf _
                              & "Os outros bairros podem ser incluidos depois.", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10008: Lannelor - Cadastramento Inicial - Bairros")
            If Resposta = vbYes Then
                EvitaDUP_Menu_Cad_Bairro()
            Else
                End
            End If
        Else
            ' Sets Implantando to 9 before handing over to the company step.
            Implantando = 9
            Implantando_90_Empresa()
        End If

        'Retirando chamada de subrotinas/funções do histórico
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Implantando_90_Empresa()
        ' No table is checked here, so this prompt always appears once the first two steps are
        ' passed.
        Resposta = MsgBox("Etapa 3:  Cadastramento da 1a. Empresa" & Space(20), MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10008: Lannelor - Cadastramento da 1a. Empresa")
        Frm200_Unload = 1
        Call Unload_Menu_Principal()
        If Resposta = vbYes Then
            p1 = 1111
            Frm000x.Visible = 0
            Frm000ux.Visible = 0
            Frm200x = New Frm200()
            Frm001x.Hide()
            Frm200x.Enabled = False
            FrmEmpx.lblNumeroEmp.Text = "0001 - PRIMEIRA EMPRESA SENDO CADASTRADA"
            Opcao = "CAD_EMPRESA_INCLUIR"
            If Tela_TipoX = 0 Then Tela_TipoX = 1024 'P/ MACETE ABAIXO NÃO CAUSAR ERRO - SE NÃO HOUVE LEITURA DA TAB_SCREEN ATÉ AQUI - LEITURA OCORRE DEPOIS.
            If Tela_TipoY = 0 Then Tela_TipoY = 800
            Call BANCODADOS_CONEXAO_NNN_2022()
            Call Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()
            FrmEmpRespx.txtDataInicio.Text = "01012000"
            FrmEmpx.Show()
            FrmEmpx.Focus()
            ' Disabled again after the company form is shown, so the main screen stays inert while
            ' the first company is entered.
            Frm200x.Enabled = False
        Else
            End
        End If
    End Sub
End Module
