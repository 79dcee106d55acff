' Reacts to clicks on the chk409 check box by branching on the shared Opcao string, so the same
' box means a different option on each screen that reuses this form. Simple cases only rewrite the
' lbl409b caption or enable, hide or move neighbouring controls on Frm400x or Me. Other cases fill
' numbered slots of the shared mParaForm array and then open a text-entry dialog through
' Configura_FrmTexto or a list dialog through LOAD_FrmLIST and FrmListx. Most of these dialog
' cases first increment ELop and store a request tag in Opcao1(ELop). The slots and that tag must
' be set before the dialog routine is called.
Partial Public Class Frm400
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Opcao tests are separate If blocks, not ElseIf, so every block whose condition holds
    ''' runs in turn. Most compare the whole string, but two match on a 26-character prefix, so any
    ''' Opcao starting with that text also qualifies.
    ''' </summary>
    Private Sub chk409_Click(sender As Object, e As EventArgs) Handles chk409.Click


        If Opcao = "FERIAS_RELATO_LISTA" Then
            If chk409.Checked = True Then
                Frm400x.lbl409b.Text = "CPF"
            Else
                Frm400x.lbl409b.Text = "FUNÇÃO"
            End If
        End If

        '' CADASTRO - DEPENDENTES - LISTAGEM
        If Opcao = "CAD_DEP_LISTA" Then
            ' Checking opens a text prompt. Unchecking only sets the caption, so a value typed
            ' earlier is not cleared here.
            If chk409.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Idade Máxima do Dependente"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = ""
                ' Across the text prompts, slot 103 matches the expected input length: 7 for
                ' "MM/AAAA" and 11 for a CPF's digits. Here it allows 2 characters for an age.
                mParaForm(103) = 2
                ' ELop is incremented before its slot is written, so Opcao1(ELop) is the entry
                ' this branch just added. Every other branch that records a tag repeats this
                ' increment-then-store order.
                ELop = ELop + 1
                Opcao1(ELop) = "FRM400=LINHA09"
                Configura_FrmTexto(0)
            Else
                Frm400x.lbl409b.Text = "Sem Considerar"
            End If
        End If

        '' BANCOS-CREDITO
        If Opcao = "BANCO_CREDITO" Then
            If chk409.Checked = True Then
                ' The list form is made visible before its slots are filled and LOAD_FrmLIST runs,
                ' which is the reverse of the LISTAGEM_FUNCIONARIOS branch.
                FrmListx.Visible = True
                FrmListx.Activate()
                FrmListx.Show()
                FrmListx.Focus()
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "LIQUIDO"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                ELop = ELop + 1
                Opcao1(ELop) = "BANCO_CREDITO_LIQUIDO"
                LOAD_FrmLIST()
            Else
            End If

        End If


        If Opcao = "MOV_DISSIDIO_DIF" Then
            If chk409.Checked = True Then
                Frm400x.lbl409b.Text = "Gravar a Diferença e Emitir Relatório"
                ' chk403 can only be used when the difference will be recorded. Unchecking 409
                ' disables it and clears lbl403b, so no stale choice stays on screen.
                Frm400x.chk403.Enabled = True
            Else
                Frm400x.lbl409b.Text = "Apenas Emissão do Relatório com o Cálculo da Diferença"
                Frm400x.chk403.Enabled = False
                Frm400x.lbl403b.Text = ""
            End If
        End If


        If Opcao = "CAD_MENSAGENS_INCLUIR" Then
            '' FAZER ESCOLHA TEXTO
            If chk409.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "700"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Texto da Mensagem"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = "Texto da Mensagem"
                ' The caption in slot 11 is repeated in slot 101 as a literal rather than copied,
                ' so changing one does not change the other.
                mParaForm(103) = 80
                ELop = ELop + 1
                Opcao1(ELop) = "TEXTO_MENSAGEM"
                Configura_FrmTexto(0)
            End If
        End If


        ' This block applies only to eSocial layout 1005. The later block for layout 2230 tests
        ' the same Opcao, but the two cannot both run because eSocial_Layout1 holds a single
        ' value.
        If Opcao = "ESOCIAL_INCLUSAO_MANUAL_REMESSA" And eSocial_Layout1 = 1005 Then
            '' ESCOLHER ENTRE (TOMADOR DE SERVIÇOS = 0
            ''                 FILIAL               = 1
            If chk409.Checked = True Then
                Me.lbl409b.Text = "T-TOMADOR"

                ' Integer 0 and 1 are converted to Boolean False and True for these properties.
                ' Checked selects the tomador path: chk432 and its labels are hidden and chk439 is
                ' shown instead.
                Frm400x.chk439.Checked = 0
                Frm400x.chk432.Enabled = 0
                Frm400x.chk432.Visible = 0
                Frm400x.lbl432a.Visible = 0
                Frm400x.lbl432b.Visible = 0

                Frm400x.chk439.Enabled = True
                Frm400x.chk439.Visible = True
                Frm400x.lbl439a.Visible = True
                Frm400x.lbl439b.Visible = True
                ' chk439 and its labels take the vertical positions of row 410, so they appear in
                ' that slot rather than at their own designed place.
                Frm400x.chk439.Top = Frm400x.chk410.Top
                Frm400x.lbl439a.Top = Frm400x.lbl410a.Top
                Frm400x.lbl439b.Top = Frm400x.lbl410b.Top

            ElseIf chk409.Checked = False Then
                Me.lbl409b.Text = "F-FILIAL"

                Frm400x.chk432.Checked = 0
                Frm400x.chk432.Enabled = 1
                Frm400x.chk432.Visible = 1
                Frm400x.lbl432a.Visible = 1
                Frm400x.lbl432b.Visible = 1
                Frm400x.chk439.Enabled = 0
                Frm400x.chk439.Visible = 0
                Frm400x.lbl439a.Visible = 0
                Frm400x.lbl439b.Visible = 0

                ' In the filial case chk432 moves onto row 408's position while chk439 is hidden.
                ' Only one of the two alternatives is ever shown.
                Frm400x.chk432.Top = Frm400x.chk408.Top
                Frm400x.lbl432a.Top = Frm400x.lbl408a.Top
                Frm400x.lbl432b.Top = Frm400x.lbl408b.Top

            End If
        End If


        If Opcao = "LISTAGEM_FUNCIONARIOS" Then
            If Me.chk409.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "LT"
                mParaForm(80) = "*"
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                ' Configura_FrmList runs before slots 12 and 41 are set, so those two values are
                ' only in place when LOAD_FrmLIST is called.
                Configura_FrmList()


                mParaForm(12) = "Local de Trabalho para LISTAGEM FUNCIONÁRIOS"
                mParaForm(41) = "LISTSELE"

                ELop = ELop + 1
                Opcao1(ELop) = "LISTAGEM_FUNCIONARIOS_LT"

                ' w1s is set just before the list is loaded, after the other slots and the Opcao1
                ' entry.
                w1s = "999999"
                LOAD_FrmLIST()
                FrmListx.Show()

            Else
                ELselLT = 0
                Frm400x.lbl409b.Text = "TODOS"

            End If
        End If

        If Opcao = "FERIAS_RELATO_VENCIDAS" Then
            '' FAZER ESCOLHA TEXTO
            If chk409.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "250"
                mParaForm(11) = "Posição Inicial/Final do Campo Ano"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = "Digite assim: MM/AAAA"
                mParaForm(102) = ""
                mParaForm(103) = 7
                ELop = ELop + 1
                Opcao1(ELop) = "LINHA=09"
                Configura_FrmTexto(0)
            Else
                Frm400x.lbl409b.Text = "NÃO PARAR"
            End If
        End If

        If Opcao = "MOV_IMP_LAYOUT" Then
            '' FAZER ESCOLHA TEXTO
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "300"
            mParaForm(3) = "120"
            mParaForm(4) = "250"
            mParaForm(11) = "Posição Inicial/Final do Campo Verba"
            mParaForm(20) = "CAMPO1"
            mParaForm(101) = "Digite assim: XX a YY"  ''IMPORTAÇÃO/IMPUTAÇÃO
            mParaForm(102) = ""
            mParaForm(103) = 7
            ELop = ELop + 1
            Opcao1(ELop) = "MOV_IMP_LAYOUT_VERBA"
            Configura_FrmTexto(0)
        End If


        If Opcao = "RELATO_FF" Then
            If chk409.Checked = True Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "TOTAIS"
                mParaForm(11) = "Escolha o TOTAL para uma COLUNA"
                ' No Opcao1 entry is pushed in this branch, unlike most dialog branches. It also
                ' unchecks chk408 and clears lbl408b, so 408 and 409 are not both left active.
                mParaForm(12) = mParaForm(11)
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "*"
                LOAD_FrmLIST()
                Me.lbl408b.Text = ""
                Me.chk408.Checked = 0
                FrmListx.Show()
                FrmListx.Focus()
            Else
                Me.lbl409b.Text = ""
            End If
        End If

        ' Mid(Opcao, 1, 26) is exactly the length of "RELATO_FORMULARIO_ETIQUETA", so every
        ' variant whose name starts with that text takes this branch.
        If Mid(Opcao, 1, 26) = "RELATO_FORMULARIO_ETIQUETA" Then

            '' LER A QTDE DE ESPAÇOS VAZIOS ENTRE AS ETIQUETAS
            If chk409.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "320"
                mParaForm(3) = "120"
                mParaForm(4) = "250"
                mParaForm(101) = "Espaço Extra entre Etiquetas"
                mParaForm(103) = 3
                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "CAMPO1"
                ELop = ELop + 1
                Opcao1(ELop) = "FRM400=LINHA09"
                Configura_FrmTexto(0)
            Else
                Me.lbl409b.Text = ""
            End If
        End If

        If Opcao = "ROTINA_ANUAL_DIRF" Then
            If chk409.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "250"
                mParaForm(101) = "CPF Responsável Preenchimento"
                mParaForm(103) = 11
                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "CAMPO1"
                ELop = ELop + 1
                Opcao1(ELop) = "FRM400_DIRF_LINHA9_RESPONSAVEL_ENTREGA"
                Configura_FrmTexto(0)
            Else
                ' Unchecking shows the responsible person stored for code "5" instead of one typed
                ' in. Leitura_TabREG_Responsavel is called with HojeInvertido, and its result is
                ' read from wwsNew(1).
                Call Leitura_TabREG_Responsavel("5", HojeInvertido)
                wwsNew(11) = wwsNew(1)
                ' A record whose first three characters are "???" is shown as just "???", with no
                ' attempt to cut out the CPF.
                If Mid(wwsNew(11), 1, 3) = "???" Then
                    wwsNew(11) = "???"
                Else
                    ' The 11 characters starting at position 31 are passed with the "CPF" tag. For
                    ' a 41-character record, characters 31 to 41 go to the call, and characters 1
                    ' to 30 are then appended after "  -  " to whatever the call leaves in
                    ' wwsNew(1).
                    Pontua_CNPJ_CEI_CPF_PIS(Mid(wwsNew(11), 31, 11), "CPF")
                    wwsNew(11) = wwsNew(1) & "  -  " & Mid(wwsNew(11), 1, 30)
                End If
                Frm400x.lbl409b.Text = wwsNew(11)
            End If
        End If

        If Opcao = "GRAVACAO_SODEXO" Then
            ' Slot 80 is assigned twice in this branch, and the later value "*" is the one
            ' LOAD_FrmLIST sees. Like FGTS_SEFIP, this list opens on every click regardless of the
            ' box state.
            mParaForm(80) = "0"
            mParaForm(20) = "SODEXO-TIPO-PEDIDO"
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "100"
            mParaForm(4) = "300"
            mParaForm(11) = "SODEXO - Tipo do Pedido"
            mParaForm(12) = mParaForm(11)
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "*"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
        End If

        If (Opcao = "ROTINA_ANUAL_RAIS") Then
            If chk409.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "250"
                mParaForm(101) = "Valor Contribuição Associativa Patronal"
                mParaForm(103) = 14
                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "CAMPO1"
                ELop = ELop + 1
                Opcao1(ELop) = "FRM400_RAIS_CONT_PATRONAL_ASSOCIATIVA"

                ' Unchecking does nothing here, so a contribution value entered earlier is left as
                ' it was.
                Configura_FrmTexto(0)
            Else
            End If
        End If

        If (Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO") Then
            '' FAZER ESCOLHA TEXTO
            If chk409.CheckState = CheckState.Checked Then
                mParaForm(20) = "SALARIOS_GRUPO_ADMISSAO_ANO"
                mParaForm(1) = "160"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Lannelor - Aumento de Salário - Admitido no Período"
                mParaForm(12) = "Escolha qual o procedimento para Admitidos noo Período"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                ELop = ELop + 1
                Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_ADMITIDOS_ANO"
                LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            End If
        End If

        If eSocial_Layout1 = 2230 Then
            '' 2230
            If Opcao = "ESOCIAL_REMESSA_S3000_EXCLUSAO" Or Opcao = "ESOCIAL_INCLUSAO_MANUAL_REMESSA" Or Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS" Then
                ' For layout 2230 these three eSocial options only switch the caption between
                ' leaving on and returning from leave. No dialog is opened.
                If chk409.Checked = True Then
                    Frm400x.lbl409b.Text = "Afastamento - SAIDA"
                Else
                    Frm400x.lbl409b.Text = "Afastamento - RETORNO"
                End If
            End If
        End If

        ' The list opens on every click without looking at chk409. The form is shown before its
        ' slots are filled and LOAD_FrmLIST runs.
        If Opcao = "FGTS_SEFIP" Then
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Show()
            FrmListx.Focus()
            mParaForm(20) = "FGTS_INDICADOR_RECOLHIMENTO_INSS"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            ELop = ELop + 1
            Opcao1(ELop) = "FGTS_SEFIP_INDICADOR_RECOLHIMENTO_INSS"
            LOAD_FrmLIST()
        End If

        If Opcao = "RELATO_FICHAREGISTRO" Or Opcao = "RESCISAO_GRRF" Or Opcao = "RESCISAO_AVISOPREVIO_EMISSAO" Or Opcao = "RELATO_FOLHA" Or
                Opcao = "RELATO_FORMULARIO_FICHAAPONTAMENTO" Or Opcao = "RELATO_RESUMO" Then
            If chk409.Checked = True Then
                ' Checking 409 unchecks and disables chkTodasEmpresas. Unchecking re-enables it
                ' but does not re-check it, so the user must reselect it.
                Me.chkTodasEmpresas.Checked = 0
                Me.chkTodasEmpresas.Enabled = 0
                Me.lbl409b.Text = "SIM"
                ' For RELATO_RESUMO, 409 also turns off 408, so the two cannot stay checked
                ' together.
                If Opcao = "RELATO_RESUMO" Then
                    Me.chk408.Checked = 0
                    Me.lbl408b.Text = "NÃO"
                End If
            ElseIf chk409.Checked = False Then
                Me.chkTodasEmpresas.Enabled = 1
                Me.lbl409b.Text = "NÃO"
            End If
        End If

        If Opcao = "RELATO_nVERBAS" Or Opcao = "RELATO_LIQUIDOS" Or Opcao = "RELATO_CONTRACHEQUE" Or Opcao = "CAGED" Or Opcao = "GRAVACAO_SAGRES" _
           Or Opcao = "EVENTOS_AFASTA_LISTAGEM" Then
            ' These options only show the box state as SIM or NÃO. Whatever reads the option later
            ' must look at chk409 or this caption itself.
            If chk409.Checked = True Then
                Me.lbl409b.Text = "SIM"
            Else
                Me.lbl409b.Text = "NÃO"
            End If
        End If

        If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then
            '' ESCOLHA DO AVISO PRÉVIO - QUEM SOLICITOU
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Show()
            FrmListx.Focus()
            mParaForm(1) = "160"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"
            mParaForm(11) = "Lannelor - Aviso Prévio:  Quem Solicitou?"
            mParaForm(12) = "Aviso Prévio:  Empresa, Funcionário ou Acordo?"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            mParaForm(20) = "AVISO_PREVIO=QUEM"
            ELop = ELop + 1
            Opcao1(ELop) = "AVISO_PREVIO=QUEM"
            LOAD_FrmLIST()
        End If


        ' The 26-character prefix equals the length of "RESCISAO_SEGURO_DESEMPREGO", so all of its
        ' variants share this prompt.
        If Mid(Opcao, 1, 26) = "RESCISAO_SEGURO_DESEMPREGO" Then

            If chk409.Checked = True Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(101) = "Salário 2 meses Antes"
                ' A limit of 10 characters is allowed for the salary value. Unchecking shows
                ' "Deixar Calcular" and opens no prompt.
                mParaForm(103) = 10
                mParaForm(11) = "Valor do Salário 2 Meses Antes"
                mParaForm(20) = "CAMPO1"
                ELop = ELop + 1
                Opcao1(ELop) = "SEGURO_DESEMPREGO_SALARIO2"
                Configura_FrmTexto(0)
            Else
                lbl409b.Text = "Deixar Calcular"
            End If
        End If

        If Opcao = "VR" Then
            ' Only the caption changes here. It reads "NAO", without the accent used by the other
            ' SIM/NÃO branches.
            If chk409.Checked = True Then
                Me.lbl409b.Text = "SIM"
            Else
                Me.lbl409b.Text = "NAO"
            End If
        End If

    End Sub

End Class
