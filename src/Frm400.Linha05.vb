Partial Public Class Frm400
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every click of chk405 and tests the current Opcao against a long run of separate If
    ''' blocks rather than an If/ElseIf chain, so one click can run more than one block. For
    ''' example, ESOCIAL_REGISTROS_SEM_RECIBOS matches its own caption block and again the eSocial
    ''' remittance-layout group further down. Most blocks either write a caption into lbl405b, or
    ''' fill mParaForm slots, push an Opcao1 entry and open a list, text, file, date or verba form.
    ''' </summary>
    Private Sub chk405_Click(sender As Object, e As EventArgs) Handles chk405.Click

        ' RESCISAO_INFO never tests chk405.Checked, so every click opens the text prompt again,
        ' whether it checks or unchecks the box.
        If Opcao = "RESCISAO_INFO" Then
            mParaForm(1) = "300"
            mParaForm(2) = "800"
            mParaForm(3) = "*"
            mParaForm(4) = "200"
            mParaForm(11) = "Informação Especial sobre o Funcionário"
            ' Slot 101 copies the caption from slot 11, so both slots carry the same text.
            mParaForm(101) = mParaForm(11)
            mParaForm(103) = 200
            mParaForm(20) = "CAMPO1"
            ' This is the push idiom used throughout: ELop is raised first and the new entry is
            ' written at that index, so the previous top entry stays one below. Nothing in this
            ' handler lowers ELop, so each click that reaches a push adds one entry; two clicks
            ' here leave two "LINHA=05" entries stacked.
            ELop = ELop + 1 : Opcao1(ELop) = "LINHA=05"
            ' Every slot for this prompt, and the pushed Opcao1 entry, is already in place when
            ' Configura_FrmTexto is called.
            Configura_FrmTexto(0)
        End If

        If Opcao = "CAD_FUN_ALT_APOSENTADORIA" Then
            ' Only a check opens the date prompt. Unchecking leaves it closed and shows the
            ' waiting-for-homologation message, the same text the RESCISAO_AVISOPREVIO_EMISSAO
            ' block uses.
            If chk405.Checked = True Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "Data da Aposentadoria"
                mParaForm(101) = "Data da Aposentadoria"
                mParaForm(103) = 30
                mParaForm(20) = "CAMPO1"
                ' Pushes the same Opcao1 entry as the RESCISAO_AVISOPREVIO_EMISSAO block, while
                ' the caption in slots 11 and 101 differs.
                ELop = ELop + 1 : Opcao1(ELop) = "RESCISAO_AVISOPREVIO_DATAHORA"
                Configura_FrmTexto(0)
            Else
                Frm400x.lbl405b.Text = "Aguarde comunicacao com data e hora da homologação."
            End If
        End If

        If Opcao = "EPI_RELATORIO_FUNCIONARIO" Then
            If chk405.Checked = True Then
                ' A check lists everything, including items already returned; unchecking sets a
                ' plain "SIM".
                Frm400x.lbl405b.Text = "Todos - Mesmo que já Devolvidos"
            Else
                Frm400x.lbl405b.Text = "SIM"
            End If
        End If

        If Opcao = "COVID_PERDA_FERIAS" Then
            If chk405.Checked = True Then
                ' The caption spells out the effect of each state: a check records the lost
                ' vacation, while unchecking only shows the report.
                Frm400x.lbl405b.Text = "SIM - Gravar as Perdas de Férias"
            Else
                Frm400x.lbl405b.Text = "NAO - Apenas Mostrar o Relatório"
            End If
        End If

        ' The middle test reads the top Opcao1 entry instead of Opcao, so EPI_LISTAGEM matches
        ' whatever was pushed last, not the menu option.
        If Opcao = "EVENTUAIS_LT_AG_NOC_LISTAGEM" Or Opcao1(ELop) = "EPI_LISTAGEM" Or Opcao = "RESCISAO_IMPRIMIR" Then
            If chk405.Checked = True Then
                lbl405b.Text = "SIM"
            ElseIf chk405.Checked = False Then
                lbl405b.Text = "NÃO"
            End If
        End If

        If Opcao = "ESOCIAL_REGISTROS_SEM_RECIBOS" Then
            If chk405.Checked = True Then
                Frm400x.lbl405b.Text = "Apenas Registros com Diferenças"
            Else
                Frm400x.lbl405b.Text = "TODOS"
            End If
        End If

        If Opcao = "BEM_LISTAGEM" Then
            ' Rotates the caption by its first character, upper-cased so lower-case text also
            ' matches. "TUDO" starts with T and becomes "Suspenção", which starts with S and
            ' becomes "Redução", which starts with R and goes back to "TUDO". Any other first
            ' character, including an empty label, leaves the text unchanged. Checked plays no
            ' part, so every click advances one step.
            w1s = UCase(Mid(Frm400x.lbl405b.Text, 1, 1))
            If w1s = "T" Then
                Frm400x.lbl405b.Text = "Suspenção"
            ElseIf w1s = "S" Then
                Frm400x.lbl405b.Text = "Redução"
            ElseIf w1s = "R" Then
                Frm400x.lbl405b.Text = "TUDO"
            End If
        End If

        If Opcao = "LISTAGEM_EVENTUAIS_MOVIMENTACAO" Then
            ' The same first-character rotation with digits: an empty label starts at "1 -
            ' Funções", then 1 goes to 2, 2 to 3 and 3 back to 1. A label starting with anything
            ' else is left as it is, and Checked is ignored.
            w1s = UCase(Mid(Frm400x.lbl405b.Text, 1, 1))
            If w1s = "" Then
                Frm400x.lbl405b.Text = "1 - Funções"
            ElseIf w1s = "1" Then
                Frm400x.lbl405b.Text = "2 - Centros de Custo"
            ElseIf w1s = "2" Then
                Frm400x.lbl405b.Text = "3 - Filiais"
            ElseIf w1s = "3" Then
                Frm400x.lbl405b.Text = "1 - Funções"
            End If
        End If

        If Opcao = "BANCO_CREDITO" Or Opcao = "RELATO_CONTRACHEQUE_TERMINAL" Then
            ' Unchecking does nothing for these two options, so lbl405b keeps whatever caption it
            ' already had.
            If chk405.Checked = True Then
                ' RELATO_CONTRACHEQUE_TERMINAL also pushes BANCO_CREDITO, so both options reach
                ' the bank list with the same top entry on Opcao1.
                ELop = ELop + 1 : Opcao1(ELop) = "BANCO_CREDITO"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                mParaForm(20) = "BANCO_PAGADOR"
                ' Slots 1 to 4, 20, 41, 80, 82 and 83 are all written before LOAD_FrmLIST, and the
                ' list is shown and focused only after loading.
                LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            End If
        End If

        If Opcao = "EVENTOS_FERIAS_ADIANTA_LISTAGEM" Or Opcao = "EVENTOS_13S_ADIANTA_LISTAGEM" Then
            If chk405.Checked = True Then
                ' The leading letter, A or T, is part of the caption, with A for open items only
                ' and T for all.
                Frm400x.lbl405b.Text = "A-Apenas Abertos"
            Else
                Frm400x.lbl405b.Text = "T-Todos"
            End If
        End If

        If Opcao = "PLANOSAUDE_LISTA_DESCONTOS" Then
            If chk405.Checked = True Then
                ' Appends the first four characters of FolhaUSU_DataI. Mid returns fewer
                ' characters, or an empty string, when the value is shorter, so the caption can
                ' end right after "ANUAL = ".
                Frm400x.lbl405b.Text = "ANUAL = " & Mid(FolhaUSU_DataI, 1, 4)
            Else
                Frm400x.lbl405b.Text = "MENSAL"
            End If
        End If

        If Opcao = "GRAVA_BEM" Then
            ' lbl407b is cleared on every click before either branch runs, so a change of chk405
            ' always blanks the row-407 caption.
            Frm400x.lbl407b.Text = ""
            If chk405.Checked = True Then
                Frm400x.lbl405b.Text = "0 = Suspensão do Contrato"
                ' Checked forces chk407 off and locks it. Unchecked also forces it off but unlocks
                ' it, so the user must tick it again. Neither branch restores an earlier chk407
                ' state.
                Frm400x.chk407.Checked = False
                Frm400x.chk407.Enabled = False
                Frm400x.lbl407b.Text = ""
            Else
                Frm400x.lbl405b.Text = "1 = Redução da Carga Horária"
                Frm400x.chk407.Checked = False
                Frm400x.chk407.Enabled = True
            End If
        End If

        If Opcao = "EVENTOS_ESOCIAL_EMPRESA" Or Opcao = "EVENTOS_ESOCIAL_EMPRESA_ALTERAR" Or Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS_1005" Then
            ' A check opens a month/year prompt prefilled through slot 102 with the current
            ' lbl405b text, with 7 in slot 103. Unchecking blanks the label.
            If chk405.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Mes/Ano da ALTERAÇÃO no eSocial"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl405b.Text
                mParaForm(103) = 7
                ELop = ELop + 1 : Opcao1(ELop) = "LINHA=05"
                Configura_FrmTexto(0)
            Else
                lbl405b.Text = ""
            End If
        End If

        If Opcao = "CAD_DEP_PLANOSAUDE_REGISTRO" Then
            If chk405.Checked = True Then
                ' ELselREG is tested before mselREG(1) is read. Zero shows message 2000 asking for
                ' a selection, and above one shows message 2002 asking for a single employee. Only
                ' a count that is neither zero nor above one reaches the dependant list; with one
                ' employee selected, Acesso_TabCAD takes mselREG(1).
                If ELselREG = 0 Then
                    Call MSGBOX_ROTINA("2000", "Selecione o(s) Funcionário(s)")
                Else
                    If ELselREG > 1 Then
                        Call MSGBOX_ROTINA("2002", "Selecione 1 Funcionário")
                    Else
                        Acesso_TabCAD = mselREG(1)
                        mParaForm(1) = "CENTRO"
                        mParaForm(2) = "600"
                        mParaForm(3) = "100"
                        mParaForm(4) = "340"
                        mParaForm(20) = "DEPENDENTES"
                        mParaForm(11) = "Lannelor - Escolher Dependente para VINCULAR a Plano de Saúde"
                        ' The subtitle borrows lblREG2 from FrmPensaoDEPx, so it shows whatever
                        ' that form's label holds at the moment of the click.
                        mParaForm(12) = "Dependentes de " & FrmPensaoDEPx.lblREG2.Text
                        mParaForm(41) = "LISTSELE"
                        mParaForm(80) = ""
                        mParaForm(82) = "2"
                        mParaForm(83) = "2"
                        mParaForm(90) = "6"
                        ELop = ELop + 1 : Opcao1(ELop) = "FRM400=LINHA05"
                        ' w1s is set to "999999" just before LOAD_FrmLIST, as in several other
                        ' list blocks. This overwrites anything left in w1s by the
                        ' caption-rotation blocks.
                        w1s = "999999"
                        LOAD_FrmLIST()
                        FrmListx.Show()
                        FrmListx.Focus()
                    End If
                End If
            Else
                ' This option also starts with CAD_DEP, so it enters the prefix block further
                ' down; that block's inner test skips it, so this caption is not replaced by SIM
                ' or NÃO.
                Frm400x.lbl405b.Text = "** Todos os Dependentes do(s) Funcionário(s) Escolhido(s)"
            End If
        End If

        If Opcao = "CAD_OUTRASFONTES_LISTAGEM" Then
            ' Two single-line Ifs on the two Boolean values; together they always set exactly one
            ' of the captions.
            If chk405.Checked = True Then lbl405b.Text = "SIM - Apenas os ATIVOS"
            If chk405.Checked = False Then lbl405b.Text = "INCLUIR TODOS - Mesmo os já desativados"
        End If

        If Opcao = "CALC_ADIANTA_LISTA" Or Opcao = "CALC_ADIANTA_RECIBO" Then
            If chk405.Checked = True Then
                ' RTrim drops trailing spaces from parameter 41, so "1 " also counts as the
                ' one-advance setting. In that case a message box explains it and lbl405b gets
                ' "161", the caption the unchecked CALC_ADIANTA_RECIBO branch also sets. chk405
                ' itself is left checked.
                If RTrim(mPara1(41)) = "1" Then
                    MsgBox("Esta empresa trabalha com 1 Adiantamento Mensal", MsgBoxStyle.Information, "Mensagem 10327:  Parâmetro 041 indica 1 adiantamento apenas")
                    Frm400x.lbl405b.Text = "161"
                Else
                    mParaForm(1) = "*"
                    mParaForm(2) = "*"
                    mParaForm(3) = "*"
                    mParaForm(4) = "*"
                    mParaForm(41) = "LISTSELE"
                    mParaForm(82) = "2"
                    mParaForm(83) = "2"
                    mParaForm(20) = "ADIANTA"
                    LOAD_FrmLIST()
                    FrmListx.Show()
                    FrmListx.Focus()
                End If
            Else
                If Opcao = "CALC_ADIANTA_LISTA" Then lbl405b.Text = "000 - Todos"
                If Opcao = "CALC_ADIANTA_RECIBO" Then lbl405b.Text = "161"
            End If
        End If

        If Opcao = "CAD_MENSAGENS_INCLUIR" Or Opcao = "VT_PEDIDO_RECIFE" Then
            If chk405.Checked = True Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "CC"
                mParaForm(80) = "*"
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                ' Configura_FrmList runs after slots 1 to 4, 20, 80, 82 and 83 are filled. Slot
                ' 12, the push and slot 41 are written after it returns and still before
                ' LOAD_FrmLIST.
                Configura_FrmList()
                ' The two options share everything except the subtitle in slot 12 and the pushed
                ' entry, which is CC_MENSAGENS for one and CC_VEM for the other.
                If Opcao = "CAD_MENSAGENS_INCLUIR" Then
                    mParaForm(12) = "CENTRO DE CUSTO para MENSAGENS"
                    ELop = ELop + 1 : Opcao1(ELop) = "CC_MENSAGENS"
                End If
                If Opcao = "VT_PEDIDO_RECIFE" Then
                    mParaForm(12) = "CENTRO DE CUSTO para VEM"
                    ELop = ELop + 1 : Opcao1(ELop) = "CC_VEM"
                End If
                mParaForm(41) = "LISTSELE"
                w1s = "999999"
                LOAD_FrmLIST()
                FrmListx.Show()
            Else
                ' ELcc is zeroed only in this unchecked branch; the checked branch leaves it as it
                ' was.
                ELcc = 0
                Frm400x.lbl405b.Text = "TODOS"
            End If
        End If

        ' Two of the tests are prefix matches through Mid. Any Opcao whose first seven characters
        ' are CAD_DEP, or whose first nine are CAD_VERBA, enters this block.
        ' CAD_DEP_PLANOSAUDE_REGISTRO is one such match, and the inner test then excludes it
        ' because its own block has already set the caption.
        If Opcao = "CAD_CI_LISTA" Or Mid(Opcao, 1, 7) = "CAD_DEP" Or Mid(Opcao, 1, 9) = "CAD_VERBA" Or Opcao = "EVENTOS_CIPA_LISTAGEM" Or Opcao = "CAD_MENSAGENS_LISTAGEM" Or Opcao = "EVENTOS_FALTAS_LISTAGEM" Or Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS" Or Opcao = "FUNCIONARIOS_PLANOSAUDE_LISTAGEM" _
            Or Opcao = "GRAVACAO_SAGRES" Or Opcao = "RELATO_CONTRATO_EXPERIENCIA" Or Opcao = "FERIAS_AVISO" Then
            If Opcao <> "CAD_DEP_PLANOSAUDE_REGISTRO" Then
                If chk405.Checked = True Then lbl405b.Text = "SIM"
                If chk405.Checked = False Then lbl405b.Text = "NÃO"
            End If
        End If

        If Opcao = "EVENTUAIS_ESOCIAL_GRAVACAO" Then
            ' A check opens a folder prompt prefilled through slot 102 with the current caption,
            ' with 80 in slot 103. Unchecking restores the default folder text.
            If chk405.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Local onde será Gravado o arquivo para o eSocial"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl405b.Text
                mParaForm(103) = 80
                ELop = ELop + 1 : Opcao1(ELop) = "LINHA=05"
                Configura_FrmTexto(0)
            Else
                lbl405b.Text = "C:\eSocial\Arquivos\"
            End If
        End If

        If Opcao = "VR" Then
            ' This uses the same prompt layout as the eSocial month block but asks for working
            ' days, with 2 in slot 103. Unchecking blanks the label.
            If chk405.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Dias Úteis no Mês da Compra"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl405b.Text
                mParaForm(103) = 2
                ELop = ELop + 1 : Opcao1(ELop) = "LINHA=05"
                Configura_FrmTexto(0)
            Else
                lbl405b.Text = ""
            End If
        End If

        If Opcao = "ESOCIAL_CONFERENCIA" Then
            If chk405.Checked = False Then
                Frm400x.lbl405b.Text = "TODOS"
            Else
                Frm400x.lbl405b.Text = "Apenas os com Diferença"
            End If
        End If

        If Opcao = "ESOCIAL_LOCALIZAR_XML" Then
            If chk405.Checked = True Then
                ' The two branches only swap lbl405b between the codes "1200" and "1210".
                Frm400x.lbl405b.Text = "1200"
            Else
                Frm400x.lbl405b.Text = "1210"
            End If
        End If

        If Opcao = "ESOCIAL_REGISTROS_REMESSAS_1LAYOUT" Then
            If chk405.Checked = True Then
                Frm400x.lbl405b.Text = "2240 - Agente Nocivo"
            Else
                Frm400x.lbl405b.Text = "2220 - Monitoramento da Saude do Trabalhador"
            End If
        End If

        If Opcao = "ESOCIAL_LISTAGEM_REMESSAS" Or Opcao = "ESOCIAL_INCLUSAO_MANUAL_REMESSA" Or Opcao = "ESOCIAL_EXCLUSAO_MANUAL_REMESSA" Or Opcao = "ESOCIAL_RECIBO_MANUAL" Or Opcao = "ESOCIAL_REGISTROS_SEM_RECIBOS" Or Opcao = "ESOCIAL_RECUPERAR_RECIBO" Then
            If chk405.Checked = True Then
                mParaForm(20) = "ESOCIAL_100_LAYOUT"
                ELop = ELop + 1 : Opcao1(ELop) = "LINHA=05"
                Configura_FrmList()
                mParaForm(41) = "LISTSELE"
                w1s = "999999"
                LOAD_FrmLIST()
                FrmListx.Show()
            Else
                Frm400x.lbl405b.Text = "0000 = TODOS"
                Frm400x.chk402.Enabled = False
                Frm400x.lbl402b.Text = ""
                Frm400x.chk403.Enabled = False
                Frm400x.lbl403b.Text = ""
            End If
            If Opcao = "ESOCIAL_LISTAGEM_REMESSAS" Then
            End If
        End If

        If Opcao = "EVENTOS_TRANSFERENCIA" Then
            If chk405.Checked = True Then
                ' Here the list form is made visible, activated, shown and focused first. The
                ' slots and the FRM400=LINHA05 push come after that, and LOAD_FrmLIST runs last.
                FrmListx.Visible = True
                FrmListx.Activate()
                FrmListx.Show()
                FrmListx.Focus()
                mParaForm(20) = "EMPRESAS"
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(80) = "*"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                mParaForm(90) = "0"
                ' One company, chosen in the simple list.
                mParaForm(41) = ""
                ELop = ELop + 1 : Opcao1(ELop) = "FRM400=LINHA05"
                LOAD_FrmLIST()
            Else
                lbl405b.Text = ""
            End If
        End If

        ' A prefix test on the first five characters, so every Opcao beginning with CAGED takes
        ' this block.
        If Mid(Opcao, 1, 5) = "CAGED" Then
            If chk405.Checked = True Then
                FrmListx.Visible = True
                FrmListx.Activate()
                FrmListx.Show()
                FrmListx.Focus()
                mParaForm(20) = "EMPRESAS"
                mParaForm(80) = "*"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                ' Pushes CAGED_EMPRESAS. This block writes none of slots 1 to 4.
                ELop = ELop + 1 : Opcao1(ELop) = "CAGED_EMPRESAS"
                LOAD_FrmLIST()
            Else
                lbl405b.Text = "NÃO - Apenas está Empresa"
                ' Unchecking re-enables chk406; checking leaves its Enabled state as it was.
                Frm400x.chk406.Enabled = True
            End If
        End If

        If Opcao = "CALCULO_VISUALIZA" Or Opcao = "RELATO_CONTRACHEQUE" Then
            If chk405.Checked = True Then
                FrmListx.Visible = True
                FrmListx.Activate()
                FrmListx.Show()
                FrmListx.Focus()
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                ' Both options push CALCULO_VISUALIZA, so only the slot-12 title tells them apart.
                If Opcao = "CALCULO_VISUALIZA" Then mParaForm(12) = "Escolher a FOLHA para VISUALIZAR"
                If Opcao = "RELATO_CONTRACHEQUE" Then mParaForm(12) = "Escolher a FOLHA para CONTRACHEQUE"
                mParaForm(20) = "FOLHAS"
                mParaForm(80) = "*"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                ELop = ELop + 1 : Opcao1(ELop) = "CALCULO_VISUALIZA"
                LOAD_FrmLIST()
            Else
                ' The caption takes up to 50 characters of Frm200x's current-payroll label,
                ' starting at character 15. If that text has 14 characters or fewer, the caption
                ' is empty.
                Frm400x.lbl405b.Text = Mid(Frm200x.LBLFolhaAtual.Text, 15, 50)
            End If
        End If

        If Opcao = "CI_RPA" Then
            If chk405.Checked = True Then
                mParaForm(20) = "CIM"
                ' Preenche_Matriz_CI("ATIVO") runs only while ELCI is zero, so a non-zero count
                ' skips the refill before the list loads. CI_MOV_LISTA below uses the same guard.
                If ELCI = 0 Then Call Preenche_Matriz_CI("ATIVO")
                mParaForm(80) = 0
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                ' CI_RPA pushes CI_RPA_CIM and sets slots 82 and 83. CI_MOV_LISTA pushes nothing
                ' and writes neither slot.
                ELop = ELop + 1 : Opcao1(ELop) = "CI_RPA_CIM"
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                If chk405.Checked = False Then
                    lbl405b.Text = "000000 - TODOS"
                End If
            End If
        End If

        If Opcao = "CI_MOV_LISTA" Then
            If chk405.Checked = True Then
                mParaForm(20) = "CI"
                mParaForm(80) = 0
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                If ELCI = 0 Then Preenche_Matriz_CI("ATIVO")
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                If chk405.Checked = False Then lbl405b.Text = "TODOS"
            End If
        End If

        If Opcao = "DESFAZER" Then
            If chk405.Checked = True Then
                mParaForm(20) = "DESFAZER"
                mParaForm(80) = 0
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                ELop = ELop + 1 : Opcao1(ELop) = "DESFAZER_TIPO"
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                If chk405.Checked = False Then
                    lbl405b.Text = "000000 - TODOS"
                End If
            End If
        End If

        If Opcao = "QUALITY" Then
            ' A check opens the type list with slot 41 set to "LISTSELE" and pushes LINHA=05.
            ' Unchecking blanks the label.
            If chk405.Checked = True Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "Integração com a QUALITY - Defina Tipo"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                mParaForm(20) = "QUALITY-TIPO"
                ELop = ELop + 1 : Opcao1(ELop) = "LINHA=05"
                LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                Frm400x.lbl405b.Text = ""
            End If
        End If

        If Opcao = "RELATO_DARF_PIS" Or Opcao = "RELATO_DARF_SALARIO" Then
            ' Both DARF reports open the company list without pushing onto Opcao1. Unchecked, the
            ' limit to this company is shown by the caption only.
            If chk405.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(80) = 0
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                mParaForm(20) = "EMPRESAS"
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                If chk405.Checked = False Then lbl405b.Text = "Apenas esta Empresa"
            End If
        End If

        If Opcao = "EVENTOS_ESOCIAL_ASO_LISTAGEM_VENCIMENTO" Or Opcao = "RELATO_GERENCIAL_MOV_INTERNA" Then
            If chk405.Checked = True Then
                lbl405b.Text = "SIM"
            ElseIf chk405.Checked = False Then
                lbl405b.Text = "NÃO"
            End If
        End If

        If Opcao = "RESCISAO_TQ_TH" Then
            If chk405.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Campo 156 - Termo Homologação"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                ' Slot 102 is an empty string, so unlike the month and folder prompts this one
                ' does not start with the lbl405b text.
                mParaForm(102) = ""
                mParaForm(103) = 30
                ELop = ELop + 1 : Opcao1(ELop) = "LINHA=05"
                Configura_FrmTexto(0)
            Else
                lbl405b.Text = "*** Protocolo gerado na GRRF - exigido em algumas agencias da Caixa"
            End If
        End If

        If Opcao = "RELATO_RECIBO_PENSAO" Then
            If chk405.Checked = True Then
                mParaForm(20) = "PENSIONISTA"
                ' Slot 1 gets "160" here, where most blocks use "CENTRO" or "*".
                mParaForm(1) = "160"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(12) = "Recibo da Pensionista"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                ' Acesso_TabCAD is zeroed before the pensioner list loads, whereas the dependant
                ' block sets it to the selected employee's entry.
                Acesso_TabCAD = 0
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                If chk405.Checked = False Then lbl405b.Text = "TODOS"
            End If
        End If

        If Opcao = "ROTINA_ANUAL_DIRF" Or Opcao = "ROTINA_ANUAL_RAIS" Then
            If chk405.Checked = True Then
                ' Both annual returns use the same pair of captions: RETIFICAÇÃO when checked and
                ' ORIGINAL when unchecked.
                lbl405b.Text = "RETIFICAÇÃO"
            Else
                If chk405.Checked = False Then lbl405b.Text = "ORIGINAL"
            End If
        End If

        If Opcao = "EVENTOS_AFASTA_LISTAGEM" Then
            If chk405.Checked = True Then
                lbl405b.Text = "SIM  (Apenas quem CONTINUA AFASTADO vai ser Listado)"
            Else
                If chk405.Checked = False Then lbl405b.Text = "NÃO  (Mesmo os que JÁ RETORNARAM serão Listados)"
            End If
        End If

        ' There is no Checked test, so every click, including one that unchecks, opens the
        ' lower-limit value prompt and pushes FRM400_SALARIOS_GRUPO_LIMITE_INFERIOR.
        If Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO" Then
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "300"
            mParaForm(3) = "80"
            mParaForm(4) = "240"
            mParaForm(11) = "Valor Limite Inferior do Salário Atual"
            mParaForm(101) = "Valor Limite Inferior"
            mParaForm(103) = 15
            mParaForm(20) = "VALOR"
            ELop = ELop + 1 : Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_LIMITE_INFERIOR"
            Configura_FrmTexto(0)
        End If

        If Opcao = "EVENTOS_SALARIOS_LISTAGEM" Then
            If chk405.Checked = True Then
                lbl405b.Text = "SIM  (Apenas o salário atual será listado)"
            Else
                If chk405.Checked = False Then lbl405b.Text = "NÃO  (Serão listados todos os salários dos funcionários)"
            End If
        End If

        ' One prefix test (the first 13 characters equal FERIAS_RELATO) plus five exact names. A
        ' check pushes LINHA_ENTRE_REGISTROS before the slots are filled and opens the spacing
        ' list; unchecking selects zero spacing.
        If Mid(Opcao, 1, 13) = "FERIAS_RELATO" Or Opcao = "RELATO_LOG" Or Opcao = "EVENTOS_SUSPENSOES_LISTAGEM" Or Opcao = "LISTAGEM_FUNCIONARIOS" Or Opcao = "LISTAGEM_FUNCIONARIOS_ENDERECOS" Or Opcao = "LISTAGEM_FUNCIONARIOS_VT" Then
            If chk405.Checked = True Then
                ELop = ELop + 1 : Opcao1(ELop) = "LINHA_ENTRE_REGISTROS"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "ESPACO_ENTRE_LINHAS"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                lbl405b.Text = "0 - SEM ESPAÇO entre as Linhas"
            End If
        End If

        ' FGTS_SEFIP also ignores Checked. As in the transfer block, the list form is shown before
        ' its slots are written and LOAD_FrmLIST runs last.
        If Opcao = "FGTS_SEFIP" Then
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Show()
            FrmListx.Focus()
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(11) = "Lannelor - Escolha MES/ANO para SEFIP"
            mParaForm(20) = "MESES"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            ELop = ELop + 1 : Opcao1(ELop) = "FGTS_SEFIP_MESANO"
            LOAD_FrmLIST()
        End If

        If Opcao = "LISTAGEM_PENSIONISTAS" Then
            ' A single-line If with Else If: the Else part holds a nested single-line If, and
            ' together they give SIM on a check and NÃO on an uncheck.
            If chk405.Checked = True Then lbl405b.Text = "SIM" Else If chk405.Checked = False Then lbl405b.Text = "NÃO"
        End If

        If Opcao = "LISTAGEM_INS_PER_RISCO" Then
            If chk405.Checked = True Then lbl405b.Text = "SIM" Else If chk405.Checked = False Then lbl405b.Text = "NÃO"
        End If

        If Opcao = "MOV_FIXO_LISTAGEM" Or Opcao = "MOV_FIXO_EXCLUSAO" Or Opcao = "MOV_FIXO_INTERROMPER" Or Opcao = "MOV_FIXO_VALOR" Then
            ' A check opens FrmVerba0x with cmdLivre hidden. TxtVerba receives focus both before
            ' and after the button is hidden. None of the four MOV_FIXO options pushes onto
            ' Opcao1.
            If chk405.Checked = True Then
                FrmVerba0x.Show()
                FrmVerba0x.TxtVerba.Focus()
                FrmVerba0x.cmdLivre.Visible = False
                FrmVerba0x.TxtVerba.Focus()
            Else
                lbl405b.Text = "NÃO"
            End If
        End If

        If Opcao = "MOV_DISSIDIO_DIF" Then
            ' MOV_DISSIDIO_DIF opens the same verba form on every click, checked or not, and first
            ' pushes an entry naming the destination verba.
            ELop = ELop + 1 : Opcao1(ELop) = "MOV_DISSIDIO_DIF = VERBA DESTINO"
            FrmVerba0x.Show()
            FrmVerba0x.TxtVerba.Focus()
            FrmVerba0x.cmdLivre.Visible = False
            FrmVerba0x.TxtVerba.Focus()
        End If

        If Opcao = "RELATO_FOLHA" Or Opcao = "RELATO_LIQUIDOS" Or Opcao = "RELATO_RESUMO" Or Opcao = "RELATO_nVERBAS" Then
            If chk405.Checked = True Then
                Me.chkTodasEmpresas.Checked = False
                Me.chkTodasEmpresas.Enabled = False
                mParaForm(80) = "0"
                mParaForm(20) = "VINCULOS"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(41) = "LISTSELE"
                ELop = ELop + 1 : Opcao1(ELop) = "FRM400_VINCULOS"
                LOAD_FrmLIST()
                LOAD_FrmLIST()
                FrmListx.Show()
            Else
                ELselVINC = 0
                Me.chkTodasEmpresas.Enabled = True
                lbl405b.Text = "TODOS"
            End If
        End If

        If Opcao = "RELATO_FICHAREGISTRO" Then
            If chk405.Checked = True Then lbl405b.Text = "SIM" Else If chk405.Checked = False Then lbl405b.Text = "NÃO"
        End If

        If Opcao = "RELATO_FF" Or Opcao = "RELATO_FF_IRRF" Or Opcao = "RAIS_MULTARESCISORIA" Or Opcao = "RELATO_RESUMO_ANUAL" Then
            If chk405.Checked = True Then
                mParaForm(80) = "1"
                ' The year-range string in slot 20 depends on the option. RELATO_RESUMO_ANUAL and
                ' RAIS_MULTARESCISORIA end in 2012, and the two RELATO_FF options end in 1980.
                ' This block pushes nothing and does not call FrmListx.Show.
                If Opcao = "RELATO_RESUMO_ANUAL" Then mParaForm(20) = "ANOS=9999-2012"
                If Opcao = "RELATO_FF" Or Opcao = "RELATO_FF_IRRF" Then mParaForm(20) = "ANOS=9999-1980"
                If Opcao = "RAIS_MULTARESCISORIA" Then mParaForm(20) = "ANOS=9999-2012"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                LOAD_FrmLIST()
                LOAD_FrmLIST()
            Else
                ' The unchecked caption is the first four characters of FolhaUSU_DataF.
                lbl405b.Text = Mid(FolhaUSU_DataF, 1, 4)
            End If
        End If

        If Opcao = "RELATO_MEMO" Then
            ' RELATO_MEMO has no unchecked branch, so unchecking leaves lbl405b as it was.
            If chk405.Checked = True Then
                mParaForm(80) = "1"
                mParaForm(20) = "MEMORIA"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(41) = "LISTSELE"
                ELop = ELop + 1 : Opcao1(ELop) = "LINHA=05"
                LOAD_FrmLIST()
                FrmListx.Show()
            End If
        End If

        If Opcao = "EVENTUAIS_LT_AG_NOC_FECHAR" Then
        End If

        If Opcao = "RESCISAO_AVISOPREVIO_EMISSAO" Then
            If chk405.Checked = True Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "Data e Hora da Homologação"
                mParaForm(101) = "Data e Hora Homologação"
                mParaForm(103) = 30
                mParaForm(20) = "CAMPO1"
                ELop = ELop + 1 : Opcao1(ELop) = "RESCISAO_AVISOPREVIO_DATAHORA"
                Configura_FrmTexto(0)
            Else
                Frm400x.lbl405b.Text = "Aguarde comunicacao com data e hora da homologação."
            End If
        End If

        If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then
            ' Checked means Trabalhado: chk412 is enabled and ticked and gets its rule caption.
            ' Unchecked means Indenizado: chk412 is unticked, its caption becomes the
            ' not-applicable note, and it is locked last.
            If chk405.Checked = True Then
                Frm400x.lbl405b.Text = "Trabalhado"
                Frm400x.chk412.Enabled = True
                Frm400x.chk412.Checked = True
                lbl412b.Text = "1- Aviso Prévio será de 15 ou 30 dias.  O acréscimo será PAGO como INDENIZADO"
            Else
                Frm400x.lbl405b.Text = "Indenizado"
                Frm400x.chk412.Checked = False
                Frm400x.lbl412b.Text = "*** NÃO SE APLICA POIS O AVISO É INDENIZADO"
                Frm400x.chk412.Enabled = False
            End If
        End If

        If Opcao = "RELATO_FORMULARIO_FICHAAPONTAMENTO" Then
            ' A check opens the two-date form. Unchecking builds the caption from
            ' FolhaUSU_DataFalta1 and FolhaUSU_DataFalta2, each passed through BarraData with "I".
            If chk405.Checked = True Then
                FrmData2x.lblData2_Operacao.Text = "Ficha de Apontamento: Data Inicial e Final"
                FrmData2x.Show()
                FrmData2x.Focus()
            Else
                BarraData(FolhaUSU_DataFalta1, "I")
                ' wd is copied into wwsNew(1) right after the first BarraData call and before the
                ' second call runs. The two copies are then joined with "  a  ", which has two
                ' spaces on each side.
                wwsNew(1) = wd
                BarraData(FolhaUSU_DataFalta2, "I")
                wwsNew(2) = wd
                Frm400x.lbl405b.Text = wwsNew(1) & "  a  " & wwsNew(2)
            End If
        End If

        ' RESCISAO_SIMULACAO and RESCISAO_GRRF both ignore Checked, push FRM400_GRRF_DATAPG, use
        ' DATA1 with 10 in slot 103, and differ only in their captions. Slots 2 and 4 are not
        ' written in either block.
        If Opcao = "RESCISAO_SIMULACAO" Then
            mParaForm(1) = "CENTRO"
            mParaForm(3) = 200
            mParaForm(101) = "Data da Rescisão Simulada"
            mParaForm(103) = 10
            mParaForm(11) = "Data da Rescisão Simulada"
            mParaForm(20) = "DATA1"
            ELop = ELop + 1 : Opcao1(ELop) = "FRM400_GRRF_DATAPG"
            Configura_FrmTexto(0)
        End If

        If Opcao = "RESCISAO_GRRF" Then
            mParaForm(1) = "CENTRO"
            mParaForm(3) = 200
            mParaForm(101) = "Data do Pagamento"
            mParaForm(103) = 10
            mParaForm(11) = "Data do Pagamento"
            mParaForm(20) = "DATA1"
            ELop = ELop + 1 : Opcao1(ELop) = "FRM400_GRRF_DATAPG"
            Configura_FrmTexto(0)
        End If

        ' Mid with 26 characters takes exactly the length of RESCISAO_SEGURO_DESEMPREGO, so that
        ' name and any longer name starting with it both match.
        If Mid(Opcao, 1, 26) = "RESCISAO_SEGURO_DESEMPREGO" Then
            If chk405.Checked = True Then
                ' The push comes before the slots here, unlike most text prompts, but it still
                ' precedes Configura_FrmTexto. The unchecked default caption is "10".
                ELop = ELop + 1 : Opcao1(ELop) = "SEGURO_DESEMPREGO_LINHAS_ANTES"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(101) = "Qtd de Linhas em Branco Antes"
                mParaForm(103) = 2
                mParaForm(11) = "Qtd Linhas em Branco Antes"
                mParaForm(20) = "CAMPO1"
                Configura_FrmTexto(0)
            Else
                Frm400x.lbl405b.Text = "10"
            End If
        End If

        If Opcao = "CAD_TEXTOS_IMP" Then
            ' There is no Checked test. Each click resets FrmTexto1x's title, clears its ListTexto
            ' items and blanks lblLinha2 before the text/contract list is loaded and shown.
            FrmTexto1x.Text = "Lannelor:  IMPRESSÃO DE TEXTO ou CONTRATO"
            FrmTexto1x.ListTexto.Items.Clear()
            FrmTexto1x.lblLinha2.Text = ""
            mParaForm(20) = "TEXTOS_CONTRATOS"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "500"
            mParaForm(3) = "100"
            mParaForm(4) = "440"
            mParaForm(11) = "Lannelor - Escolher o TEXTO/CONTRATO para IMPRESSÃO"
            mParaForm(12) = "Textos/Contratos Gravados"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
        End If

        If Opcao = "MOV_IMP_LAYOUT" Then
            ' 3-I-3: the columns of the company field, typed "XX a YY" (FrmTexto puts it in line 5).
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "300"
            mParaForm(3) = "120"
            mParaForm(4) = "250"
            mParaForm(11) = "Posição Inicial/Final do Campo Empresa"
            mParaForm(20) = "CAMPO1"
            mParaForm(101) = "Digite assim: XX a YY"
            mParaForm(102) = ""
            ' Seven is also the number of characters in the "XX a YY" pattern shown in slot 101.
            mParaForm(103) = 7
            ' This is the same push written with +=, so MOV_IMP_LAYOUT_EMPRESA is on Opcao1 before
            ' Configura_FrmTexto runs.
            ELop += 1
            Opcao1(ELop) = "MOV_IMP_LAYOUT_EMPRESA"
            Configura_FrmTexto(0)
        End If

        If Opcao = "MOV_IMP_NF_PREFEITURA" Then
            If chk405.Checked = True Then
                ELop = ELop + 1 : Opcao1(ELop) = "FRM400=LINHA05"
                mParaForm(11) = "Importação NF do site da Prefeitura"
                ' The file picker is loaded with "C:\" as its argument, then shown, made visible
                ' and focused.
                LOAD_FrmFILE("C:\")
                FrmFilex.Show()
                FrmFilex.Visible = True
                FrmFilex.Focus()
            Else
                lbl405b.Text = ""
            End If
        End If

        If Opcao = "MOV_IMP_IMP" Or Opcao = "MOV_IMPESP_MADISREFEITORIO" Or Opcao = "MOV_IMPESP_ESCALA_MP" Or Opcao = "MOV_IMPESP_COMISSAO" Or Opcao = "PONTO_PALAS_2021" Or Opcao = "PONTOMAIS" Or Opcao = "CORAL_CI_IMPORT" Or Opcao = "PONTO_HBR" Then
            If chk405.Checked = True Then
                ' Only five of the eight import options push FRM400=LINHA05 and take the generic
                ' caption; the three MOV_IMPESP options set just their own caption. For the CI
                ' import option the generic caption is written first, and its own test further on
                ' replaces it.
                If Opcao = "MOV_IMP_IMP" Or Opcao = "PONTO_PALAS_2021" Or Opcao = "PONTOMAIS" Or Opcao = "CORAL_CI_IMPORT" Or Opcao = "PONTO_HBR" Then
                    ELop = ELop + 1 : Opcao1(ELop) = "FRM400=LINHA05"
                    mParaForm(11) = "Importação para Mov da Folha"
                End If
                If Opcao = "MOV_IMPESP_MADISREFEITORIO" Then
                    mParaForm(11) = "Importação do Refeitorio Madis"
                End If
                If Opcao = "MOV_IMPESP_ESCALA_MP" Then
                    mParaForm(11) = "Importação do Escala MP"
                End If
                If Opcao = "MOV_IMPESP_COMISSAO" Then
                    mParaForm(11) = "Importação das Comissões"
                End If
                If Opcao = "CORAL_CI_IMPORT" Then
                    mParaForm(11) = "Importação Pagamento Cont Individuais nas Lojas"
                End If
                LOAD_FrmFILE("C:\")
                FrmFilex.Show()
                FrmFilex.Visible = True
                FrmFilex.Focus()
            Else
                ' Unchecking means the file is located by hand, and the caption only records that.
                lbl405b.Text = "** Localizar Manualmente"
            End If
        End If

        If Opcao = "VALET_VALOR_LISTAGEM" Then
            If chk405.Checked = True Then
                Frm400x.lbl405b.Text = "SIM - Incluindo os já fechados"
            Else
                Frm400x.lbl405b.Text = "NÃO - Apenas os Valores Atuais"
            End If
        End If

        If Opcao = "NIS_CAIXA" Then

            If chk405.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "CPF do Responsável pela Informação"
                ' Inside this block the Opcao tests always hold. The " para NIS..." suffix is
                ' appended to the CPF caption, slot 101 copies the result, and slot 103 gets 11,
                ' the digit count of a CPF.
                If Opcao = "NIS_CAIXA" Then mParaForm(11) = mParaForm(11) + " para NIS da CAIXA"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl405b.Text
                mParaForm(103) = 11
                If Opcao = "NIS_CAIXA" Then
                    ' This is the same INTEGRACAO_CONTABIL_LOCAL_GRAVA entry that the
                    ' accounting-integration block pushes.
                    ELop = ELop + 1 : Opcao1(ELop) = "INTEGRACAO_CONTABIL_LOCAL_GRAVA"
                End If
                Configura_FrmTexto(0)
            Else
                lbl405b.Text = "??? NÃO ENCONTRADO - Informe Agora ou pelo MENU - 1-E-1-3 = Responsável pelo RH"
            End If
        End If


        If Opcao = "CONEXAO_INTEGRACAO_CONTABIL" Then
            If chk405.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Local onde será Gravado o arquivo "
                ' The first part ends in a space, so + joins the two strings into "Local onde será
                ' Gravado o arquivo de INTEGRAÇÃO CONTÁBIL"; both operands are strings, so +
                ' concatenates.
                If Opcao = "CONEXAO_INTEGRACAO_CONTABIL" Then mParaForm(11) = mParaForm(11) + "de INTEGRAÇÃO CONTÁBIL"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl405b.Text
                mParaForm(103) = 80
                If Opcao = "CONEXAO_INTEGRACAO_CONTABIL" Then
                    ELop = ELop + 1 : Opcao1(ELop) = "INTEGRACAO_CONTABIL_LOCAL_GRAVA"
                End If
                Configura_FrmTexto(0)
            Else
                ' The unchecked default folder is "C:\001\", and a later check prefills the prompt
                ' with whatever the label then holds.
                lbl405b.Text = "C:\001\"
            End If
        End If

    End Sub

End Class
