' Handles clicks on check box 406 of Frm400, reading the shared Opcao string to decide what the
' click means for the current screen. Each block either rewrites the caption in lbl406b and
' toggles sibling check boxes, or opens a dialog for a further value. To open one it fills the
' shared mParaForm array, records a tag in Opcao1 at the incremented ELop, and then calls
' Configura_FrmTexto for a typed value or LOAD_FrmLIST plus FrmListx for a pick list. The
' parameters must be in place before that call, because the dialog is configured from them.
Imports Microsoft.VisualBasic.FileIO
Imports System.Math

Partial Public Class Frm400
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The blocks are separate If statements, not ElseIf, so an Opcao that matches several blocks
    ''' runs all of them in file order, and a later block can overwrite what an earlier one set.
    ''' </summary>
    Private Sub chk406_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk406.Click
        ' Mid compares only the first nine characters, so any Opcao starting with GRAVA_BEM opens
        ' the agreement-date prompt. Only the exact GRAVA_BEM also clears lbl406b and adjusts
        ' chk407: if chk405 is checked, chk407 is unchecked, otherwise chk407 is enabled.
        If Mid(Opcao, 1, 9) = "GRAVA_BEM" Then
            If Opcao = "GRAVA_BEM" Then
                Frm400x.lbl406b.Text = ""
                If chk405.Checked = True Then
                    Frm400x.chk407.Checked = False
                Else
                    Frm400x.chk407.Enabled = True
                End If
            End If
            ' The date prompts in this handler share one layout: mParaForm(20) = "DATA1", the same
            ' caption in mParaForm(11) and mParaForm(101), and mParaForm(103) = 10.
            mParaForm(1) = "CENTRO"
            mParaForm(3) = 200
            mParaForm(101) = "Data do Acordo"
            mParaForm(103) = 10
            mParaForm(11) = "Data do Acordo"
            mParaForm(20) = "DATA1"
            mParaForm(90) = "0"
            ' The tag is pushed before the dialog opens, so the FRM400=LINHA06 entry is on top of
            ' Opcao1 while the prompt runs.
            ELop += 1
            Opcao1(ELop) = "FRM400=LINHA06"
            ' Called last, once every mParaForm slot it reads has been filled in.
            Configura_FrmTexto(0)
        End If

        ' 2-3-S: the motive of the simulated termination, from the list of table 508.
        If Opcao = "RESCISAO_SIMULACAO" Then Frm400_Linha_Lista(406, "MOTIVO_DEMISSAO", "Motivo da Rescisão")

        ' Only the caption changes here. No dialog is opened.
        If Opcao = "ESOCIAL_REGISTROS_REMESSAS_1LAYOUT" Then
            If chk406.Checked = True Then
                Frm400x.lbl406b.Text = "TODAS"
            Else
                Frm400x.lbl406b.Text = "APENAS SEM RECIBO"
            End If
        End If

        ' The caption tells the user whether the run will record data or only produce a listing to
        ' check.
        If Opcao = "PE_CESTA" Then
            If chk406.Checked = True Then
                Frm400x.lbl406b.Text = "Listagem com GRAVAÇÃO"
            Else
                Frm400x.lbl406b.Text = "Apenas Listagem para Conferencia"
            End If
        End If

        If Opcao = "BANCO_CREDITO" Then
            mParaForm(1) = "CENTRO"
            mParaForm(3) = 200
            mParaForm(101) = "Data do Crédito"
            mParaForm(103) = 10
            mParaForm(11) = "Data do Crédito"
            mParaForm(20) = "DATA1"
            mParaForm(90) = "0"
            ELop += 1
            Opcao1(ELop) = "FRM400=LINHA06"
            Configura_FrmTexto(0)
        End If

        If Opcao = "ESOCIAL_REGISTROS_REMESSAS_1LAYOUT" Then
            Frm400x.lbl406b.Text = ""
            If chk406.Checked = True Then
                Frm400x.lbl406b.Text = "Apenas as Remessas Pendentes"
            Else
                Frm400x.lbl406b.Text = "Todas"
            End If
        End If

        ' For GRAVA_BEM, clicking 406 also rewrites lbl405b from chk405's state: checked shows the
        ' code 0 caption and clears chk407, unchecked shows the code 1 caption and enables chk407.
        If Opcao = "GRAVA_BEM" Then
            Frm400x.lbl406b.Text = ""
            If chk405.Checked = True Then
                Frm400x.lbl405b.Text = "0 = Suspensão do Contrato"
                Frm400x.chk407.Checked = False
            Else
                Frm400x.lbl405b.Text = "1 = Redução da Carga Horária"
                Frm400x.chk407.Enabled = True
            End If
        End If

        ' The caption names the year range the listing will cover: one year when checked, two when
        ' unchecked.
        If Opcao = "BEM_LISTAGEM" Then
            Frm400x.lbl406b.Text = ""
            If chk406.Checked = True Then
                Frm400x.lbl406b.Text = "2021"
            Else
                Frm400x.lbl406b.Text = "2020 e 2021"
            End If
        End If

        ' Only a checked box opens the health-plan list. Unchecking simply clears the caption.
        If Opcao = "CAD_DEP_PLANOSAUDE_REGISTRO" Then
            If chk406.Checked = True Then
                ' ELselREG is the count of selected employees. With none selected, message 2000 is
                ' shown and no list opens.
                If ELselREG = 0 Then
                    MSGBOX_ROTINA("2000", "Selecione o(s) Funcionário(s)")
                Else
                    ' Only the first selected employee, mselREG(1), becomes Acesso_TabCAD, even
                    ' when several are selected.
                    Acesso_TabCAD = mselREG(1)
                    mParaForm(1) = "CENTRO"
                    mParaForm(2) = "600"
                    mParaForm(3) = "100"
                    mParaForm(4) = "340"
                    mParaForm(20) = "PLANO_SAUDE"
                    mParaForm(11) = "Lannelor - Escolher PLANO DE SAÚDE para Vincular ao(s) Dependentes"
                    ' The subtitle copies lblREG2 from FrmPensaoDEPx, so that form's label must
                    ' already hold the employee's text when this runs.
                    mParaForm(12) = "Dependentes de " & FrmPensaoDEPx.lblREG2.Text
                    mParaForm(41) = "LISTSELE"
                    mParaForm(80) = "1"
                    mParaForm(82) = "2"
                    mParaForm(83) = "2"
                    mParaForm(90) = "0"
                    ELop += 1
                    Opcao1(ELop) = "FRM400=LINHA06"
                    w1s = "999999"
                    LOAD_FrmLIST()
                    FrmListx.Show()
                    FrmListx.Focus()
                End If
            Else
                Frm400x.lbl406b.Text = ""
            End If
        End If

        ' This branch tests chk435, not chk406. With chk435 checked it opens the list of
        ' individual contributors, and with it unchecked it resets lbl435b to the all-records
        ' caption.
        If Opcao = "EVENTOS_ESOCIAL_PERIODICOS_S1200_CI" Then
            If chk435.Checked = True Then
                mParaForm(20) = "CI"
                ' A processing notice (mode 1) is shown while the contributors are gathered, and
                ' it is closed with mode 2 right after LOAD_FrmLIST.
                EvitaDUP_Aviso_em_Processamento(1, "Localizando Contribuintes Individuais")
                ' The contributor matrix is filled only when ELCI is zero, so a list that was
                ' already loaded is reused rather than rebuilt.
                If ELCI = 0 Then
                    Preenche_Matriz_CI("ATIVO")
                End If
                mParaForm(80) = 0
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "60"
                mParaForm(4) = "500"
                LOAD_FrmLIST()
                EvitaDUP_Aviso_em_Processamento(2, "")
                FrmListx.Show()
                FrmListx.Focus()
            Else
                If chk435.Checked = False Then
                    lbl435b.Text = "000000 - TODOS"
                End If
            End If
        End If
        ' Each click resets both selection counts, so whatever was picked for the other person
        ' type is dropped when the type changes.
        If Opcao = "EVENTOS_ESOCIAL_PERIODICOS_S1210" Or Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS" Then
            ELselREG = 0
            ELselCI = 0
            ' Checked switches to individual contributors: chk435 is enabled and chk402 and chk403
            ' are disabled. Unchecked reverses all three and sets a caption that depends on which
            ' of the two options is active.
            If chk406.Checked = True Then
                Frm400x.lbl406b.Text = "Contribuinte Individual"
                Frm400x.chk402.Enabled = False
                Frm400x.chk403.Enabled = False
                Frm400x.chk435.Enabled = True
            Else
                If Opcao = "EVENTOS_ESOCIAL_PERIODICOS_S1210" Then
                    Frm400x.lbl406b.Text = "Funcionário"
                End If
                If Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS" Then
                    Frm400x.lbl406b.Text = "Estagiário ou Diretor Processada na Folha"
                End If
                Frm400x.chk402.Enabled = True
                Frm400x.chk403.Enabled = True
                Frm400x.chk435.Enabled = False
            End If
        End If

        ' For these import options the caption tells the user whether a run writes the data or
        ' only lists it, and no dialog opens.
        If Opcao = "MOV_IMP_NF_PREFEITURA" Or Opcao = "PONTOMAIS" Or Opcao = "PONTO_PALAS_2021" Or Opcao = "CORAL_CI_IMPORT" Or Opcao = "PONTO_HBR" Then
            If chk406.Checked = True Then
                lbl406b.Text = "GRAVAR no Lannelor"
            Else
                lbl406b.Text = "Apenas Listagem - SEM GRAVAR"
            End If
        End If

        ' Same health-plan list as above, but with no check on ELselREG. Acesso_TabCAD is still
        ' taken from mselREG(1).
        If Opcao = "FUNCIONARIOS_PLANOSAUDE_LISTAGEM" Then
            If chk406.Checked = True Then
                Acesso_TabCAD = mselREG(1)
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "600"
                mParaForm(3) = "100"
                mParaForm(4) = "340"
                mParaForm(20) = "PLANO_SAUDE"
                mParaForm(11) = "Lannelor - Escolher PLANO DE SAÚDE para LISTAGEM"
                mParaForm(12) = "PLANOS DE SAÚDE"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                mParaForm(90) = "0"
                ELop += 1
                Opcao1(ELop) = "FRM400=LINHA06"
                w1s = "999999"
                LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            Else
                Frm400x.lbl406b.Text = ""
            End If
        End If

        If Opcao = "CAD_MENSAGENS_INCLUIR" Then
            If chk406.Checked = True Then
                mParaForm(20) = "LT"
                mParaForm(80) = "*"
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                ' mParaForm(12) and mParaForm(41) are assigned after Configura_FrmList, so moving
                ' them before that call changes what it sees.
                Configura_FrmList()
                mParaForm(12) = "Local de Trabalho para MENSAGENS"
                mParaForm(41) = "LISTSELE"
                ELop += 1
                Opcao1(ELop) = "LT_MENSAGENS"
                w1s = "999999"
                LOAD_FrmLIST()
                FrmListx.Show()
            Else
                ELselLT = 0
                Frm400x.lbl406b.Text = "TODOS"
            End If
        End If

        ' This is a prefix match, so every Opcao whose first five characters are CAGED shares this
        ' headcount prompt.
        If Mid(Opcao, 1, 5) = "CAGED" Then
            If chk406.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Qtd Funcionários no Inicio deste Mes"
                mParaForm(20) = "CAMPO1"
                ' The prompt label copies mParaForm(11), the prefill is empty, and the entry
                ' length is 5.
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = ""
                mParaForm(103) = 5
                ELop += 1
                Opcao1(ELop) = "CAGED_QTD_DIA1"
                Configura_FrmTexto(0)
            Else
                ' Unchecked leaves the start-of-month headcount to be computed by Lannelor instead
                ' of typed in.
                lbl406b.Text = "Calculada pelo Lannelor"
            End If
        End If

        ' Only the caption changes. It states whether manually typed advances are deleted along
        ' with the computed ones.
        If Opcao = "CALC_ADIANTA_APAGAR" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM - Apagar TAMBEM os adiantamentos digitados manualmente"
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "NÃO - NÃO Apagar os adiantamentos digitados manualmente"
                End If
            End If
        End If

        ' Page breaks apply only to classifications other than codes 01 and 02, which are read
        ' from the first two characters of lbl401b.
        If Opcao = "CALC_ADIANTA_LISTA" Or Opcao = "FERIAS_RELATO_ESCALONAMENTO" Then
            If chk406.Checked = True Then
                ' For example, if lbl401b reads "02 - ...", the user gets message 10055 and the
                ' box is unchecked again, so this option is rejected.
                If Mid(lbl401b.Text, 1, 2) = "01" Or Mid(lbl401b.Text, 1, 2) = "02" Then
                    MsgBox("Listagem dos Adiantamentos:  Pulo de Página aplica-se apenas para Classificação por CC,LT ou FILIAL", MsgBoxStyle.Critical, "Mensagem 10055: Opcão de Pulo de Página NÃO se aplica para está Classificação")
                    ' Setting Checked here leaves lbl406b unchanged in this branch.
                    chk406.Checked = False
                Else
                    lbl406b.Text = "SIM - PULAR PÁGINA"
                End If
            Else
                ' Unchecked under classification 01 or 02 shows that page breaks do not apply. Any
                ' other classification shows a plain NÃO.
                If Mid(lbl401b.Text, 1, 2) = "01" Or Mid(lbl401b.Text, 1, 2) = "02" Then
                    lbl406b.Text = "NÃO SE APLICA"
                Else
                    lbl406b.Text = "NÃO"
                End If
            End If
        End If

        ' Only the caption changes here.
        If Opcao = "CI_MOV_LISTA" Or Opcao = "CI_MOV_OUTRA_LISTA" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM - Apagar TAMBEM os adiantamentos digitados manualmente"
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "NÃO - NÃO Apagar os adiantamentos digitados manualmente"
                End If
            End If
        End If

        ' The caption states whether test submissions already sent are erased so that testing
        ' starts over.
        If Opcao = "EVENTOS_ESOCIAL_EMPRESA" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM - APAGAR as Remessas Testes enviadas para eSocial e começar Novos testes"
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "NÃO - Continuar Testando Conservando as Remessas já enviadas"
                End If
            End If
        End If

        ' These options only toggle a SIM/NÃO caption. RELATO_CONTRACHEQUE_TERMINAL is excluded
        ' from the 19-character prefix match because it has its own date prompt further down.
        If Opcao = "CALC_ADIANTA_RECIBO" Or
           (Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" And Opcao <> "RELATO_CONTRACHEQUE_TERMINAL") Or
           Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_SALARIO" Or
           Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_FERIAS" Or
           Opcao = "RELATO_FORMULARIO_ETIQUETA_CARTAOPONTO" Or
           Opcao = "GRAVACAO_SAGRES" Or
           Opcao = "EVENTUAIS_ESOCIAL_GRAVACAO" Or
           Opcao = "GRAVACAO_GESTORFIN" Or
           Opcao = "GRAVACAO_SIOPE" Or
           Opcao = "SUPORTE" Or
           Opcao = "CAD_DEP_LISTA" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM"
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "NÃO"
                End If
            End If
        End If

        ' Checked opens a text prompt with an 80-character entry for the output folder. Unchecked
        ' puts the default folder back into the caption.
        If Opcao = "NIS_CAIXA" Then
            If chk406.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Local onde será Gravado o arquivo "
                If Opcao = "NIS_CAIXA" Then
                    mParaForm(11) = mParaForm(11) + "para NIS da CAIXA"
                End If
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                ' The prompt is prefilled from the current caption, so reopening it shows the last
                ' folder chosen.
                mParaForm(102) = Frm400x.lbl406b.Text
                mParaForm(103) = 80
                If Opcao = "NIS_CAIXA" Then
                    ELop += 1
                    Opcao1(ELop) = "NIS_CAIXA_LINHA6"
                End If
                Configura_FrmTexto(0)
            Else
                lbl406b.Text = "C:\001\"
            End If
        End If

        ' The tag is pushed before the parameters are set. Unchecking does nothing here.
        If Opcao = "ESOCIAL_RECIBO_MANUAL" Then
            If chk406.Checked Then
                ELop += 1
                Opcao1(ELop) = "ESOCIAL_RECIBO_MANUAL"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(101) = "Numero do Recibo no eSocial"
                ' Entry length is 23 for the receipt number.
                mParaForm(103) = 23
                mParaForm(11) = "Numero do Recibo no eSocial"
                mParaForm(20) = "CAMPO1"
                Configura_FrmTexto(0)
            Else
            End If
        End If

        ' Checked opens a list of submission statuses. Unchecked shows code 0000, which means all
        ' statuses.
        If Opcao = "ESOCIAL_LISTAGEM_REMESSAS" Then
            If chk406.Checked Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Selecione uma Situação da Remessa"
                mParaForm(101) = mParaForm(11)
                mParaForm(20) = "ESOCIAL_121_LAYOUT"
                mParaForm(80) = "*"
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                ' As in the messages branch, mParaForm(41) is set after Configura_FrmList.
                Configura_FrmList()
                mParaForm(41) = "LISTSELE"
                w1s = "999999"
                LOAD_FrmLIST()
                FrmListx.Show()
            Else
                Frm400x.lbl406b.Text = "0000 = TODOS"
            End If
        End If

        ' Runs on every click, whether the box ends up checked or not, and always opens the
        ' transfer-date prompt.
        If Opcao = "EVENTOS_TRANSFERENCIA" Then
            mParaForm(1) = "CENTRO"
            mParaForm(3) = 200
            mParaForm(101) = "Data da Transferencia"
            mParaForm(103) = 10
            mParaForm(11) = "Data da Transferencia"
            mParaForm(20) = "DATA1"
            mParaForm(90) = "0"
            ELop += 1
            Opcao1(ELop) = "FRM400=LINHA06"
            Configura_FrmTexto(0)
        End If

        If Opcao = "BANCO_CREDITO" Then
            mParaForm(1) = "CENTRO"
            mParaForm(3) = 200
            mParaForm(101) = "Data do Crédito"
            mParaForm(103) = 10
            mParaForm(11) = "Data do Crédito"
            mParaForm(20) = "DATA1"
            mParaForm(90) = "0"
            ELop += 1
            Opcao1(ELop) = "FRM400=LINHA06"
            Configura_FrmTexto(0)
        End If

        ' Unlike the other payslip options, this one asks for an availability date on every click.
        If Opcao = "RELATO_CONTRACHEQUE_TERMINAL" Then
            mParaForm(1) = "CENTRO"
            mParaForm(3) = 200
            mParaForm(101) = "Data da Disponibilidade"
            mParaForm(103) = 10
            mParaForm(11) = "Data da Disponibilidade"
            mParaForm(20) = "DATA1"
            mParaForm(90) = "0"
            ELop += 1
            Opcao1(ELop) = "FRM400=LINHA06"
            Configura_FrmTexto(0)
        End If

        ' The caption states whether an entry is included when either its start or end date falls
        ' in the period, or only when its start date does.
        If Opcao = "FERIAS_RELATO_LISTA" Then
            If chk406.Checked = True Then
                lbl406b.Text = "Incluir se a Data Inicial e/ou Data Final estiver dentro do Périodo Acima"
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "Incluir APENAS se a Data Inicial estiver dentro do Périodo Acima"
                End If
            End If
        End If

        ' ELselCC is zeroed before the cost-centre list loads, and again after it, so the
        ' selection count starts empty.
        If Opcao = "FERIAS_RELATO_VENCIDAS" Then
            ELselCC = 0
            If chk406.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "280"
                mParaForm(3) = "120"
                mParaForm(4) = "180"
                mParaForm(11) = "Centro de Custo para Filtrar"
                mParaForm(20) = "CC"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "*"
                mParaForm(82) = "2"
                mParaForm(83) = "2"
                ELop += 1
                Opcao1(ELop) = "FERIAS_VENCIDAS_CC"
                LOAD_FrmLIST()
                ELselCC = 0
                FrmListx.Visible = True
                FrmListx.Focus()
            Else
                ' With the box unchecked, no cost-centre filter is applied.
                lbl406b.Text = "NÃO"
            End If
        End If

        ' Same date-prompt layout, asked on every click.
        If Opcao = "GRAVACAO_SODEXO" Then
            mParaForm(1) = "CENTRO"
            mParaForm(3) = 200
            mParaForm(101) = "SODEXO - Data da Entrega"
            mParaForm(103) = 10
            mParaForm(11) = "SODEXO - Data da Entrega"
            mParaForm(20) = "DATA1"
            mParaForm(90) = "0"
            ELop += 1
            Opcao1(ELop) = "FRM400=LINHA06"
            Configura_FrmTexto(0)
        End If

        ' This branch ignores the check state and opens the payroll list on every click. Its
        ' mParaForm(82) and mParaForm(83) are "0", where most lists here use "2".
        If Opcao = "MOV_DISSIDIO_DIF" Then
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Show()
            FrmListx.Focus()
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(12) = "Escolher a FOLHA para Diferença Dissídio"
            mParaForm(20) = "FOLHAS"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "*"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            ELop += 1
            Opcao1(ELop) = "MOV_DISSIDIO_DIF"
            LOAD_FrmLIST()
        End If

        ' Checked asks for the current fixed-movement value in a 12-character entry. Unchecked
        ' shows a placeholder caption.
        If Opcao = "MOV_FIXO_VALOR" Then
            If chk406.Checked = True Then
                ELop += 1
                Opcao1(ELop) = "MOV_FIXO_VALOR_ATUAL"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(101) = "Valor Atual do Mov Fixo"
                mParaForm(103) = 12
                mParaForm(11) = "Valor Atual do Mov Fixo"
                mParaForm(20) = "CAMPO1"
                Configura_FrmTexto(0)
            Else
                Frm400x.lbl406b.Text = "???"
            End If
        End If

        ' Runs on every click. The 7-character entry fits the "XX a YY" pattern, for example "05 a
        ' 06", which is 2 + 3 + 2 = 7 characters.
        If Opcao = "MOV_IMP_LAYOUT" Then
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "300"
            mParaForm(3) = "120"
            mParaForm(4) = "250"
            mParaForm(11) = "Posição Inicial/Final do Campo Mês"
            mParaForm(20) = "CAMPO1"
            mParaForm(101) = "Digite assim: XX a YY"
            mParaForm(102) = ""
            mParaForm(103) = 7
            ELop += 1
            Opcao1(ELop) = "MOV_IMP_LAYOUT_MES"
            Configura_FrmTexto(0)
        End If

        ' The caption selects the person type for the annual return: individual contributor when
        ' checked, employee when unchecked.
        If Opcao = "ROTINA_ANUAL_DIRF" Then
            If chk406.Checked = True Then
                lbl406b.Text = "CONTRIBUINTE INDIVIDUAL"
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "FUNCIONÁRIO"
                End If
            End If
        End If

        ' Checked asks for a number of owners, up to 4 digits. Unchecked sets the caption to 1.
        If Opcao = "ROTINA_ANUAL_RAIS" Then
            If chk406.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Qtd de Proprietários"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = ""
                mParaForm(103) = 4
                ELop += 1
                Opcao1(ELop) = "ROTINA_ANUAL_RAIS_PROPRIETARIOS"
                Configura_FrmTexto(0)
            Else
                lbl406b.Text = "1"
            End If
        End If

        ' Runs on every click for both salary options and asks for an upper salary limit, at most
        ' 14 characters, tagged FRM400_SALARIOS_GRUPO_LIMITE_SUPERIOR.
        If Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO" Then
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "300"
            mParaForm(3) = "80"
            mParaForm(4) = "240"
            mParaForm(11) = "Valor Limite Superior do Salário Atual"
            mParaForm(101) = "Valor Limite Superior"
            mParaForm(103) = 14
            mParaForm(20) = "VALOR"
            ELop += 1
            Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_LIMITE_SUPERIOR"
            Configura_FrmTexto(0)
        End If

        ' Showing every leave record also unchecks chk407.
        If Opcao = "EVENTOS_AFASTA_LISTAGEM" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM  (Mostrar todos os registros de Afastamento)"
                If Opcao = "EVENTOS_AFASTA_LISTAGEM" Then
                    Frm400x.chk407.Checked = False
                End If
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "NÃO  (Mostrar Apenas o Último)"
                End If
            End If
        End If

        ' Runs on every click and opens the FGTS modality list tagged FGTS_SEFIP_MODALIDADE.
        If Opcao = "FGTS_SEFIP" Then
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Show()
            FrmListx.Focus()
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(20) = "FGTS_MODALIDADE"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            ELop += 1
            Opcao1(ELop) = "FGTS_SEFIP_MODALIDADE"
            LOAD_FrmLIST()
        End If

        ' The caption tells the user that a checked run records data but skips the write if any
        ' error is found, while an unchecked run only lists.
        If Opcao = "MOV_IMP_IMP" Or Opcao = "MOV_IMPESP_MADISREFEITORIO" Or Opcao = "MOV_IMPESP_ESCALA_MP" Or Opcao = "MOV_IMPESP_COMISSAO" Then
            If chk406.Checked = True Then
                lbl406b.Text = "Gravação: Se houver Erro(s) NÃO grava."
            Else
                lbl406b.Text = "Listagem para Verificação"
            End If
        End If

        ' Checked opens a status pick list tagged LISTAGEM_FUNCIONARIOS_SITUACAO. Unchecked falls
        ' back to the status A caption.
        If Opcao = "LISTAGEM_FUNCIONARIOS" Or Opcao = "LISTAGEM_FUNCIONARIOS_ENDERECOS" Then
            If chk406.Checked = True Then
                FrmListx.Visible = True
                FrmListx.Activate()
                FrmListx.Show()
                FrmListx.Focus()
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "SITUACAO"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                ELop += 1
                Opcao1(ELop) = "LISTAGEM_FUNCIONARIOS_SITUACAO"
                LOAD_FrmLIST()
            Else
                lbl406b.Text = "A - Apenas os Ativos + Afastados"
            End If
        End If

        ' These options only toggle a SIM/NÃO caption.
        If Opcao = "LISTAGEM_INS_PER_RISCO" Or
                Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS" Or
                Opcao = "RELATO_RECIBO_PENSAO" Or
                Opcao = "RELATO_GERENCIAL_MOV_INTERNA" Or
                Opcao = "EVENTOS_SALARIOS_LISTAGEM" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM"
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "NÃO"
                End If
            End If
        End If

        ' CAD_VERBA is matched as a nine-character prefix. All four options toggle SIM/NÃO, and
        ' the notice-registration option also reshapes the other check boxes.
        If Opcao = "LISTAGEM_PENSIONISTAS" Or
                Mid(Opcao, 1, 9) = "CAD_VERBA" Or
                Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Or
                Opcao = "RESCISAO_GRRF" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM"
                ' Checked locks chk405, chk407, chk410 and chk411 off, forces chk409 on and
                ' disables it, sets lbl411b to 9, marks 405 as not applicable, and shows the
                ' row-413 controls.
                If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then
                    chk405.Enabled = False
                    chk407.Enabled = False
                    chk405.Checked = False
                    chk407.Checked = False
                    chk409.Checked = True
                    chk409.Enabled = False
                    chk410.Checked = False
                    chk410.Enabled = False
                    chk411.Checked = False
                    chk411.Enabled = False
                    lbl411b.Text = "9"
                    lbl405b.Text = "NÃO SE APLICA"
                    Frm400x.chk413.Visible = True
                    Frm400x.lbl413a.Visible = True
                    Frm400x.lbl413b.Visible = True
                End If
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "NÃO"
                    ' Unchecked restores the defaults: the boxes are enabled again, chk405 is
                    ' checked with the INDENIZADO caption, lbl411b is cleared, and the row-413
                    ' controls are hidden.
                    If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then
                        chk405.Enabled = True
                        chk407.Enabled = True
                        chk409.Enabled = True
                        chk405.Checked = True
                        chk407.Checked = False
                        chk410.Checked = False
                        chk410.Enabled = True
                        chk411.Checked = False
                        chk411.Enabled = True
                        lbl411b.Text = ""
                        lbl405b.Text = "INDENIZADO"
                        Frm400x.chk413.Visible = False
                        Frm400x.lbl413a.Visible = False
                        Frm400x.lbl413b.Visible = False
                    End If
                End If
            End If
        End If

        ' Printing only the totals also unchecks chk420.
        If Opcao = "RELATO_PROVISAO_FERIAS" Or Opcao = "RELATO_PROVISAO_13SAL" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM - Apenas Totais de cada Centro de Custo ou Local de Trabalho"
                chk420.Checked = False
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "Imprimir Linhas dos Funcionários"
                End If
            End If
        End If

        ' These options only toggle a SIM/NÃO caption.
        If Opcao = "RELATO_FICHAREGISTRO" Or Opcao = "RELATO_FF" Or Opcao = "RELATO_FORMULARIO_FICHAAPONTAMENTO" Then
            If chk406.Checked = True Then
                lbl406b.Text = "SIM"
            Else
                If chk406.Checked = False Then
                    lbl406b.Text = "NÃO"
                End If
            End If
        End If

        ' Checked turns chkTodasEmpresas off and disables it, then opens a payroll-type pick list
        ' tagged FRM400_TIPO_FOLHA.
        If Opcao = "RELATO_FOLHA" Or Opcao = "RELATO_LIQUIDOS" Or
           Opcao = "RELATO_RESUMO" Or Opcao = "RELATO_nVERBAS" Or
           Opcao = "RELATO_RESUMO_ANUAL" Then
            If chk406.Checked = True Then
                chkTodasEmpresas.Checked = False
                chkTodasEmpresas.Enabled = False
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(80) = "0"
                mParaForm(20) = "TIPO_FOLHA"
                mParaForm(41) = "LISTSELE"
                ELop = ELop + 1 : Opcao1(ELop) = "FRM400_TIPO_FOLHA"
                LOAD_FrmLIST()
                LOAD_FrmLIST()
                FrmListx.Show()
            Else
                chkTodasEmpresas.Enabled = True
                lbl406b.Text = "TODOS"
                ' Unchecking re-enables chkTodasEmpresas. If chk407 had been disabled, it is
                ' enabled again, checked, and captioned SIM.
                If Frm400x.chk407.Enabled = False Then
                    Frm400x.chk407.Enabled = True
                    Frm400x.chk407.Checked = True
                    Frm400x.lbl407b.Text = "SIM"
                End If
            End If
        End If

        If Opcao = "RELATO_LOG" Then
            If chk406.Checked = True Then
                mParaForm(80) = "0"
                mParaForm(20) = "USUARIOS"
                mParaForm(41) = "LISTSELE"
                ELop = ELop + 1 : Opcao1(ELop) = "FRM400=LINHA06"
                LOAD_FrmLIST()
                LOAD_FrmLIST()
                FrmListx.Show()
            Else
                ELselUSU = 0
                lbl406b.Text = "TODOS"
            End If
        End If

        If Opcao = "RESCISAO_AVISOPREVIO_EMISSAO" Then
            If chk406.Checked = True Then
                mParaForm(1) = "*"
                mParaForm(2) = "700"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "Local da Homologação"
                mParaForm(101) = "Local da Homologação"
                mParaForm(103) = 60
                mParaForm(20) = "CAMPO1"
                ' With no employee selected, the location prompt starts empty, and FrmTextox's
                ' text box is cleared directly.
                If ELselREG = 0 Then
                    mParaForm(102) = ""
                    FrmTextox.txtTexto.Text = ""
                Else
                    ' The first selected employee's record is read into xRow_CAD, and its
                    ' sindicatow value picks the union record loaded into xTabSIND.
                    Leitura_TABCAD_1REG(mselREG(1))
                    Leitura_TABSIND(xRow_CAD("sindicatow"), "")
                    ' The address comes from the company when the union code is 1, otherwise from
                    ' the union of the first selected employee. Bairro and
                    ' cidade are codes, looked up by setting Acesso_TABTAB before each
                    ' Leitura_TABTAB call, so that pair of lines must stay in this order.
                    If xTabSIND.Rows.Count > 0 Then
                        'pegar dados da empresa
                        If xRow_CAD("sindicatow") = 1 Then
                            ' A code with no matching row falls back to "???", so the address
                            ' string is still built.
                            Acesso_TABTAB = xRow_EMP("bairro")
                            Leitura_TABTAB("", "")
                            If xTabTab.Rows.Count > 0 Then
                                xRow_TABTAB = xTabTab.Rows(0)
                                w1s = xRow_TABTAB("nome")
                            Else
                                w1s = "???"
                            End If
                            Acesso_TABTAB = xRow_EMP("cidade")
                            Leitura_TABTAB("", "")
                            If xTabTab.Rows.Count > 0 Then
                                xRow_TABTAB = xTabTab.Rows(0)
                                w2s = xRow_TABTAB("nome")
                            Else
                                w2s = "???"
                            End If
                            ' For example, an employee whose union code is 1 gets a prefill
                            ' starting "EMPRESA: " followed by the company's trimmed street,
                            ' number and complement, then the neighbourhood and city names.
                            mParaForm(102) = "EMPRESA: " & RTrim(xRow_EMP("endereco")) & "  " & RTrim(xRow_EMP("numero")) & "  " & RTrim(xRow_EMP("complemento")) & "  " & w1s & "  " & w2s
                        Else
                        'pegar dados do Sindicato
                        xRow_SIND = xTabSIND.Rows(0)
                        Acesso_TABTAB = xRow_SIND("bairro")
                        Leitura_TABTAB("", "")
                        If xTabTab.Rows.Count > 0 Then
                            xRow_TABTAB = xTabTab.Rows(0)
                            w1s = xRow_TABTAB("nome")
                        Else
                            w1s = "???"
                        End If
                        Acesso_TABTAB = xRow_SIND("cidade")
                        Leitura_TABTAB("", "")
                        If xTabTab.Rows.Count > 0 Then
                            xRow_TABTAB = xTabTab.Rows(0)
                            w2s = xRow_TABTAB("nome")
                        Else
                            w2s = "???"
                        End If
                        mParaForm(102) = "SINDICATO: " & RTrim(xRow_SIND("endereco")) & "  " & RTrim(xRow_SIND("numero")) & "  " & RTrim(xRow_SIND("complemento")) & "  " & w1s & "  " & w2s
                        End If
                    Else
                        ' With no union row found, the prompt starts empty, just as when no
                        ' employee is selected.
                        mParaForm(102) = ""
                        FrmTextox.txtTexto.Text = ""
                    End If
                End If
                ' Every path through the checked branch reaches this push and opens the prompt,
                ' including the ones that leave the prefill empty.
                ELop += 1
                Opcao1(ELop) = "RESCISAO_AVISOPREVIO_LOCAL"
                Configura_FrmTexto(0)
            Else
                ' Unchecked only sets a caption saying the homologation location will be
                ' communicated later.
                Frm400x.lbl406b.Text = "Aguarde comunicacao com local da homologação."
            End If
        End If

        ' Prefix match on the first 26 characters, so every unemployment-insurance variant shares
        ' this prompt.
        If Mid(Opcao, 1, 26) = "RESCISAO_SEGURO_DESEMPREGO" Then
            If chk406.Checked = True Then
                ELop += 1
                Opcao1(ELop) = "SEGURO_DESEMPREGO_ESPAÇOS_ANTES"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(101) = "Qtd de ESPAÇOS antes de Cada Linha"
                ' The entry takes at most 2 digits for the leading spaces. The unchecked default
                ' below is 4.
                mParaForm(103) = 2
                mParaForm(11) = "Qtd Espaços antes da Linha"
                mParaForm(20) = "CAMPO1"
                Configura_FrmTexto(0)
            Else
                Frm400x.lbl406b.Text = "4"
            End If
        End If

        ' Checked asks for the voucher value in an 8-character entry tagged LINHA=06. Unchecked
        ' clears the caption.
        If Opcao = "VR" Then
            If chk406.Checked = True Then
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Valor do Vale da Compra"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                ' The prefill is taken from lbl405b, not lbl406b, so the prompt starts from the
                ' value already shown on row 405.
                mParaForm(102) = Frm400x.lbl405b.Text
                mParaForm(103) = 8
                ELop += 1
                Opcao1(ELop) = "LINHA=06"
                Configura_FrmTexto(0)
            Else
                lbl406b.Text = ""
            End If
        End If
    End Sub

End Class
