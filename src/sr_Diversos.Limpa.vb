' Resets one form at a time to a blank or default state: text boxes emptied, check boxes and
' checked lists unmarked, lists cleared, and some labels set back to fixed prompts. Four helpers
' walk controls: LimparTextBoxes and PreencherTextBoxes recurse through nested containers,
' Limpa_Marcas unchecks a list's items, and Limpa_Verba_Marcas unmarks every CheckBox under a
' control. Each form routine records its name in LocalPro at depth ELLocal on entry and lowers
' ELLocal on exit, never below zero. A few routines also reset shared globals (selection counts,
' Acesso_ flags, mParaForm, wClaOpcoes), and Limpa_FrmFun2 seeds default lines from the QtdReg1_
' counts and mQtdRegU.
Partial Module sr_Diversos

    ' Rotinas Limpa_: esvaziam os campos que o Preenche_ (ou a digitação) da tela preencheu, para
    ' que a próxima operação comece com a tela em branco.

    ''' <summary>
    ''' Esvazia todas as caixas de texto do formulário ou grupo recebido, inclusive as que estão
    ''' dentro de grupos.
    ''' </summary>
    Public Sub LimparTextBoxes(ByVal wContainer As System.Windows.Forms.Control)
        ' Only direct children are visited here; an empty container makes the loop do nothing.
        ' Deeper levels are reached through the recursion below.
        For Each wCtrl As System.Windows.Forms.Control In wContainer.Controls
            If TypeOf wCtrl Is TextBox Then
                DirectCast(wCtrl, TextBox).Text = ""
            End If
            ' Descends into any control that has children, such as group boxes and panels, so text
            ' boxes at any depth are cleared; without it only the top-level boxes would be
            ' emptied.
            If wCtrl.HasChildren Then LimparTextBoxes(wCtrl)
        Next
    End Sub

    ''' <summary>
    ''' Completa com "0,00" as caixas de texto de valor ainda vazias (as txtValor...) do formulário,
    ''' para que a linha montada com elas tenha todas as colunas.
    ''' </summary>
    Public Sub PreencherTextBoxes(ByVal wContainer As System.Windows.Forms.Control)
        For Each wCtrl As System.Windows.Forms.Control In wContainer.Controls
            If TypeOf wCtrl Is TextBox Then
                ' The prefix test upper-cases the first eight characters, so "txtValorINSS" and
                ' "TXTVALOR1" both match; shorter names just fail the test. RTrim makes a box
                ' holding only spaces count as empty, so "   " becomes "0,00" while "12,50" is
                ' kept.
                If UCase(Mid(wCtrl.Name, 1, 8)) = "TXTVALOR" And RTrim(wCtrl.Text) = "" Then wCtrl.Text = "0,00"
            End If
            If wCtrl.HasChildren Then PreencherTextBoxes(wCtrl)
        Next
    End Sub

    ''' <summary>
    ''' Desmarca todos os itens de uma lista de marcação.
    ''' </summary>
    Friend Sub Limpa_Marcas(ByVal wLista As CheckedListBox)
        ' For an empty list the range is 0 To -1 and nothing runs. Items are kept and only their
        ' checked state is removed, unlike Items.Clear used elsewhere in this module.
        For z9 As Integer = 0 To wLista.Items.Count - 1
            wLista.SetItemChecked(z9, False)
        Next
    End Sub

    Public Sub Limpa_Frm400()
        ' Pushes this routine's name onto the LocalPro trail at a new depth; the matching
        ' decrement at the end pops it, so the two must stay paired on every path out of the
        ' routine.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_Frm400"

        ' Linhas 401 a 404 (classificação, funcionários e período) voltam ao padrão.
        Frm400x.chk401.Checked = False : Frm400x.chk402.Checked = False
        Frm400x.chk403.Checked = False : Frm400x.chk404.Checked = False
        Frm400x.chk401.Enabled = True : Frm400x.chk402.Enabled = True
        Frm400x.chk403.Enabled = True : Frm400x.chk404.Enabled = True
        Frm400x.lbl401b.Text = ""
        Frm400x.lbl402b.Text = ""
        Frm400x.lbl403b.Text = ""
        ' Unlike its neighbours, this label is not blanked; it shows the current period as the
        ' start and end strings joined by " a ".
        Frm400x.lbl404b.Text = FolhaUSU_DataI_Barras & " a " & FolhaUSU_DataF_Barras

        ' Linhas 405 a 442: desmarcadas, sem texto e escondidas até o Preenche_Frm400.
        For wLinha As Integer = 405 To 442
            ' Searching with True also looks inside nested containers, and an absent name yields
            ' an empty array, so numbers with no checkbox (for example "chk417" if none exists)
            ' are skipped instead of failing. A control found under such a name must be a
            ' CheckBox, or DirectCast throws.
            Dim wChk() As System.Windows.Forms.Control = Frm400x.Controls.Find("chk" & CStr(wLinha), True)
            If wChk.Length > 0 Then
                DirectCast(wChk(0), CheckBox).Checked = False
                ' Re-enabled while hidden so that a line disabled in an earlier run is usable
                ' again once it is shown.
                wChk(0).Enabled = True
                wChk(0).Visible = False
            End If
            For Each wSufixo As String In New String() {"a", "b"}
                Dim wLbl() As System.Windows.Forms.Control = Frm400x.Controls.Find("lbl" & CStr(wLinha) & wSufixo, True)
                If wLbl.Length > 0 Then
                    wLbl(0).Text = ""
                    wLbl(0).Visible = False
                End If
            Next
        Next
        ' Set after the loop because the loop has just blanked lbl442b; placed before it, the text
        ' would be wiped. The label stays hidden, since the loop also set Visible to False.
        Frm400x.lbl442b.Text = "TODOS"

        ' The company-wide choice, PDF option, e-mail button, text box, list and wait label all go
        ' back to unchecked, empty or hidden.
        Frm400x.chkTodasEmpresas.Checked = False
        Frm400x.chkTodasEmpresas.Visible = False
        Frm400x.chkPDF.Checked = False
        Frm400x.cmdeMail.Visible = False
        Frm400x.txt400.Text = ""
        Frm400x.txt400.Visible = False
        Frm400x.List400w.Items.Clear()
        Frm400x.List400w.Visible = False
        Frm400x.lblAguarde.Visible = False

        ' Slot 333 of mParaForm is emptied together with the form.
        mParaForm(333) = ""
        ' The employees chosen (mselREG, ELselREG) end with their job: only those of 2-S-2 stay for
        ' the next operations (kept in Frm200x.Selecao_REG until 2-S-1 empties them).
        ELselREG = UBound(Frm200x.Selecao_REG) : Array.Copy(Frm200x.Selecao_REG, mselREG, ELselREG + 1)
        ' The lists chosen in the lines (cost centres, branches, workplaces, links) start empty too.
        ELselCC = 0 : ELselFilial = 0 : ELselLT = 0 : ELselVINC = 0

        ' The clamp keeps the depth at zero or above even when pops outnumber pushes, so the next
        ' push writes LocalPro(1) rather than a negative index.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Only the employee list, the value-transport label and the daily-quantity box are reset; the
    ''' box and its label are also hidden.
    ''' </summary>
    Public Sub Limpa_Campos_FrmFunVT()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_Campos_FrmFunVT"

        FrmFunVTx.ListREG.Items.Clear()
        FrmFunVTx.lblValeT2.Text = ""
        FrmFunVTx.txtQtdDia.Text = ""
        FrmFunVTx.txtQtdDia.Visible = False
        FrmFunVTx.lblQtd.Visible = False

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Account fields and the message are blanked, while ListTipoConta keeps its items and only
    ''' loses its checks through Limpa_Marcas.
    ''' </summary>
    Public Sub Limpa_FrmBanco()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmBanco"

        FrmBancox.lblBanco2.Text = ""
        FrmBancox.txtAgencia.Text = ""
        FrmBancox.txtAgenciaDV.Text = ""
        FrmBancox.txtConta.Text = ""
        FrmBancox.txtContaDAC.Text = ""
        FrmBancox.txtContaC2.Text = ""
        FrmBancox.txtConvenio.Text = ""
        FrmBancox.lblMensag.Text = ""
        Limpa_Marcas(FrmBancox.ListTipoConta)

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmCC()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmCC"

        FrmCCx.txtCodigo.Text = ""
        FrmCCx.txtNome.Text = ""
        ' The code box is re-enabled so a new code can be typed.
        FrmCCx.txtCodigo.Enabled = True
        FrmCCx.lblTomador.Text = ""
        FrmCCx.lblEsocial_Tab10_TipoLotacao2.Text = ""
        FrmCCx.lblEsocial_Tab23_FatoresRisco2.Text = ""
        FrmCCx.txtCNPJ_Contratante.Text = ""
        FrmCCx.txtCNPJ_Proprietario.Text = ""
        FrmCCx.chkFPAS_CC.Checked = False

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmCI()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmCI"

        ' Besides emptying the text boxes, the cost-centre and branch labels get fixed "no link"
        ' texts rather than blank.
        FrmCIx.txtNome.Text = ""
        FrmCIx.txtCPF.Text = ""
        FrmCIx.txtPIS.Text = ""
        FrmCIx.txtCIM.Text = ""
        FrmCIx.txtDepIR.Text = ""
        FrmCIx.txtCBO.Text = ""
        FrmCIx.txtDataCad.Text = ""
        FrmCIx.txtDataNasc.Text = ""
        FrmCIx.chkPIS.Checked = False
        FrmCIx.chkCat11.Checked = False
        FrmCIx.chkCat13.Checked = False
        FrmCIx.chkCat15.Checked = False
        FrmCIx.chkCat741.Checked = False
        FrmCIx.ChkEmpresa.Checked = False
        FrmCIx.chkFeminino.Checked = False
        FrmCIx.chkMasculino.Checked = False
        FrmCIx.chkCC.Checked = False
        FrmCIx.chkFilial.Checked = False
        FrmCIx.lblCC2.Text = "Sem Vínculo com Centro de Custo"
        FrmCIx.lblFilial2.Text = "Sem Vínculo com Filial"
        ' Setting -1 removes the selection from the degree list without removing its items.
        FrmCIx.ListGrauI.SelectedIndex = -1

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmCiO()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmCiO"

        FrmCiOx.lblCI.Text = ""
        FrmCiOx.txtCNPJ.Text = ""
        FrmCiOx.txtValor.Text = ""
        FrmCiOx.txtINSS.Text = ""
        FrmCiOx.txtIRRF.Text = ""

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmContabil()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmContabil"

        ' The branch and cost-centre labels are reset to texts starting with zero codes that read
        ' as "all" instead of being blanked.
        FrmContabilx.txtCodigoConta.Text = ""
        FrmContabilx.txtNomeConta.Text = ""
        FrmContabilx.txtHistorico.Text = ""
        FrmContabilx.txtHistPadrao.Text = ""
        FrmContabilx.txtRateio.Text = ""
        FrmContabilx.chkLiquido.Checked = False
        FrmContabilx.chkLiquido_Ferias.Checked = False
        FrmContabilx.chkLiquido_Rescisao.Checked = False
        FrmContabilx.chkINSS_DEB.Checked = False
        FrmContabilx.chkINSS_CRE.Checked = False
        FrmContabilx.chkFGTS_DEB.Checked = False
        FrmContabilx.chkFGTS_CRE.Checked = False
        FrmContabilx.chkFGTS_RESCISAO.Checked = False
        FrmContabilx.chkFilial.Checked = False
        FrmContabilx.chkCC.Checked = False
        FrmContabilx.lblFilial.Text = "0000-00 = TODAS AS FILIAIS"
        FrmContabilx.lblCC.Text = "000 = Para TODOS os Centros de Custo"

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmDEP()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmDEP"

        ' The field clearing is done by Limpa_Campos_FrmDEP first; then the degree list is
        ' unmarked and the operator label gets its prompt back.
        Call Limpa_Campos_FrmDEP()
        Limpa_Marcas(FrmDEPx.ListGrau)
        FrmDEPx.lblPlanoSaude_Operadora.Text = "Clique AQUI para escolher a Operadora do Plano de Saúde"

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmEndereco()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmEndereco"

        FrmEnderecox.txtEndereco.Text = ""
        FrmEnderecox.txtNumero.Text = ""
        FrmEnderecox.txtComplemento.Text = ""
        FrmEnderecox.txtCEP.Text = ""
        FrmEnderecox.txtUF.Text = ""
        FrmEnderecox.txtDDD.Text = ""
        FrmEnderecox.txtFoneFixo.Text = ""
        FrmEnderecox.txtFoneCEL.Text = ""
        FrmEnderecox.txteMail.Text = ""
        ' Bairro e cidade se escolhem clicando no rótulo, que volta ao convite.
        FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
        FrmEnderecox.lblCidade1.Text = "Clique AQUI para Escolher a Cidade"
        ' Both Acesso_ values are set to zero together with the labels they go with.
        Acesso_Bairro1 = 0
        Acesso_Cidade1 = 0

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmFeriado()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmFeriado"

        FrmFeriadox.txtData.Text = ""
        FrmFeriadox.chkTipoData.Checked = False
        FrmFeriadox.lblCidade2.Text = ""
        ' Both city labels are hidden and the button text returns to its linking prompt.
        FrmFeriadox.lblCidade1.Visible = False
        FrmFeriadox.lblCidade2.Visible = False
        FrmFeriadox.cmdCidade.Text = "VINCULAR  uma  CIDADE  ao  FERIADO"

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmFolha()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmFolha"

        ' The three totals lists are emptied, not just unchecked.
        FrmFolhax.lblFolha2.Text = ""
        FrmFolhax.lblSM2.Text = ""
        FrmFolhax.lblPerFaltas2.Text = ""
        FrmFolhax.chkTipoN.Checked = False
        FrmFolhax.chkTipo1.Checked = False
        FrmFolhax.chkTipoA.Checked = False
        FrmFolhax.chkFolhaComplementar.Checked = False
        FrmFolhax.ListINSS.Items.Clear()
        FrmFolhax.ListIRRF.Items.Clear()
        FrmFolhax.ListSF.Items.Clear()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmFun2()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmFun2"

        ' Clears every list first, then adds the default lines below; the order matters, since
        ' adding before clearing would leave only empty lists.
        FrmFun2x.txtREG.Text = ""
        FrmFun2x.ListDadosI.Items.Clear()
        FrmFun2x.ListDoc.Items.Clear()
        FrmFun2x.ListEndereco.Items.Clear()
        FrmFun2x.ListEsocial.Items.Clear()
        FrmFun2x.ListVariavel1.Items.Clear()
        FrmFun2x.ListVariavel2.Items.Clear()
        FrmFun2x.ListVariavel3.Items.Clear()
        FrmFun2x.ListOutros.Items.Clear()
        FrmFun2x.ListMovFixo.Items.Clear()

        ' The lines a new registration starts with, in the positions the inclusion reads (code
        ' first; "000000" or "???" until chosen). A filial, centre, place, schedule, union or hours
        ' that is the only one recorded (Verifica_Qtd_Filial_CC_LT_Sindicato_Horario) is already in.
        FrmFun2x.ListVariavel1.Items.Add(IIf(QtdReg1_Filial = 1, mQtdRegU(1), "000000 - Filial ??????"))
        ' IIf evaluates both branches, so mQtdRegU(2) is read even when the count is not 1, and
        ' that index must exist. With QtdReg1_CC = 1 the stored line is used; with 0 or 3 the
        ' placeholder is added.
        FrmFun2x.ListVariavel1.Items.Add(IIf(QtdReg1_CC = 1, mQtdRegU(2), "000000 - Centro Custo ??????"))
        FrmFun2x.ListVariavel1.Items.Add(IIf(QtdReg1_LT = 1, mQtdRegU(3), "000000 - Local de Trabalho ??????"))
        FrmFun2x.ListVariavel1.Items.Add(IIf(QtdReg1_Horario = 1, mQtdRegU(4), "000000 - Horário ??????"))
        FrmFun2x.ListVariavel2.Items.Add(IIf(QtdReg1_SIND = 1, mQtdRegU(5), "000000 - Sindicato ??????"))
        ' The function line is always the placeholder; no count is checked for it.
        FrmFun2x.ListVariavel2.Items.Add("000000 - Função ??????")
        FrmFun2x.ListVariavel2.Items.Add("Salário: R$ 0,00")
        ' Each part is chosen separately: with QtdReg1_HorasMes = 1 and QtdReg1_HorasSem = 2 the
        ' line reads "Horas Trab Mes/Semana: " plus mQtdRegU(6) plus "/??".
        FrmFun2x.ListVariavel2.Items.Add("Horas Trab Mes/Semana: " & IIf(QtdReg1_HorasMes = 1, mQtdRegU(6), "???") & "/" & IIf(QtdReg1_HorasSem = 1, mQtdRegU(7), "??"))
        FrmFun2x.ListVariavel2.Items.Add("Tipo de Salário: M - Mensalista")
        FrmFun2x.ListVariavel3.Items.Add("Periculosidade: 0,00%")
        FrmFun2x.ListVariavel3.Items.Add("Insalubridade:  0,00%")
        FrmFun2x.ListVariavel3.Items.Add("Risco de Vida:  0,00%")
        FrmFun2x.ListOutros.Items.Add("000 - Vínculo ??????")
        FrmFun2x.ListOutros.Items.Add("0 - Agente Nocivo")
        FrmFun2x.ListOutros.Items.Add("000 = PAGAMENTO NO CAIXA DA EMPRESA")
        FrmFun2x.ListOutros.Items.Add("Vale Transporte: NENHUM")
        FrmFun2x.ListOutros.Items.Add("Contrato de Experiencia: NÃO")
        FrmFun2x.ListEsocial.Items.Add("000 - Categoria eSocial ??????")

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmFun5()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmFun5"

        ' Both lists, the date labels, the new-value box, the notice and the three check boxes are
        ' all reset.
        FrmFun5x.ListREG.Items.Clear()
        FrmFun5x.ListDados.Items.Clear()
        FrmFun5x.lblData2.Text = ""
        FrmFun5x.lblData22.Text = ""
        FrmFun5x.lblNova2.Text = ""
        FrmFun5x.txtNovo.Text = ""
        FrmFun5x.lblAviso.Text = ""
        FrmFun5x.chkFun5a.Checked = False
        FrmFun5x.chkFun5b.Checked = False
        FrmFun5x.chkSalarioInicial.Checked = False

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmFuncao()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmFuncao"

        FrmFuncaox.txtNome.Text = ""
        FrmFuncaox.txtCBO.Text = ""
        FrmFuncaox.txtRequisitos.Text = ""
        FrmFuncaox.txtAtividades.Text = ""
        FrmFuncaox.txtSalario.Text = ""
        FrmFuncaox.ChkEmpresa.Checked = False

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmGeraR()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmGeraR"

        FrmGeraRx.txtCabecalho.Text = ""
        FrmGeraRx.txtDataBase.Text = ""
        FrmGeraRx.txtEspacoEntre.Text = ""
        FrmGeraRx.ListCampos.Items.Clear()
        FrmGeraRx.ListEspaco.Items.Clear()
        FrmGeraRx.ListFiltros.Items.Clear()
        ' The total-space label returns to "0", not blank.
        FrmGeraRx.lblTotalEspaco2.Text = "0"
        FrmGeraRx.lblCla2.Text = ""
        FrmGeraRx.chkZero.Checked = False
        FrmGeraRx.chkCabecMesAno.Checked = False
        FrmGeraRx.chkPagina.Checked = False
        FrmGeraRx.chkLinhaTracos.Checked = False
        FrmGeraRx.chkLinhaBranco.Checked = False
        FrmGeraRx.chkGravar.Checked = False
        FrmGeraRx.chkPaisagem.Checked = False
        FrmGeraRx.chkCabec.Checked = False
        FrmGeraRx.chkTodasEmpresas.Checked = False
        FrmGeraRx.chkTXT1.Checked = False
        FrmGeraRx.chkTXT2.Checked = False
        FrmGeraRx.chkTXT3.Checked = False
        FrmGeraRx.chkTXT4.Checked = False
        ' The shared wClaOpcoes string is emptied along with lblCla2.
        wClaOpcoes = ""

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmMFixo()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmMFixo"

        FrmMFixox.lblVerba.Text = ""
        FrmMFixox.txtFolhaInicio.Text = ""
        FrmMFixox.txtDataFinal.Text = ""
        FrmMFixox.txtValor.Text = ""
        FrmMFixox.txtQTD.Text = ""
        FrmMFixox.txtQtdParcelas_Processadas.Text = ""
        FrmMFixox.chkPercentual.Checked = False
        FrmMFixox.chkData.Checked = False
        FrmMFixox.chkQTD.Checked = False
        FrmMFixox.chkTempo.Checked = False
        FrmMFixox.chkAdmissao.Checked = False
        FrmMFixox.chkDemissao.Checked = False
        FrmMFixox.chkTudoFerias.Checked = False
        FrmMFixox.chkFilial.Checked = False
        FrmMFixox.chkCC.Checked = False
        FrmMFixox.chkLT.Checked = False
        FrmMFixox.chkFuncao.Checked = False
        FrmMFixox.chkSindicato.Checked = False
        FrmMFixox.lblFilial.Text = ""
        ' These four lists are emptied, while the vacation and leave lists below keep their items
        ' and only lose their checks.
        FrmMFixox.ListCC.Items.Clear()
        FrmMFixox.ListLT.Items.Clear()
        FrmMFixox.ListFuncao.Items.Clear()
        FrmMFixox.ListSindicato.Items.Clear()
        Limpa_Marcas(FrmMFixox.ListMovFixo_FERIAS)
        Limpa_Marcas(FrmMFixox.ListMovFixo_AFASTA)

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmMFixo_Vinculos()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmMFixo_Vinculos"

        ' The links list and its count ELselVINC are reset together; Limpa_Frm400 also zeroes
        ' ELselVINC.
        FrmMFixox.ListVinculos.Items.Clear()
        ELselVINC = 0

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmMovA()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmMovA"

        FrmMovAx.lblAviso.Text = ""
        FrmMovAx.lblMov_Lote2.Text = ""
        FrmMovAx.lblMov_Complemento.Text = ""
        FrmMovAx.lblMOV_Valor.Text = ""
        ' The employee list and the movement checklist are emptied.
        FrmMovAx.ListREGS.Items.Clear()
        FrmMovAx.ListChkMOV.Items.Clear()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmMovI()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmMovI"

        FrmMovIx.lblMov_Verba2.Text = ""
        FrmMovIx.lblMov_Lote2.Text = ""
        FrmMovIx.lblMOV_Complemento.Text = ""
        FrmMovIx.lblMov_Mensagem.Text = ""
        FrmMovIx.txtMOV_QTD.Text = ""
        FrmMovIx.txtMOV_VALOR.Text = ""
        FrmMovIx.txtMov_Dias.Text = ""
        FrmMovIx.ListMov.Items.Clear()
        FrmMovIx.chkComplemento.Checked = False
        FrmMovIx.chkAdiantamento.Checked = False

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmMovT()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmMovT"

        FrmMovTx.lblVerbaOrigem.Text = ""
        FrmMovTx.lblFolhaOrigem.Text = ""
        FrmMovTx.lblVerbaDestino.Text = ""
        FrmMovTx.lblFator.Text = ""
        FrmMovTx.lblLote.Text = ""
        FrmMovTx.ListMovT.Items.Clear()
        FrmMovTx.chkTotal.Checked = False

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmOutrasFontes()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmOutrasFontes"

        FrmOutrasFontesx.txtCNPJ.Text = ""
        FrmOutrasFontesx.txtValorTotal.Text = ""
        FrmOutrasFontesx.txtValorINSS.Text = ""
        FrmOutrasFontesx.txtPrazo.Text = ""
        FrmOutrasFontesx.chkPrazo1Mes.Checked = False
        FrmOutrasFontesx.chkPrazoNmeses.Checked = False
        FrmOutrasFontesx.ListJaExiste.Items.Clear()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmPensaoDEP()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmPensaoDEP"

        FrmPensaoDEPx.txtData.Text = ""
        FrmPensaoDEPx.ListDEP.Items.Clear()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmProcessos()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmProcessos"

        FrmProcessosx.txtNumProcesso.Text = ""
        FrmProcessosx.txtData.Text = ""
        FrmProcessosx.txtUF.Text = ""
        FrmProcessosx.txtVara.Text = ""
        FrmProcessosx.txtCodIndSusp.Text = ""
        FrmProcessosx.chkDeposito.Checked = False
        ' The four checked lists keep their items; only the checks are removed.
        Limpa_Marcas(FrmProcessosx.ListTipo)
        Limpa_Marcas(FrmProcessosx.ListAutor)
        Limpa_Marcas(FrmProcessosx.ListDecisao)
        Limpa_Marcas(FrmProcessosx.ListMateria)

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmRescisao()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmRescisao"

        FrmRescisaox.lbldatademissao2.Text = ""
        FrmRescisaox.lblDataAdmissao2.Text = ""
        FrmRescisaox.lblMotivo2.Text = ""
        FrmRescisaox.lblDataAvisoP2.Text = ""
        FrmRescisaox.lblMaiorRem2.Text = ""
        FrmRescisaox.lblMaiorRem132.Text = ""
        FrmRescisaox.lblFeriasPG2.Text = ""
        FrmRescisaox.lblFeriasPA2.Text = ""
        FrmRescisaox.lblTotalProv2.Text = ""
        FrmRescisaox.lblTotalDesc2.Text = ""
        FrmRescisaox.lblLiquido2.Text = ""
        FrmRescisaox.lblGravada.Text = ""
        ' All five result lists are emptied along with the labels above.
        FrmRescisaox.ListREG.Items.Clear()
        FrmRescisaox.ListPensao.Items.Clear()
        FrmRescisaox.ListProventos.Items.Clear()
        FrmRescisaox.ListDescontos.Items.Clear()
        FrmRescisaox.ListBases.Items.Clear()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmSind()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmSind"

        FrmSindX.txtSind0.Text = ""
        FrmSindX.TxtSind1.Text = ""
        FrmSindX.txtSind2.Text = ""
        FrmSindX.txtSind3.Text = ""
        FrmSindX.ChkEmpresa.Checked = False

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmTABTAB()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmTABTAB"

        FrmTABTABx.txtTAB1.Text = ""
        FrmTABTABx.txtTAB2.Text = ""
        FrmTABTABx.txtTAB3.Text = ""
        FrmTABTABx.txtDescLocal.Text = ""
        FrmTABTABx.txtCNPJ_CPF.Text = ""
        FrmTABTABx.chkLocal.Checked = False
        FrmTABTABx.chkPlanoDep.Checked = False
        FrmTABTABx.chkPlanoFun.Checked = False
        FrmTABTABx.lblFatorRisco.Text = ""
        FrmTABTABx.lblFilial.Text = ""
        FrmTABTABx.lblMensag.Text = ""
        ' Acesso_TABTAB is set to zero together with the fields.
        Acesso_TABTAB = 0

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmToma()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmToma"

        FrmTomax.txtCNPJ.Text = ""
        FrmTomax.txtNome.Text = ""
        FrmTomax.lblEndereco1.Text = ""
        FrmTomax.lblEndereco2.Text = ""

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Limpa_FrmVerba()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmVerba"

        FrmVerbax.lblVerba_Numero2.Text = ""
        FrmVerbax.txtVerba_NomeC.Text = ""
        FrmVerbax.txtVerba_NomeR.Text = ""
        FrmVerbax.txtPercentual.Text = ""
        FrmVerbax.lblEsocial.Text = ""
        FrmVerbax.ListVerbasBase.Items.Clear()
        FrmVerbax.ListContas.Items.Clear()
        ' Todas as marcações da verba (sinal, unidade, incidências, receitas, contas) desmarcadas.
        For Each wGrupo As System.Windows.Forms.Control In FrmVerbax.Controls
            ' Each top-level control is passed on its own, so checkboxes sitting directly on the
            ' form and those inside groups at any depth are both reached.
            Limpa_Verba_Marcas(wGrupo)
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub Limpa_Verba_Marcas(ByVal wCtrl As System.Windows.Forms.Control)
        ' The control itself is tested before its children, which is why the caller can pass
        ' top-level controls directly; controls of other types are left as they are.
        If TypeOf wCtrl Is CheckBox Then DirectCast(wCtrl, CheckBox).Checked = False
        ' There is no HasChildren test here: a control without children has an empty Controls
        ' collection, so the loop simply does nothing.
        For Each wFilho As System.Windows.Forms.Control In wCtrl.Controls
            Limpa_Verba_Marcas(wFilho)
        Next
    End Sub

End Module
