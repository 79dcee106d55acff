' Event handlers for this report-options form. Each one fills the shared mParaForm slots and flags
' from the current Opcao before opening another form. chk401 builds a string of two-digit sorting
' codes and opens the list form. chk402 opens the single-employee entry form when ticked, or
' clears the choice when unticked. chk403 presets the employee-selection form for the running
' Opcao, fills it while the database flag and busy notice are active, then shows it and hides this
' form. Both forms that are opened get "FRM400" pushed onto Opcao1 at the next ELop index.
Partial Public Class Frm400
    Inherits System.Windows.Forms.Form

    Private Sub chk401_Click(sender As Object, e As EventArgs) Handles chk401.Click
        '---> Para Relatórios
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "600"
        mParaForm(3) = "00"
        mParaForm(4) = "340"
        mParaForm(11) = "OPÇÕES DE CLASSIFICAÇÃO"
        mParaForm(12) = "Escolher uma Classificação"
        mParaForm(20) = "CLASSIFICACAO"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "1"
        mParaForm(83) = "1"

        ' wClaOpcoes is a run of two-digit codes that always starts with 01 and 02. For example,
        ' if mPara1(2) starts with "S" and Opcao is "RELATO_FOLHA" with mPara1(4) starting with
        ' "S", the result is "0102" & "0304" & "212223" & "8182", which is the codes
        ' 01,02,03,04,21,22,23,81,82.
        wClaOpcoes = "0102"
        ' Only the first character of each mPara1 entry is tested; an empty entry gives "" and
        ' adds nothing.
        If Mid(mPara1(2), 1, 1) = "S" Then wClaOpcoes = wClaOpcoes + "0304"
        If Mid(mPara1(3), 1, 1) = "S" Then wClaOpcoes = wClaOpcoes + "0506"
        If Mid(mPara1(1), 1, 1) = "S" Then wClaOpcoes = wClaOpcoes + "0708"
        '*** Atencao ==> Coloque a Partir dos numeros 21 em diante, somente campos de fichas
        If Opcao = "RELATO_FOLHA" Then
            wClaOpcoes = wClaOpcoes + "212223"
            If Mid(mPara1(4), 1, 1) = "S" Then wClaOpcoes = wClaOpcoes + "8182"
        End If
        If Opcao = "RELATO_FF" Then wClaOpcoes = wClaOpcoes + "20"
        '*** RELATÓRIO DE FICHAS CADASTRAIS / DEPENDENTES DOS PLANOS DE SAUDE
        If Opcao = "CAD_DEP_PLANOSAUDE_LISTAGEM" Then wClaOpcoes = "0102030420"
        If Opcao = "CAD_VERBA_LISTA" Then wClaOpcoes = "4151"
        If Opcao = "EVENTOS_SALARIOS_LISTAGEM" Then wClaOpcoes = wClaOpcoes + "31323334"

        If Opcao = "FERIAS_RELATO_VENCIDAS" Then wClaOpcoes = wClaOpcoes + "23616263646566"

        If Opcao = "MOV_FIXO_LISTAGEM" Then wClaOpcoes = "0242"

        If Opcao = "RELATO_LIQUIDOS" Then wClaOpcoes = wClaOpcoes + "36373839"

        If Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS" Then wClaOpcoes = wClaOpcoes + "1112"
        If Opcao = "LISTAGEM_EVENTUAIS_DEMITIDOS" Then wClaOpcoes = wClaOpcoes + "1617"

        If Opcao = "RAIS_MULTARESCISORIA" Then wClaOpcoes = wClaOpcoes + "1617"

        ' ELop is raised before the write, so "FRM400_CLASSIFICA" goes into the next free Opcao1
        ' index.
        ELop = ELop + 1
        Opcao1(ELop) = "FRM400_CLASSIFICA"
        ' The code string and the mParaForm slots are all set before the list form is loaded and
        ' filled.
        Call LOAD_FrmLIST()
        Call Preenche_Frm400_ListCLA()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub chk402_Click(sender As Object, e As EventArgs) Handles chk402.Click

        ' The selected register and its label are cleared first, so an earlier pick never survives
        ' either branch.
        ELselREG = 0
        lbl402b.Text = ""
        If chk402.CheckState = CheckState.Checked Then

            '################ Entrar com o Funcionário ####################################################################

            '*** Nao deve chamar tela LIST
            BotaoVOLTAR = ""
            lbl403b.Text = ""
            ELselREG = 0
            ELop = ELop + 1
            Opcao1(ELop) = "FRM400"
            ' Slot 333 holds "FRM400" only while a choice from this form is pending; both the
            ' untick branch here and chk403 set it back to "".
            mParaForm(333) = "FRM400"
            FrmFun1x.Show()
            FrmFun1x.TxtRegistro.Focus()
        Else

            ' For this one option, unticking frees chk404 and chk406 again.
            If Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_SALARIO" Then
                Frm400x.chk404.Enabled = True
                Frm400x.chk406.Enabled = True
            End If
            mParaForm(333) = ""
            ELselREG = 0
            Frm400x.lbl402b.Text = ""

        End If
    End Sub

    Private Sub chk403_Click(sender As System.Object, e As System.EventArgs) Handles chk403.Click

        ' These resets run before the state test, so both ticking and unticking start with no
        ' selected register and slot 333 empty.
        ELselREG = 0
        lbl403b.Text = ""
        mParaForm(333) = ""
        If chk403.CheckState = CheckState.Checked Then
            ELop = ELop + 1
            Opcao1(ELop) = "FRM400"
            mParaForm(333) = "FRM400"
            FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para RELATORIO"

            ' The selection form reads this flag for its next mask.
            FrmRegSel_Altera = 1 '*** Liga este FLAG para que haja Alteração na Proxima Mascara

            ' "*" is the default for slot 80; CAD_TEXTOS_IMP later sets "0", and the GRRF,
            ' seguro-desemprego and HOMOLOGNET branch sets "1" or "0".
            mParaForm(80) = "*"

            '*** Preenche a Proxima Mascara com as etapas
            '*** Passo 3: Admitidos
            mParaForm(201) = ""
            mParaForm(202) = ""
            mParaForm(203) = ""
            mParaForm(204) = ""
            mParaForm(205) = ""
            '*** Passo 4: Demitidos
            mParaForm(211) = ""
            mParaForm(212) = ""
            mParaForm(213) = ""
            mParaForm(215) = ""
            mParaForm(216) = ""
            mParaForm(217) = ""
            mParaForm(218) = ""
            mParaForm(219) = ""
            Call FrmRegSel_Original()

            '*** PREENCHE FORM PARA CAGED 
            If Mid(Opcao, 1, 5) = "CAGED" Then
                FrmRegSelx.chkSele_Admitidos.Checked = True
                FrmRegSelx.lblSele_Admissao1.Text = Hoje_com_Barras
                FrmRegSelx.lblSele_Admissao2.Text = Hoje_com_Barras
                mParaForm(201) = "1"
                mParaForm(202) = "1"
                mParaForm(203) = "1"
                mParaForm(204) = "1"
                mParaForm(205) = "1"
            End If

            If Opcao = "FGTS_SEFIP" Then ELselCC = 0
            If Opcao = "CAD_TEXTOS_IMP" Then mParaForm(80) = "0"

            '*** Pede Periodo de Calculo
            If Opcao = "FERIAS_AVISO" Then
                FrmPRINTx.ListPrint.Items.Clear()
                Call Preenche_Help_MENU()
                FrmRegSelx.Show()
                Call FrmRegSel_Original()
                ' The holiday period limits come from the start and end dates in
                ' FolhaUSU_DataI_Barras and FolhaUSU_DataF_Barras.
                FrmRegSelx.lblSele_Ferias1.Text = FolhaUSU_DataI_Barras
                FrmRegSelx.lblSele_Ferias2.Text = FolhaUSU_DataF_Barras
                FrmRegSelx.chkSele_Ferias.CheckState = CheckState.Checked
                FrmRegSelx.chkSit_Demitidos.CheckState = CheckState.Checked
                FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para EMISSÃO DE AVISO DE FERIAS"
                FrmRegSel_Altera = 1 '*** Liga este FLAG para que haja Alteração na Proxima Mascara
                Call Preenche_FrmRegSel()
                FrmRegSelx.chkSele_Ferias.Enabled = True

                mParaForm(201) = "1"
                mParaForm(202) = "1"
                mParaForm(203) = ""
                mParaForm(204) = "1"
                mParaForm(205) = "1"
                '*** Preenche a Proxima Mascara com as etapas
                '*** Passo 3: Admitidos
                mParaForm(211) = ""
                '*** Passo 4: Demitidos
                mParaForm(212) = "9"
                mParaForm(213) = "9"
                mParaForm(215) = "9"
                mParaForm(216) = "9"
                mParaForm(217) = "9"
                mParaForm(218) = "9"
                mParaForm(219) = "9"
                Timer4x = 1
                FrmRegSelx.ListRegs.Focus()
                ' chkSele_Ferias is enabled again before and after Configura_FrmRegSel, and once
                ' more at the end of the handler.
                FrmRegSelx.chkSele_Ferias.Enabled = True
                Call Configura_FrmRegSel()
                FrmRegSelx.chkSele_Ferias.Enabled = True
            End If

            If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                FrmRegSelx.lblSele_Ferias1.Text = FolhaUSU_DataI_Barras
                FrmRegSelx.lblSele_Ferias2.Text = FolhaUSU_DataF_Barras
                ' For this option, the marker is stored in wwsNew(39).
                wwsNew(39) = "FERIAS_INICIO_NO_MES"
            End If
            '*** Pede Dados do Funcionario
            If Opcao = "RESCISAO_AVISOPREVIO_EMISSAO" Then

                FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  EMISSÃO DO AVISO PREVIO"
                FrmRegSel_Altera = 1 '*** Liga este FLAG para que haja Alteração na Proxima Mascara
                mParaForm(201) = ""
                mParaForm(202) = "1"
                mParaForm(203) = ""
                mParaForm(204) = ""
                mParaForm(205) = ""
                '*** Preenche a Proxima Mascara com as etapas
                '*** Passo 3: Admitidos
                mParaForm(211) = "9"
                '*** Passo 4: Demitidos
                mParaForm(212) = "9"
                mParaForm(213) = "9"
                mParaForm(215) = "9"
                mParaForm(216) = "9"
                mParaForm(217) = "9"
                mParaForm(218) = "9"
                mParaForm(219) = "9"
                FrmRegSelx.chkSit_Ativo.Checked = False
                FrmRegSelx.chkSit_Demitidos.Checked = True
                FrmRegSelx.chkSit_AvisoP.Checked = True
            End If

            If Opcao = "MEGA_RESCISAO" Then
                FrmRegSelx.lblSele_Demissao1.Text = FolhaUSU_DataI_Barras
                FrmRegSelx.lblSele_Demissao2.Text = FolhaUSU_DataF_Barras
                ' The situation group is disabled after its boxes are set, so the user cannot
                ' change the dismissed-only filter.
                FrmRegSelx.GB_Situacao.Enabled = False
                FrmRegSelx.chkSit_Ativo.Checked = False
                FrmRegSelx.chkSit_Demitidos.Checked = True
            End If
            If Opcao = "RESCISAO_TQ_TH" Then

                FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  IMPRESSÃO do Termo de Quitação ou de Homologação"
                FrmRegSel_Altera = 1 '*** Liga este FLAG para que haja Alteração na Proxima Mascara
                mParaForm(201) = ""
                mParaForm(202) = "1"
                mParaForm(203) = ""
                mParaForm(204) = ""
                mParaForm(205) = ""
                '*** Preenche a Proxima Mascara com as etapas
                '*** Passo 3: Admitidos
                mParaForm(211) = "9"
                '*** Passo 4: Demitidos
                mParaForm(212) = "9"
                mParaForm(213) = "9"
                mParaForm(215) = "9"
                mParaForm(216) = "9"
                mParaForm(217) = "9"
                mParaForm(218) = "9"
                mParaForm(219) = "9"
                FrmRegSelx.lblSele_Demissao1.Text = FolhaUSU_DataI_Barras
                FrmRegSelx.lblSele_Demissao2.Text = FolhaUSU_DataF_Barras
                FrmRegSelx.GB_Situacao.Enabled = False
                FrmRegSelx.chkSit_Ativo.Checked = False
                FrmRegSelx.chkSit_Demitidos.Checked = True
                FrmRegSelx.chkSit_AvisoP.Checked = False
                ' Memo is set to 1 only for this option.
                Memo = 1
            End If
            If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then
                FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  REGISTRO DE AVISO PREVIO"
                FrmRegSel_Altera = 1 '*** Liga este FLAG para que haja Alteração na Proxima Mascara
                mParaForm(201) = ""
                mParaForm(202) = "1"
                mParaForm(203) = ""
                mParaForm(204) = ""
                mParaForm(205) = ""
                '*** Preenche a Proxima Mascara com as etapas
                '*** Passo 3: Admitidos
                mParaForm(211) = "9"
                '*** Passo 4: Demitidos
                mParaForm(212) = "9"
                mParaForm(213) = "9"
                mParaForm(215) = "9"
                mParaForm(216) = "9"
                mParaForm(217) = "9"
                mParaForm(218) = "9"
                mParaForm(219) = "9"
                FrmRegSelx.chkSit_Ativo.Checked = True
                FrmRegSelx.chkSit_Demitidos.Checked = False
                FrmRegSelx.chkSit_AvisoP.Checked = False

            End If

            '*** PREENCHE FORM PARA RESCISAO / CAGED E GRRF e SEGURO-DESEMPREGO / HOMOLOGNET
            If Opcao = "RESCISAO_GRRF" Or Mid(Opcao, 1, 26) = "RESCISAO_SEGURO_DESEMPREGO" Or Opcao = "RESCISAO_HOMOLOGNET" Then
                If Opcao = "RESCISAO_HOMOLOGNET" Then
                    FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  Arquivo para HOMOLOGNET"
                Else
                    FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  Arquivo para GRRF"
                End If

                FrmRegSel_Altera = 1

                FrmRegSel_Altera = 1 '*** Liga este FLAG para que haja Alteração na Proxima Mascara
                ' Slot 80 becomes "1" for seguro-desemprego options and "0" for GRRF and
                ' HOMOLOGNET, which overrides the "*" set earlier.
                If Mid(Opcao, 1, 26) = "RESCISAO_SEGURO_DESEMPREGO" Then mParaForm(80) = "1"
                If Opcao = "RESCISAO_GRRF" Or Opcao = "RESCISAO_HOMOLOGNET" Then mParaForm(80) = "0"
                mParaForm(201) = ""
                mParaForm(202) = "1"
                mParaForm(203) = ""
                mParaForm(204) = ""
                mParaForm(205) = ""
                '*** Preenche a Proxima Mascara com as etapas
                '*** Passo 3: Admitidos
                mParaForm(211) = "9"
                '*** Passo 4: Demitidos
                mParaForm(212) = "9"
                mParaForm(213) = "9"
                mParaForm(215) = "9"
                mParaForm(216) = "9"
                mParaForm(217) = "9"
                mParaForm(218) = "9"
                mParaForm(219) = "9"
                FrmRegSelx.lblSele_Demissao1.Text = FolhaUSU_DataI_Barras
                FrmRegSelx.lblSele_Demissao2.Text = FolhaUSU_DataF_Barras
                FrmRegSelx.GB_Situacao.Enabled = False
                FrmRegSelx.chkSit_Ativo.Checked = False
                FrmRegSelx.chkSit_Demitidos.Checked = True
                FrmRegSelx.chkSit_AvisoP.Checked = False
                ' The three selection boxes are locked, with only the dismissed-employee box
                ' ticked, so the dismissal date range is the only filter for these files.
                FrmRegSelx.chkSele_Ferias.Enabled = False
                FrmRegSelx.chkSele_Admitidos.Enabled = False
                FrmRegSelx.chkSele_Demitidos.Enabled = False
                FrmRegSelx.chkSele_Demitidos.Checked = True
            End If

            ' db_Flag stays at 1 only while Preenche_FrmRegSel runs. The busy notice opens in mode
            ' 1 before the fill and closes in mode 2 after the database has been closed with
            ' "FECHAR".
            db_Flag = 1
            Call EvitaDUP_Aviso_em_Processamento(1, "Localizando Funcionários")
            Call Preenche_FrmRegSel()
            db_Flag = 0
            Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
            Call EvitaDUP_Aviso_em_Processamento(2, "")
            ' The selection form is shown and this form is hidden, so the work carries on in
            ' FrmRegSelx.
            FrmRegSelx.Visible = True
            FrmRegSelx.Show()
            Frm400x.Hide()
            FrmRegSelx.ListRegs.Focus()
            Configura_FrmRegSel()

        Else
            ELselREG = 0
            Frm400x.lbl403b.Text = ""
            ' When the tick is removed under RESCISAO_GRRF, chk408 is enabled again and its label
            ' is cleared.
            If Opcao = "RESCISAO_GRRF" Then
                Frm400x.chk408.Enabled = True
                Frm400x.lbl408b.Text = ""
            End If

        End If

        ' This runs after the last Configura_FrmRegSel call, whichever branch ran, so the holiday
        ' box is left enabled for FERIAS_AVISO.
        If Opcao = "FERIAS_AVISO" Then
            FrmRegSelx.chkSele_Ferias.Enabled = True
        End If
    End Sub


End Class
