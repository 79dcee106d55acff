' Lets the user pick employees in the checked list ListRegs, narrowing it with situation
' checkboxes, date-range filters, multi-select filters chosen on other forms and a sort criterion
' in ListCla. Filter handlers seldom rebuild the list themselves: most set FrmRegSel_Altera to 1,
' and Timer1 calls Preenche_FrmRegSel whenever it finds that value, while the date filters set 101
' to 103 and open FrmData2x instead. Handlers that open FrmListx or FrmFun1x first write that
' form's parameters into the shared mParaForm array and push a caller code onto Opcao1 at ELop.
' Load and the three buttons push a trace entry onto LocalPro at ELLocal, and only the exit
' handler pops one. Exit empties the list and returns to Frm400x or Frm200, depending on
' mParaForm(333).
Partial Public Class FrmRegSel
    Inherits System.Windows.Forms.Form

    Private Sub FrmRegSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Pushes a trace entry naming this handler. The matching decrement exists only in
        ' cmdSaida_Click, so ELLocal grows by one for each load.
        ELLocal += 1
        LocalPro(ELLocal) = "FrmRegSel: Load"

        ' *************************************************************************************
        ' ListCla = SELECIONAR CRITERIO DE CLASSIFICAÇÃO:
        ' *************************************************************************************
        ListCla.Items.Clear()
        ' The order of these Add calls fixes the ListCla indexes the other handlers test. Index 1
        ' is "Numérica", the only criterion that shows the De/Até range boxes in
        ' ListCla_SelectedIndexChanged.
        ListCla.Items.Add("Alfabética")
        ListCla.Items.Add("Numérica")
        ' This runs after two items exist, so index 1 ("Numérica") starts checked. Moving it above
        ' the second Add would address an index that does not exist yet.
        ListCla.SetItemChecked(1, True)
        ListCla.Items.Add("CentroCusto + Alfabética")
        ListCla.Items.Add("CentroCusto + Numérica")
        ListCla.Items.Add("LocalTrabalho + Alfabética")
        ListCla.Items.Add("LocalTrabalho + Numérica")

        ' CPF
        ListCla.Items.Add("CPF")


        ' *************************************************************************************
        ' FrmRegSel
        ' *************************************************************************************
        wws(1) = "SELEÇÃO DE FUNCIONÁRIOS"

        ' The help lines fill wws(1) to wws(5), and "FIM" is the last one written here.
        ' Preenche_Help_MENU is called at the end of Load, after all five are set.
        wws(2) = " "
        wws(3) = "1 - está tela serve para você SELECIONAR Funcionário(s)."
        wws(4) = "2 - Use os FILTROS na esquerda da Tela para reduzir os funcionários a Selecionar."

        wws(5) = "FIM"


        ' These settings go through the FrmRegSelx instance rather than Me, so they only affect
        ' the form the program displays if that global points to this same instance.
        FrmRegSelx.chkSit_AfastaNAO.Checked = False
        FrmRegSelx.chkSit_FeriasFimNAO.Checked = False
        FrmRegSelx.chkSit_FeriasIniNAO.Checked = False

        ELww = 0


        ' **************************************
        ' Filiais
        ' **************************************
        If mPara1(1) <> "S" Then
            ' The branch-office selector stays visible only when the first entry of mPara1 is
            ' exactly "S". Any other value, including empty, hides it.
            FrmRegSelx.chkSele_Filiais.Visible = False
        End If


        ' #########################################################################################
        ' VEM aqui quando SR_Menu.Muda_Proc 
        ' operacao da MENU "FICHA FUNCIONAL / IMPRIME RESCISAO"
        ' #########################################################################################
        If Opcao = "RESCISAO_IMPRIMIR" Then

            ' ************************************************************
            ' Preenche Label Operacao
            ' ************************************************************
            FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  IMPRESSÃO DA RESCISÃO"

            ' Requests a rebuild on the next Timer1 tick, in addition to the direct
            ' Preenche_FrmRegSel call below.
            FrmRegSel_Altera = 1


            ' These mParaForm slots are preset before Preenche_FrmRegSel runs in rescission mode.
            ' The rest of this block presets the other slots and the filter controls the same way.
            mParaForm(201) = ""
            mParaForm(202) = "1"
            mParaForm(203) = ""
            mParaForm(204) = ""
            mParaForm(205) = ""

            mParaForm(211) = "9"
            mParaForm(212) = "9"
            mParaForm(213) = "9"
            mParaForm(215) = "9"
            mParaForm(216) = "9"
            mParaForm(217) = "9"
            mParaForm(218) = "9"
            mParaForm(219) = "9"

            ' Datas de Seleção

            FrmRegSelx.lblSele_Demissao1.Text = FolhaUSU_DataI_Barras
            ' The demission range comes from the user's payroll period strings,
            ' FolhaUSU_DataI_Barras and FolhaUSU_DataF_Barras, so the list is limited to people
            ' dismissed in that period.
            FrmRegSelx.lblSele_Demissao2.Text = FolhaUSU_DataF_Barras

            ' The situation group is disabled with only Demitidos checked, so the user cannot
            ' widen the rescission selection to active staff or staff under notice.
            FrmRegSelx.GB_Situacao.Enabled = False
            FrmRegSelx.chkSit_Ativo.Checked = False
            FrmRegSelx.chkSit_Demitidos.Checked = True
            FrmRegSelx.chkSit_AvisoP.Checked = False


            Memo = 1 ' Permitir uso do MEMO para fazer ONCHANGES FRAMEx...
            ' enquanto esta Visible = FALSE

            ' ************************************************************
            ' Preenche
            ' ************************************************************
            Preenche_FrmRegSel()

            ' The form is filled before it is shown, so ListRegs already holds the filtered
            ' employees when it gets focus.
            FrmRegSelx.Show()
            FrmRegSelx.ListRegs.Focus()

            ' ************************************************************
            ' Configura teclado
            ' ************************************************************
            Configura_FrmRegSel()

        End If

        ' Runs for every value of Opcao, not only on the rescission path above.
        Preenche_Help_MENU()


    End Sub

    ' ********************************************************************************
    ' LIMPA Seleção UM a UM
    ' ********************************************************************************
    Private Sub cmdDesmarcar_Click(sender As Object, e As EventArgs) Handles cmdDesmarcar.Click

        ' Unlike cmdSaida_Click, this handler pushes a trace entry without popping it.
        ELLocal += 1
        LocalPro(ELLocal) = "FrmRegSel: cmdDesmarcar"

        ' Unchecks each item but leaves the items and the current selection in place.
        For z = 0 To ListRegs.Items.Count - 1
            ListRegs.SetItemChecked(z, False)
        Next

    End Sub

    ' ********************************************************************************
    ' Seleciona TODOS 
    ' ********************************************************************************
    Private Sub cmdMarcar_Click(sender As Object, e As EventArgs) Handles cmdMarcar.Click

        ELLocal += 1
        LocalPro(ELLocal) = "FrmRegSel: cmdMarcar"

        ' The defaults 0 and 99999999 together mean "no range". An empty, zero or non-numeric box
        ' leaves its default because Val returns 0 for such text.
        Dim xDe As Integer = 0
        Dim xAte As Integer = 99999999
        Dim xRegistro As Integer = 0
        Dim xLigar As Int16 = 0


        If Val(txtDe.Text) > 0 Then
            xDe = Val(txtDe.Text)
        End If

        If Val(txtAte.Text) > 0 Then
            xAte = Val(txtAte.Text)
        End If

        ' z2 remembers the index of the last item checked inside the range. It stays 0 when
        ' nothing matches.
        z2 = 0

        ' Marca tudo
        If xDe = 0 And xAte = 99999999 Then
            ' Both defaults in place mark every item. This also happens when the criterion is not
            ' numeric, because ListCla_SelectedIndexChanged then resets the boxes to "00000000"
            ' and "99999999".
            For z = 0 To ListRegs.Items.Count - 1
                ListRegs.SetItemChecked(z, True)
            Next

        Else
            ' Selecciona INTERVALO FUNCIONARIOS
            ' Primeiro Elimino TODAS
            For z = 0 To ListRegs.Items.Count - 1
                ' All marks are cleared first, so only items inside the new range stay checked.
                ListRegs.SetItemChecked(z, False)
            Next

            ' Checaedia FUNCIONARIOS SELECIONAR.
            For z = 0 To ListRegs.Items.Count - 1
                xLigar = 0
                ' Each item is selected in turn so its text can be read through ListRegs.Text. The
                ' first 8 characters are taken as the registration number.
                ListRegs.SelectedIndex = z
                xRegistro = Val(Mid(ListRegs.Text, 1, 8))

                ' Both ends of the range are inclusive. Example: De = 100 and Até = 250 with items
                ' 00000090, 00000150 and 00000300 checks only index 1 and sets z2 = 1.
                If xRegistro >= xDe And xRegistro <= xAte Then
                    xLigar = 1
                End If

                ' Para USAr FrmRegSel.ListRegs.SelectIndex NO FIM
                If xLigar = 1 Then
                    z2 = z
                End If

                ' Fim da LISTA
                If xRegistro > xAte Then
                    ' The scan stops at the first number above Até. This relies on ListRegs being
                    ' in ascending numeric order, as with the "Numérica" criterion. In the example
                    ' above, the loop leaves at index 2.
                    Exit For
                End If

                If xLigar = 1 Then
                    ListRegs.SetItemChecked(z, True)
                End If
            Next

        End If

        ' With a lower bound, the cursor lands on the last checked employee (z2). With only an
        ' upper bound, or with none, it goes to the top. An empty list is left alone.
        If xDe > 0 And ListRegs.Items.Count > 0 Then
            ListRegs.SelectedIndex = z2 ' ÚLTIMO FUNCIONÁRIO SELECIONADO..
        ElseIf ListRegs.Items.Count > 0 Then
            ListRegs.SelectedIndex = 0
        End If

    End Sub


    ' ******************************************************************************
    ' SAIDA
    ' ******************************************************************************
    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click

        ELLocal += 1
        LocalPro(ELLocal) = "FrmRegSel: cmdSaida"

        ' Empties the list and resets the selected-employee counter ELselREG before hiding, so the
        ' next visit starts without the previous selection.
        ListRegs.Items.Clear()
        ELselREG = 0

        FrmRegSelx.Hide()

        ' When the selection was opened for deleting fixed entries, the fixed-entry list on
        ' FrmMFixox is cleared and reloaded before control leaves this form.
        If Opcao = "MOV_FIXO_EXCLUSAO" Then

            FrmMFixox.ListMovFixo.Items.Clear()
            Preenche_FrmMFIXO_Inicial()

        End If

        ' mParaForm(333) records the caller. Only "FRM400" returns to Frm400x. Any other value,
        ' including empty, goes to Load_Frm200.
        If mParaForm(333) = "FRM400" Then

            Frm400x.Show()
            Frm400x.Visible = True
            Frm400x.Focus()

        Else

            Load_Frm200()

        End If

        ' Pops the trace entry pushed at the start of this handler.
        ELLocal -= 1

    End Sub

    ' ******************************************************************************
    ' Alt+A: SIT=Situação ATIVO
    ' ******************************************************************************
    Private Sub chkSit_Ativo_Click(sender As Object, e As EventArgs) Handles chkSit_Ativo.Click
        ' The three situation checkboxes only raise the flag. Timer1 rebuilds the list on its next
        ' tick.
        FrmRegSel_Altera = 1
    End Sub

    ' ******************************************************************************
    ' Alt+V: SIT=Situação AVISO PREVIO
    ' ******************************************************************************
    Private Sub chkSit_AvisoP_Click(sender As Object, e As EventArgs) Handles chkSit_AvisoP.Click
        FrmRegSel_Altera = 1
    End Sub

    ' ******************************************************************************
    ' Alt+D: SIT=Situação DEMITIDOS
    ' ******************************************************************************
    Private Sub chkSit_Demitidos_Click(sender As Object, e As EventArgs) Handles chkSit_Demitidos.Click
        FrmRegSel_Altera = 1
    End Sub

    ' *************************************************************************************
    ' Altera Critério
    ' *************************************************************************************
    Private Sub ListCla_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListCla.SelectedIndexChanged

        ' SelIm is the criterion just clicked, and j counts how many checked criteria are left
        ' once the others are unchecked.
        Dim SelIm As Integer
        Dim i As Integer
        Dim j As Integer

        SelIm = ListCla.SelectedIndex


        ' *************************************************
        ' FILTRO do Registo
        ' *************************************************
        If SelIm = 1 Then
            ' Only the numeric criterion (index 1) offers a registration range.
            lblDe.Visible = True
            txtDe.Visible = True
            lblAte.Visible = True
            txtAte.Visible = True
        Else
            lblDe.Visible = False
            txtDe.Visible = False
            lblAte.Visible = False
            txtAte.Visible = False
            ' Hidden boxes are reset to the full range, so a later "Marcar" marks every item
            ' instead of a stale interval.
            txtDe.Text = "00000000"
            txtAte.Text = "99999999"
        End If


        ' *************************************************
        ' Preciso de saber SE mudou para esse ou Constinuo com esse: Refaz Listagem
        ' *************************************************
        j = 0
        ' Keeps at most one criterion checked: any checked item other than SelIm is unchecked and
        ' uncounted. j ends at 1 only when the clicked criterion is itself checked.
        For i = 0 To ListCla.Items.Count - 1
            If ListCla.GetItemCheckState(i) = CheckState.Checked Then
                j += 1

                If SelIm <> i Then
                    ListCla.SetItemChecked(i, False)
                    j -= 1
                End If

            End If
        Next

        ' Puts the selection back on the clicked criterion after the unchecking loop.
        ListCla.SelectedIndex = SelIm

        ' The list is rebuilt only when exactly one criterion, the clicked one, remains checked.
        ' Clicking an unchecked criterion leaves j at 0 and changes nothing.
        If j = 1 Then
            FrmRegSel_Altera = 1
        End If


    End Sub

    ' ******************************************************************************
    ' Selectivo:  Admitidos
    ' ******************************************************************************
    Private Sub chkSele_Admitidos_Click(sender As Object, e As EventArgs) Handles chkSele_Admitidos.Click

        If chkSele_Admitidos.Checked = True Then

            ' Values 101 to 103 do not trigger Timer1, which rebuilds only on 1. FrmData2x is
            ' opened to take the admission date range, and the flag value tells the waiting state
            ' apart from the other date filters.
            FrmRegSel_Altera = 102

            FrmData2x.Show()
            FrmData2x.txtData2_DataI.Focus()

        Else
            ' Unchecking clears the stored admission range and rebuilds without that filter.
            lblSele_Admissao1.Text = ""
            lblSele_Admissao2.Text = ""
            FrmRegSel_Altera = 1
        End If

    End Sub

    ' ******************************************************************************
    ' Selectivo:  DEMITIDOS
    ' ******************************************************************************
    Private Sub chkSele_Demitidos_Click(sender As Object, e As EventArgs) Handles chkSele_Demitidos.Click

        If chkSele_Demitidos.Checked = True Then
            ' 103 marks a pending demission range on FrmData2x.
            FrmRegSel_Altera = 103

            FrmData2x.Show()
            FrmData2x.txtData2_DataI.Focus()

        Else
            lblSele_Demissao1.Text = ""
            lblSele_Demissao2.Text = ""
            FrmRegSel_Altera = 1
        End If

    End Sub

    ' ******************************************************************************
    ' Selectivo:  FERIAS
    ' ******************************************************************************
    Private Sub chkSele_Ferias_Click(sender As Object, e As EventArgs) Handles chkSele_Ferias.Click

        If chkSele_Ferias.Checked = True Then
            ' 101 marks a pending vacation range on FrmData2x.
            FrmRegSel_Altera = 101

            FrmData2x.Show()
            FrmData2x.txtData2_DataI.Focus()


        Else
            lblSele_Ferias1.Text = ""
            lblSele_Ferias2.Text = ""
            FrmRegSel_Altera = 1
        End If

    End Sub

    ' ******************************************************************************
    ' SELECTIVO: Centros Custo
    ' ******************************************************************************
    Private Sub chkSele_CC_Click(sender As Object, e As EventArgs) Handles chkSele_CC.Click

        ' Checking opens FrmListx as a multi-select of cost centres, configured only through
        ' mParaForm. Every slot must be written before LOAD_FrmLIST, which is called afterwards.
        If chkSele_CC.Checked = True Then

            ' ***************************************
            ' Selecionar Multi
            ' ***************************************

            '#### PARAMETROS para Frm Leitura BASE de DADOS
            mParaForm(20) = "CC"


            mParaForm(1) = "160"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"

            ' ----------------------------

            ' Titulo grid
            mParaForm(11) = "Lannelor - Selecionar um ou mais CENTROS DE CUSTO"

            ' Chamada Grid
            mParaForm(12) = "CENTROS DE CUSTO para Filtrar Funcionários" ' MOSTRAR CENTROS DE CUSTO para Selecionar UMOU MAIS

            ' The same "LISTSELE" mode is set by the cost-centre, function, workplace and bond
            ' filters.
            mParaForm(41) = "LISTSELE"

            ' Destino (Tabela ou Directorio) 
            mParaForm(80) = ""


            ' tipo de Grid: ´ 0=Tabela  1=Directorio Resumo 2=multrselect
            mParaForm(82) = "2"

            ' Carregar origem: 0=Tabela 2=Visual(NADA) 3=Directorio 
            mParaForm(83) = "2"


            '  ------------------------------------------------

            ELop += 1
            ' Pushes the caller code onto Opcao1, so the list form can tell which filter launched
            ' it. The code differs per filter.
            Opcao1(ELop) = "FRMREGSEL_CC"

            ' w1s gets the same value from each of the four list-based filters before LOAD_FrmLIST
            ' is called.
            w1s = "999999"


            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()


        Else
            FrmRegSel_Altera = 1
            ' Unchecking zeroes the count of chosen cost centres and rebuilds at once rather than
            ' waiting for the timer.
            ELselCC = 0
            Preenche_FrmRegSel()

        End If

    End Sub

    ' ******************************************************************************
    ' SELECTIVO: FUNCÕES
    ' ******************************************************************************
    Private Sub chkSele_Funcoes_Click(sender As Object, e As EventArgs) Handles chkSele_Funcoes.Click

        ' Same sequence as the cost-centre filter, but with "FUNCOES" as the source and
        ' "FRMREGSEL_FUNCAO" as the caller code.
        If chkSele_Funcoes.Checked = True Then

            ' ***************************************
            ' Selecionar Multi
            ' ***************************************

            '#### PARAMETROS para Frm Leitura BASE de DADOS
            mParaForm(20) = "FUNCOES"


            mParaForm(1) = "160"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"

            ' ----------------------------

            ' Titulo grid
            mParaForm(11) = "Lannelor - Selecionar um ou mais FUNÇÕES"

            ' Chamada Grid
            mParaForm(12) = "FUNÇÕES para Filtrar Funcionários" ' MostrarFuncoes para Selecionar UMOU MAIS

            mParaForm(41) = "LISTSELE"

            ' Destino (Tabela ou Directorio) 
            mParaForm(80) = ""


            ' tipo de Grid: ´ 0=Tabela  1=Directorio Resumo 2=multrselect
            mParaForm(82) = "2"

            ' Carregar origem: 0=Tabela 2=Visual(NADA) 3=Directorio 
            mParaForm(83) = "2"


            '  ------------------------------------------------

            ELop += 1
            Opcao1(ELop) = "FRMREGSEL_FUNCAO"

            w1s = "999999"


            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()


        Else
            FrmRegSel_Altera = 1
            ' Zeroes the chosen-function count before the rebuild, so the function filter is
            ' dropped.
            ELFuncao = 0
            Preenche_FrmRegSel()

        End If

    End Sub

    ' ******************************************************************************
    ' SELECTIVO: Locais Trabalho
    ' ******************************************************************************
    Private Sub chkSele_LT_Click(sender As Object, e As EventArgs) Handles chkSele_LT.Click

        ' Same sequence, but with grid type and load origin set to "0" (table) instead of the "2"
        ' used by the cost-centre and function filters.
        If chkSele_LT.Checked = True Then

            ' ***************************************
            ' Selecionar Multi
            ' ***************************************

            '#### PARAMETROS para Frm Leitura BASE de DADOS
            mParaForm(20) = "LT"


            mParaForm(1) = "160"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"

            ' ----------------------------

            ' Titulo grid
            mParaForm(11) = "Lannelor - Selecionar um ou mais Locais Trabalho"

            ' Chamada Grid
            mParaForm(12) = "Locais de Trabalho para Filtrar Funcionários" ' MOSTRAR LOCAIS DE TRABALHO para Selecionar UMOU MAIS

            mParaForm(41) = "LISTSELE"

            ' Destino (Tabela ou Directorio) 
            mParaForm(80) = ""


            ' tipo de Grid: ´ 0=Tabela  1=Directorio Resumo 2=multrselect
            mParaForm(82) = "0"

            ' Carregar origem: 0=Tabela 2=Visual(NADA) 3=Directorio 
            mParaForm(83) = "0"


            '  ------------------------------------------------

            ELop += 1
            Opcao1(ELop) = "FRMREGSEL_LOCALTRABALHO"

            w1s = "999999"

            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()


        Else
            FrmRegSel_Altera = 1
            ' Zeroes the chosen-workplace count before the immediate rebuild.
            ELselLT = 0
            Preenche_FrmRegSel()

        End If

    End Sub

    ' ******************************************************************************
    ' SELECTIVO: Pensoes
    '  Checkbox.Disable -> True -> Onclick
    '                     False -> AFTERUPDATE
    ' ******************************************************************************
    Private Sub chkSele_Pensao_Click(sender As Object, e As EventArgs) Handles chkSele_Pensao.Click

        ' Both branches do the same thing, so any click on this checkbox raises the flag and
        ' rebuilds the list at once, whatever chkSele_Vinculos holds.
        If chkSele_Vinculos.Checked = True Then
            FrmRegSel_Altera = 1
            Preenche_FrmRegSel()
        Else
            FrmRegSel_Altera = 1
            Preenche_FrmRegSel()
        End If

    End Sub

    ' ******************************************************************************
    ' SELECTIVO: VINCULOS
    ' ******************************************************************************
    Private Sub chkSele_Vinculos_Click(sender As Object, e As EventArgs) Handles chkSele_Vinculos.Click

        ' Same sequence as the workplace filter, with "VINCULOS" as the source and "CENTRO" in
        ' mParaForm(1) where the other filters put "160".
        If chkSele_Vinculos.Checked = True Then

            ' ***************************************
            ' Selecionar Multi
            ' ***************************************

            '#### PARAMETROS para Frm Leitura BASE de DADOS
            mParaForm(20) = "VINCULOS"


            mParaForm(1) = "CENTRO"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"

            ' ----------------------------

            ' Titulo grid
            mParaForm(11) = "Lannelor - Selecionar um ou mais VINCULOS"

            ' Chamada Grid
            mParaForm(12) = "VINCULOS para Filtrar Funcionários" ' MOSTRAR VINCULOS para Selecionar UMOU MAIS

            mParaForm(41) = "LISTSELE"

            ' Destino (Tabela ou Directorio) 
            mParaForm(80) = ""


            ' tipo de Grid: ´ 0=Tabela  1=Directorio Resumo 2=multrselect
            mParaForm(82) = "0"

            ' Carregar origem: 0=Tabela 2=Visual(NADA) 3=Directorio 
            mParaForm(83) = "0"

            '  ------------------------------------------------

            ELop += 1
            Opcao1(ELop) = "FRMREGSEL_VINCULO"

            w1s = "999999"

            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
            ' Besides Show and Focus, this path also sets Visible and calls Activate to bring
            ' FrmListx to the front.
            FrmListx.Visible = True
            FrmListx.Activate()



        Else
            ' Zeroes the chosen-bond count and rebuilds at once.
            ELselVINC = 0
            FrmRegSel_Altera = 1
            Preenche_FrmRegSel()

        End If

    End Sub
    ''' <summary>
    ''' Polls the shared flag: a rebuild happens only when FrmRegSel_Altera is exactly 1. The
    ''' date-pending values 101 to 103 and any other value are ignored.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' **********************************
        ' Neste Timer corre TODOS os ARRAYs para ListRegs
        ' **********************************
        If FrmRegSel_Altera = 1 Then
            Preenche_FrmRegSel()
        End If

    End Sub

    ' ******************************************************************************
    ' SELECIONAR 1 a 1
    ' ******************************************************************************

    Private Sub chkSele_1a1_Limpa_Click(sender As Object, e As EventArgs) Handles chkSele_1a1_Limpa.Click

        ' Empties ListRegs before the one-by-one pick, so FrmFun1x starts from an empty selection.
        ListRegs.Items.Clear()

        ' Once a one-by-one pick has been started, the "keep previous" variant becomes available.
        FrmRegSelx.chkSele_1a1_Conserva.Enabled = True

        ' The "FRMREGSEL-LIMPA" code on Opcao1 tells FrmFun1x that this pick started from a
        ' cleared list.
        ELop += 1
        Opcao1(ELop) = "FRMREGSEL-LIMPA"

        FrmFun1x.Show()

        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) 1 a 1"

        FrmFun1x.TxtRegistro.Focus()

    End Sub

    ''' <summary>
    ''' Same as the clearing variant, but ListRegs is left intact, and the "FRMREGSEL-CONSERVA" code
    ''' tells FrmFun1x to add to the current selection.
    ''' </summary>
    Private Sub chkSele_1a1_Conserva_Click(sender As Object, e As EventArgs) Handles chkSele_1a1_Conserva.Click

        ELop += 1
        Opcao1(ELop) = "FRMREGSEL-CONSERVA"

        FrmFun1x.Show()

        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) 1 a 1 Conservando os Anteriores"

        FrmFun1x.TxtRegistro.Focus()

    End Sub

End Class
