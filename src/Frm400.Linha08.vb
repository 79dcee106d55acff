' Reacts to clicks on the chk408 check box, whose meaning depends on the current Opcao string.
' Each block tests Opcao, either by exact match or by prefix through Mid. A matching block then
' does one of three things: it relabels lbl408b, it enables or hides related controls, or it fills
' the shared mParaForm slots and opens a secondary form. That secondary form is either a text
' prompt (Configura_FrmTexto) or a selection list (LOAD_FrmLIST followed by FrmListx.Show). Before
' most of these calls, ELop is advanced and a tag is written to Opcao1(ELop). The blocks are
' separate If statements rather than ElseIf, so a single Opcao can run more than one block.
Partial Public Class Frm400
    Inherits Form

    Private Sub chk408_Click(sender As Object, e As EventArgs) Handles chk408.Click
        ' For S1210, a checked box means the salary deposit falls in the payroll month itself, and
        ' an unchecked box shows the following month instead.
        If Opcao = "EVENTOS_ESOCIAL_PERIODICOS_S1210" Then               'SALARIOS
            If chk408.Checked Then
                ' Mid slices FolhaUSU_DataF with the year in characters 1 to 4 and the month in 5
                ' to 6, so a value starting 202403 is shown as 03/2024.
                Frm400x.lbl408b.Text = "SIM - Deposito do Salário nesse Mês = " + Mid(FolhaUSU_DataF, 5, 2) + "/" + Mid(FolhaUSU_DataF, 1, 4)
            Else
                ' Data_Xmeses_Data runs with 1 and "I" before the label is built. The month and
                ' year are then sliced from wd the same way, characters 5 to 6 and then 1 to 4, so
                ' wd is read only after the call.
                Call Data_Xmeses_Data(FolhaUSU_DataF, 1, "I")
                Frm400x.lbl408b.Text = "NÃO - Deposito do Salário NO MES SEGUINTE = " + Mid(wd, 5, 2) + "/" + Mid(wd, 1, 4)
            End If
        End If
        ' Checking opens a prompt for the dependent's minimum age, and unchecking only shows "Sem
        ' Considerar".
        If Opcao = "CAD_DEP_LISTA" Then               'Idade MINIMA no CADASTRO dos DEPENDENTE
            If chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Idade Minima do Dependente"
                mParaForm(20) = "CAMPO1"
                ' Slots 101 and 102 are blanked here, so this prompt gets neither a caption copy
                ' nor a starting value, unlike the GRAVA_BEM block that follows.
                mParaForm(101) = ""
                mParaForm(102) = ""
                mParaForm(103) = 2
                ' ELop is advanced before Opcao1(ELop) is written, so the tag goes into a new
                ' index rather than over the entry already at the old one.
                ELop += 1
                Opcao1(ELop) = "FRM400=LINHA08"
                Call Configura_FrmTexto(0)
            Else
                Frm400x.lbl408b.Text = "Sem Considerar"
            End If
        End If
        ' This is a prefix match, so GRAVA_BEM followed by any suffix runs this block. There is no
        ' Else branch, so unchecking leaves the label as it is.
        If Mid(Opcao, 1, 9) = "GRAVA_BEM" Then
            If chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "DIAS do ACORDO"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                ' The label's current text is passed in slot 102, and slot 101 repeats the caption
                ' from slot 11.
                mParaForm(102) = Frm400x.lbl408b.Text
                mParaForm(103) = 3
                ELop += 1
                Opcao1(ELop) = "FRM400=LINHA08"

                Call Configura_FrmTexto(0)
            End If
        End If


        ' The label shows SEDE when checked and OBRA when unchecked.
        If Opcao = "CONEXAO_INTEGRACAO_CONTABIL" Then
            If chk408.Checked Then
                Frm400x.lbl408b.Text = "SEDE"
            Else
                Frm400x.lbl408b.Text = "OBRA"
            End If
        End If

        ' Unchecked is the state to choose when the FAP is not found, as the label text itself
        ' explains.
        If Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS_1005" Then
            If chk408.Checked Then
                Frm400x.lbl408b.Text = "SIM - Vamos mandar a informação do FAP"
            Else
                Frm400x.lbl408b.Text = "NÃO - Marque aqui se Retornar ERRO 1801: FAP NÃO LOCALIZADO NA BASE"
            End If
        End If

        ' Checking left-aligns the FrmTextox text box and label and calls Configura_FrmTexto(105),
        ' the only call in this handler with an argument other than 0. This block never restores
        ' the alignment.
        If Mid(Opcao, 1, 5) = "CAGED" Then
            If chk408.Checked Then
                FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Left
                FrmTextox.lblTexto.TextAlign = ContentAlignment.MiddleLeft
                mParaForm(20) = "DATA1"
                ELop += 1
                Opcao1(ELop) = "CAGED-DATA"
                Call Configura_FrmTexto(105)

            Else
                ' Unchecking puts HojeBase_com_Barras in lbl408b, disables chk403 and blanks
                ' lbl403b.
                Frm400x.lbl408b.Text = HojeBase_com_Barras
                Frm400x.chk403.Enabled = False
                Frm400x.lbl403b.Text = ""
            End If
        End If

        If Opcao = "SUPORTE" Then
            If chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Nome e Telefone com DDD para Retorno"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl408b.Text
                mParaForm(103) = 80
                ' Here ELop is set to 1 instead of incremented, so the tag always goes to
                ' Opcao1(1), whatever value ELop had before.
                ELop = 1
                Opcao1(ELop) = "LINHA=08"
                Call Configura_FrmTexto(0)
            Else
                lbl408b.Text = ""
            End If
        End If


        ' Unlike most prompts in this handler, this one writes no Opcao1 tag before
        ' Configura_FrmTexto, so ELop is left unchanged.
        If Opcao = "EVENTOS_ESOCIAL_S1299" Then
            If chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Data que esta Empresa esta SEM MOVIMENTO (MES e ANO mmaaaa)"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl408b.Text
                mParaForm(103) = 6
                Call Configura_FrmTexto(0)
            Else
                lbl408b.Text = ""
            End If
        End If


        ' This block and the next both match ESOCIAL_INCLUSAO_MANUAL_REMESSA and
        ' ESOCIAL_REMESSA_S3000_EXCLUSAO. Each also tests eSocial_Layout1, and the two sets of
        ' layout values don't overlap, so at most one of them acts on a click.
        If Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS" Or Opcao = "ESOCIAL_INCLUSAO_MANUAL_REMESSA" Or Opcao = "ESOCIAL_REMESSA_S3000_EXCLUSAO" Then
            ' For layout 2230 the box chooses between AFASTAMENTOS and FÉRIAS. Only AFASTAMENTOS
            ' enables and shows the chk409 row, relabeled for leaving or returning from leave, and
            ' FÉRIAS hides that row again.
            If eSocial_Layout1 = 2230 Then
                If chk408.Checked Then
                    Frm400x.lbl408b.Text = "AFASTAMENTOS"
                    Frm400x.chk409.Enabled = True
                    Frm400x.chk409.Visible = True
                    Frm400x.lbl409a.Visible = True
                    Frm400x.lbl409b.Visible = True
                    Frm400x.chk409.Text = "&9- Saida ou Retorno"
                    Frm400x.lbl409a.Text = "Saida ou Retorno do Afastamento"
                    Frm400x.lbl409b.Text = "??? = Afastamento: Saida ou Retorno"
                Else
                    Frm400x.lbl408b.Text = "FÉRIAS"
                    Frm400x.chk409.Enabled = False
                    Frm400x.chk409.Visible = False
                    Frm400x.lbl409a.Visible = False
                    Frm400x.lbl409b.Visible = False
                End If
            End If
        End If
        If Opcao = "ESOCIAL_INCLUSAO_MANUAL_REMESSA" Or Opcao = "ESOCIAL_REMESSA_S3000_EXCLUSAO" Or Opcao = "ESOCIAL_RECIBO_MANUAL" Then
            If eSocial_Layout1 = 1200 Or eSocial_Layout1 = 1210 Or eSocial_Layout1 = 2300 Then
                If chk408.Checked Then
                    ' Before the contributor list opens, ELselREG and the lbl402b and lbl403b
                    ' labels are cleared. Preenche_Matriz_CI("ATIVO") runs before LOAD_FrmLIST.
                    ELselREG = 0
                    Frm400x.lbl402b.Text = ""
                    Frm400x.lbl403b.Text = ""
                    Call Preenche_Matriz_CI("ATIVO")
                    mParaForm(1) = "CENTRO"
                    mParaForm(2) = "280"
                    mParaForm(3) = "050"
                    mParaForm(4) = "600"
                    mParaForm(11) = "eSocial - Remessa de Contribuinte Individual"
                    mParaForm(20) = "CI"
                    mParaForm(41) = "LISTSELE"
                    mParaForm(80) = ""
                    mParaForm(82) = "1"
                    mParaForm(83) = "1"
                    ' ListSele is emptied before the load, so items left from an earlier use of
                    ' FrmListx don't precede the new ones.
                    FrmListx.ListSele.Items.Clear()
                    Call LOAD_FrmLIST()
                    FrmListx.Show()
                    FrmListx.Focus()
                Else
                    ' Unchecking resets ELCI to 0 and blanks the label.
                    ELCI = 0
                    Frm400x.lbl408b.Text = ""
                End If
            End If
        End If

        ' The ElseIf is the exact negation of the If, so the label always ends up as SIM or NÃO.
        If Opcao = "CALC_ADIANTA_LISTA" Or Opcao = "RELATO_PROVISAO_13SAL" Or Opcao = "GRAVACAO_SAGRES" Or Opcao = "RELATO_GERENCIAL_MOV_INTERNA" Or Opcao = "EVENTOS_AFASTA_LISTAGEM" Then               'MOVIMENTO ADIANTAMENTO: Lista TODOS os Funcionários ou SELECIONADOS
            If chk408.Checked Then
                lbl408b.Text = "SIM"
            ElseIf Not chk408.Checked Then
                lbl408b.Text = "NÃO"
            End If
        End If

        If Opcao = "CI_MOV_LISTA" Then               'TODOS os Contribuintes Individuais ou todos Funcionários ATIVOS
            If chk408.Checked Then
                lbl408b.Text = "SIM"
            ElseIf Not chk408.Checked Then
                lbl408b.Text = "NÃO"
            End If
        End If

        ' Option 1 limits the dissídio calculation to employees whose later raise is smaller, and
        ' option 2 calculates as usual.
        If Opcao = "MOV_DISSIDIO_DIF" Then               'Parametro do Calculo do Dissidio para quem ganhou REAJUSTE MAIOR no mes seguinte
            If chk408.Checked Then
                Frm400x.lbl408b.Text = "1 - Calcular APENAS se AUMENTO posterior for MENOR que este"
            Else
                Frm400x.lbl408b.Text = "2 - Calcular NORMAL como os outros Funcionários"
            End If
        End If


        ' There is no check-state test, so every click, checking or unchecking, opens the prompt
        ' for the matrícula's start and end positions, entered as "XX a YY".
        If Opcao = "MOV_IMP_LAYOUT" Then               'Importacao do Movimento
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "300"
            mParaForm(3) = "120"
            mParaForm(4) = "250"
            mParaForm(11) = "Posição Inicial/Final do Campo Matrícula"
            mParaForm(20) = "CAMPO1"
            mParaForm(101) = "Digite assim: XX a YY"
            mParaForm(102) = ""
            mParaForm(103) = 7
            ELop = ELop + 1
            Opcao1(ELop) = "MOV_IMP_LAYOUT_REGISTRO"
            Call Configura_FrmTexto(0)
        End If

        If Opcao = "RELATO_PROVISAO_FERIAS" Then              'MOVIMENTO RELatorio Provisao de FERIAS
            If chk408.Checked Then
                Frm400x.lbl408b.Text = "SIM - Afastado com mais de 6 meses SERÁ incluido"
            Else
                Frm400x.lbl408b.Text = "NAO - Afastado com mais de 6 meses NÃO é incluido"
            End If
        End If

        ' Checking asks for the CNPJ or CPF of the person responsible for delivery, with the
        ' caption in both slot 11 and slot 101.
        If Opcao = "ROTINA_ANUAL_DIRF" Then
            If chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "250"
                mParaForm(101) = "CNPJ/CPF Responsável Entrega"
                mParaForm(103) = 14
                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "CAMPO1"
                ELop += 1
                Opcao1(ELop) = "FRM400_DIRF_LINHA8_RESPONSAVEL_ENTREGA"
                Call Configura_FrmTexto(0)
            Else
                ' When unchecked, the responsible person is read with "5" and HojeInvertido.
                ' wwsNew(1), as it stands after that read, is copied to wwsNew(11) first, because
                ' wwsNew(1) is read again after the formatting call below.
                Call Leitura_TabREG_Responsavel("5", HojeInvertido)
                wwsNew(11) = wwsNew(1)
                ' A value starting with ??? is shown as just ???. Otherwise the 11 characters from
                ' position 31 go to Pontua_CNPJ_CEI_CPF_PIS as a CPF. The label then joins
                ' wwsNew(1) with the first 30 characters of the copy, separated by "  -  ".
                If Mid(wwsNew(11), 1, 3) = "???" Then
                    wwsNew(11) = "???"
                Else
                    Call Pontua_CNPJ_CEI_CPF_PIS(Mid(wwsNew(11), 31, 11), "CPF")
                    wwsNew(11) = wwsNew(1) + "  -  " + Mid(wwsNew(11), 1, 30)
                End If
                Frm400x.lbl408b.Text = wwsNew(11)

            End If
        End If

        If Opcao = "GRAVACAO_SODEXO" Then
            ' This compares CheckState with Checked instead of reading the Checked property.
            ' Checked also reports true for an Indeterminate box, which this test would send to
            ' the Else branch.
            If chk408.CheckState = CheckState.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "250"
                mParaForm(11) = "Código Cliente"
                mParaForm(101) = "Informe Código do Crédito na Sodex"
                mParaForm(103) = 7
                mParaForm(20) = "CAMPO"
                ELop += 1
                Opcao1(ELop) = "LINHA=08"
                Call Configura_FrmTexto(0)
            Else
                Frm400x.lbl408b.Text = ""
            End If
        End If
        ' The alignment set on FrmTextox stays until something resets it. The Else branch
        ' therefore puts centered alignment back on both the text box and the label.
        If Opcao = "RELATO_FORMULARIO_NIS" Then
            If chk408.Checked Then
                FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Left
                FrmTextox.lblTexto.TextAlign = ContentAlignment.MiddleLeft
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "250"
                mParaForm(11) = "Linha 2 da Certidão Civil com Tipo e Data"
                mParaForm(103) = 80
                ' Slot 101 carries a spaced column header (Livro, Folha, Cartório, UF, Municipio)
                ' above the 80-length entry.
                mParaForm(101) = "Livro                  Folha           Cartório                UF         Municipio          "
                mParaForm(20) = "CAMPO1"
                ELop = ELop + 1
                Opcao1(ELop) = "FRM400_RELATO_FORMULARIO_NIS - LINHA 2"
                Call Configura_FrmTexto(0)
            Else
                FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Center : FrmTextox.lblTexto.TextAlign = ContentAlignment.MiddleCenter
                Frm400x.lbl408b.Text = ""
            End If
        End If
        ' The first 26 characters are exactly RELATO_FORMULARIO_ETIQUETA, so any Opcao starting
        ' with it matches. Each click opens the horizontal-adjustment prompt whatever the check
        ' state.
        If Mid(Opcao, 1, 26) = "RELATO_FORMULARIO_ETIQUETA" Then
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "320"
            mParaForm(3) = "120"
            mParaForm(4) = "250"
            mParaForm(101) = "Ajuste na Horizontal"
            mParaForm(103) = 3
            mParaForm(11) = mParaForm(101)
            mParaForm(20) = "CAMPO1"
            ELop += 1
            Opcao1(ELop) = "FRM400=LINHA08"
            Call Configura_FrmTexto(0)
        End If
        If Opcao = "RELATO_FF" Then
            If chk408.Checked Then
                ' Slot 80 is first set to "0" and then to "*" before LOAD_FrmLIST, so the list
                ' call sees "*".
                mParaForm(80) = "0"
                mParaForm(20) = "VERBAS"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "20"
                mParaForm(4) = "600"
                mParaForm(11) = "Escolha a Verba para a Listagem"
                mParaForm(12) = mParaForm(11)
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "*"
                ' This click also unchecks chk409 and blanks lbl409b before the VERBAS list opens.
                chk409.Checked = False
                lbl409b.Text = ""
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                lbl408b.Text = ""
            End If
        End If

        'RAIS
        If Opcao = "ROTINA_ANUAL_RAIS" Then
            ' Checking asks for the CNPJ of the employers' union, tagged for RAIS.
            If chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "250"
                mParaForm(101) = "CNPJ do SINDICATO PATRONAL"
                mParaForm(103) = 14
                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "CAMPO1"
                ELop += 1
                Opcao1(ELop) = "FRM400_RAIS_CNPJ_SINDICATO_PATRONAL"
                Call Configura_FrmTexto(0)
            Else
                ' Unchecking disables chk409 through chk412 and clears the label. Checking the box
                ' again in this handler does not re-enable them.
                Frm400x.chk409.Enabled = False
                Frm400x.chk410.Enabled = False
                Frm400x.chk411.Enabled = False
                Frm400x.chk412.Enabled = False
                Frm400x.lbl408b.Text = ""
            End If
        End If

        If Opcao = "RESCISAO_AVISOPREVIO_EMISSAO" Then
            ' The logic is inverted here: the days prompt opens when the box becomes unchecked.
            ' When checked, the label says the notice length follows time worked, from 30 to 90
            ' days.
            If Not chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "280"
                mParaForm(3) = "120"
                mParaForm(4) = "180"
                mParaForm(11) = "Qtd Dias"
                mParaForm(12) = "Qtd Dias Aviso Prévio"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = ""
                mParaForm(103) = 2
                ELop += 1
                Opcao1(ELop) = "AVISO_PREVIO_QTD_DIAS"
                Call Configura_FrmTexto(0)
            Else
                lbl408b.Text = "De Acordo com o Tempo de Trabalho variando de 30 a 90 dias."
            End If

        End If
        ' Checking asks for the remittance number, and unchecking clears the label.
        If Opcao = "BANCO_CREDITO" Then
            If chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "280"
                mParaForm(3) = "120"
                mParaForm(4) = "180"
                mParaForm(11) = "Número da Remessa"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = ""
                mParaForm(103) = 6
                ELop += 1
                Opcao1(ELop) = "FRM400_BANCO_CREDITO_REMESSA"
                Call Configura_FrmTexto(0)
            Else
                lbl408b.Text = ""
            End If
        End If

        If Opcao = "CAD_MENSAGENS_INCLUIR" Then
            ' This uses a list rather than a text prompt. Slot 20 is MENSAGENS_QUANDO, and ELop is
            ' advanced twice, each time with its own Opcao1 tag, before LOAD_FrmLIST.
            If chk408.Checked Then
                ELop += 1
                Opcao1(ELop) = "QUANDO_MENSAGENS"
                mParaForm(20) = "MENSAGENS_QUANDO"
                mParaForm(1) = "160"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Lannelor - Quando imprimir a Mensagem"
                mParaForm(12) = "Quando imprimir a Mensagem"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                ELop += 1
                Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_ADMITIDOS_ANO"
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                Frm400x.lbl408b.Text = ""
            End If
        End If
        If Opcao = "FGTS_SEFIP" Then
            If chk408.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Data do Pagamento do FGTS"
                mParaForm(20) = "DATA"
                mParaForm(101) = "Data do Pagamento do FGTS"
                ' The starting value in slot 102 comes from lbl410b, not lbl408b.
                mParaForm(102) = Frm400x.lbl410b.Text
                mParaForm(103) = 80
                ELop += 1
                Opcao1(ELop) = "FGTS_SEFIP_DATAPG_SEFIP"
                Call Configura_FrmTexto(0)
            Else
                lbl408b.Text = ""
            End If
        End If

        ' RELATO_FORMULARIO_FICHAAPONTAMENTO also matches the RELATO_FICHAREGISTRO block further
        ' down. One click therefore sets SIM or NÃO twice, with the same result, and also changes
        ' chkTodasEmpresas there.
        If Opcao = "RELATO_LIQUIDOS" Or Opcao = "RELATO_nVERBAS" Or Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" Or Opcao = "RELATO_FORMULARIO_FICHAAPONTAMENTO" Then
            If chk408.CheckState = CheckState.Checked Then
                lbl408b.Text = "SIM"
            Else
                lbl408b.Text = "NÃO"
            End If
        End If


        If Opcao = "EVENTOS_SALARIOS_GRUPO" Then
            ' Each click moves the rounding mode on by the first character of the current label: 0
            ' becomes 1 (cent), 1 becomes 2 (real), and 2 becomes 0 (none). A label starting with
            ' anything else, including an empty one, stays unchanged, and the check state is
            ' ignored.
            If Mid(lbl408b.Text, 1, 1) = "0" Then                       'ARREDONDAMENTO
                lbl408b.Text = "1 - Arredondar para a CENTAVO acima"
            ElseIf Mid(lbl408b.Text, 1, 1) = "1" Then
                lbl408b.Text = "2 - Arredondar para a REAL acima"
            ElseIf Mid(lbl408b.Text, 1, 1) = "2" Then
                lbl408b.Text = "0 - NÃO ARREDONDAR"
            End If
        End If

        If Opcao = "VR" Then
            ' The check state is ignored here as well. A label starting with ? or C becomes
            ' ALIMENTAÇÃO, A becomes REFEIÇÃO, and R becomes CESTA, so from ALIMENTAÇÃO the cycle
            ' runs REFEIÇÃO, CESTA, ALIMENTAÇÃO. The test reads Frm400x.lbl408b, while the write
            ' goes to lbl408b.
            If Mid(Frm400x.lbl408b.Text, 1, 1) = "?" Then
                lbl408b.Text = "ALIMENTAÇÃO"
            ElseIf Mid(Frm400x.lbl408b.Text, 1, 1) = "A" Then
                lbl408b.Text = "REFEIÇÃO"
            ElseIf Mid(Frm400x.lbl408b.Text, 1, 1) = "R" Then
                lbl408b.Text = "CESTA"
            ElseIf Mid(Frm400x.lbl408b.Text, 1, 1) = "C" Then
                lbl408b.Text = "ALIMENTAÇÃO"
            End If
        End If

        If Opcao = "LISTAGEM_FUNCIONARIOS" Then
            If chk408.Checked Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "CC"
                mParaForm(80) = "*"
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                ' Configura_FrmList runs after slots 1 to 4, 20, 80, 82 and 83 are set but before
                ' 12 and 41 are. w1s is set just before LOAD_FrmLIST, so keep this order when
                ' editing.
                Call Configura_FrmList()
                mParaForm(12) = "CENTRO DE CUSTO para LISTAGEM DOS FUNCIONÁRIOS"
                mParaForm(41) = "LISTSELE"
                ELop += 1
                Opcao1(ELop) = "LISTAGEM_FUNCIONARIOS_CC"
                w1s = "999999"
                Call LOAD_FrmLIST()
                FrmListx.Show()
            Else
                ELcc = 0
                Frm400x.lbl408b.Text = "TODOS"
            End If
        End If

        ' There is no check-state test. Slot 3 is set to "*" and then overwritten with 100, which
        ' is the value present when Configura_FrmTexto runs.
        If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then
            mParaForm(1) = "*"
            mParaForm(2) = "250"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(3) = 100
            mParaForm(101) = "Data do Aviso Prévio"
            mParaForm(103) = 10
            mParaForm(11) = "Data do Aviso Prévio"
            mParaForm(20) = "DATA1"
            ELop += 1
            Opcao1(ELop) = "RESCISAO_AVISOPREVIO_DATA"
            Call Configura_FrmTexto(0)
        End If

        If Opcao = "RESCISAO_GRRF" Then
            ' The branch depends on ELselREG. With none selected, it shows a message and unchecks
            ' the box. With one, it opens a single-value prompt, and with more, it builds a list
            ' to pick from.
            If ELselREG = 0 Then
                Call MSGBOX_ROTINA("2000", "É preciso escolher os Funcionários para a GRRF")
                chk408.Checked = False
            ElseIf ELselREG = 1 Then
                ' Acesso_TabREG is reset after the read, so it stays 0 when no row comes back.
                ' When a row exists, ref1 goes into the text box through Str, which puts a leading
                ' space before a positive number, and acesso is kept.
                Call Leitura_TabREG(mselREG(1), 1, 156, "", "", "", "", "", "", "", "", "", "")
                Acesso_TabREG = 0
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    FrmTextox.txtTexto.Text = Str(xRow_REG("ref1"))
                    Acesso_TabREG = xRow_REG("acesso")
                End If

                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(3) = 100
                mParaForm(101) = "Valor da Base de Cálculo"
                mParaForm(103) = 10
                mParaForm(11) = "Valor da Base de Cálculo"
                mParaForm(20) = "CAMPO1"
                ELop += 1
                Opcao1(ELop) = "RESCISAO_GRRF_VALORBASE_1REG"
                Call Configura_FrmTexto(0)
            Else
                BotaoVOLTAR = ""
                FrmListx.ListList.Items.Clear()
                ' The loop runs from 1 to the selection count, the same 1-based indexing used for
                ' mselREG(1) in the single case.
                Dim cg As Long = ELselREG
                For z = 1 To cg
                    ' mselREG(z) goes through ZeroAntes with 8 and then serves as Acesso_TabCAD
                    ' for both the CAD and REG reads of this employee.
                    Call ZeroAntes(mselREG(z), 8)
                    Acesso_TabCAD = mselREG(z)
                    Call Leitura_TABCAD_1REG(Acesso_TabCAD)
                    ' wwsNew(1) is blanked for every employee before the reads, and it is what the
                    ' amount column of this row is built from.
                    wwsNew(1) = ""
                    Call Leitura_TabREG(Acesso_TabCAD, 1, 156, "", "", "", "", "", "", "", "", "", "")
                    If xTabREG.Rows.Count > 0 Then
                        xRow_REG = xTabREG.Rows(0)
                        Call PONTUA(xRow_REG("ref1"), 2)
                        ' Row z of MMOVV and MMOVo gets the raw ref1 and the name, in the same
                        ' order as the list rows.
                        MMOVV(z, 0) = xRow_REG("ref1")
                        MMOVo(z, 0) = xRow_CAD("nome")
                        ' An amount longer than 10 characters is replaced by ERRO so that it fits
                        ' the 10-column field below.
                        If Len(wwsNew(1)) > 10 Then wwsNew(1) = "ERRO"
                    End If
                    ' The name is padded to 42 columns and the amount is right-aligned in 10. For
                    ' example, a 30-character name gets 12 spaces, and an 8-character amount such
                    ' as 1.234,56 gets 2 spaces after "R$ ".
                    FrmListx.ListList.Items.Add(CampoZero + " - " + xRow_CAD("nome") + Space(42 - Len(xRow_CAD("nome"))) + "R$ " + Space(10 - Len(wwsNew(1))) + wwsNew(1))
                Next
                ' The list opens with VOLTAR as its text and cmdFinal labeled &Voltar, with
                ' BotaoVOLTAR cleared before the loop.
                FrmListx.ListList.Text = "VOLTAR"
                mParaForm(20) = ""
                mParaForm(1) = "160"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Lista de Funcionários para Informar a Base de Calculo da Multa Rescisória"
                mParaForm(12) = "Informação do Saldo do FGTS - Marque e aperte a tecla <ENTER>"
                mParaForm(41) = "*"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                mParaForm(84) = "0"
                ELop += 1
                Opcao1(ELop) = "RESCISAO_GRRF_BASEFGTS"
                Call LOAD_FrmLIST()
                FrmListx.cmdFinal.Text = "&Voltar"
                FrmListx.Show()
                FrmListx.Focus()
            End If
        End If


        If Opcao = "RELATO_FICHAREGISTRO" Or Opcao = "RELATO_FORMULARIO_FICHAAPONTAMENTO" Or Opcao = "RELATO_RESUMO" Then
            ' Checking forces chkTodasEmpresas off and disables it. For RELATO_RESUMO it also
            ' unchecks chk409 and shows NÃO. Unchecking only re-enables chkTodasEmpresas and does
            ' not re-check it.
            If chk408.Checked Then
                chkTodasEmpresas.Checked = False
                chkTodasEmpresas.Enabled = False
                lbl408b.Text = "SIM"
                If Opcao = "RELATO_RESUMO" Then
                    chk409.Checked = False
                    lbl409b.Text = "NÃO"
                End If
            Else
                If Not chk408.Checked Then
                    chkTodasEmpresas.Enabled = True
                    lbl408b.Text = "NÃO"
                End If
            End If
        End If

        If Opcao = "RELATO_LOG" Then
            ' Checking opens the FOLHAS list. Unchecking resets ELselFOLHAS and shows TODAS.
            If chk408.Checked Then
                mParaForm(80) = "0"
                mParaForm(20) = "FOLHAS"
                mParaForm(41) = "LISTSELE"
                ELop += 1 : Opcao1(ELop) = "FRM400=LINHA08"
                Call LOAD_FrmLIST()
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                ELselFOLHAS = 0
                lbl408b.Text = "TODAS"
            End If
        End If

        ' The first 26 characters are exactly RESCISAO_SEGURO_DESEMPREGO. Checking asks for the
        ' salary from three months before, and unchecking shows "Deixar Calcular".
        If Mid(Opcao, 1, 26) = "RESCISAO_SEGURO_DESEMPREGO" Then
            If chk408.Checked Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(101) = "Salário 3 meses Antes"
                mParaForm(103) = 10
                mParaForm(11) = "Valor do Salário 3 Meses Antes"
                mParaForm(20) = "CAMPO1"
                ELop += 1
                Opcao1(ELop) = "SEGURO_DESEMPREGO_SALARIO3"
                Call Configura_FrmTexto(0)
            Else
                lbl408b.Text = "Deixar Calcular"
            End If
        End If


    End Sub
End Class
