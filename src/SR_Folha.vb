''' <summary>
''' Drives the payroll screens and the headcount report for the payroll month held in shared module
''' state. One routine enables or disables the menus of the main and transmission forms from the
''' month's status letter. Another checks a user group's packed menu-code list before a routine
''' runs. Small routines clear form fields, test a three-character code list, total third-party
''' contribution rates and show a status-dependent notice. The largest routine queries the employee
''' table and the fixed-entry table and fills the shared mQtdRegs matrix, with one row per category
''' and one column per vinculo. Most routines push their name onto LocalPro at entry and pop it at
''' exit, but Para005_Verifica and Calculo_QtdRegs_Vinculos do not.
''' </summary>
Module SR_Folha
    Public Sub Frm200_FOLHA_CALCULADA()
        ' Pushes the routine name onto the LocalPro trace stack. The matching pop before End Sub
        ' decrements ELLocal and clamps it at zero, so an extra pop can never leave a negative
        ' index.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Folha = Frm200_FOLHA_CALCULADA"
        '
        Dim wMv As Boolean
        Dim wMvPer As Boolean
        '
        wMv = False
        wMvPer = False
        '
        If FolhaUSU_Situacao = "X" Then
            wMv = True
            wMvPer = False
        End If
        '
        If FolhaUSU_Situacao = "A" Then
            wMv = True
            wMvPer = False
        End If
        If FolhaUSU_Situacao = "C" Then
            wMv = False
            wMvPer = True
        End If
        If FolhaUSU_Situacao = "L" Then
            wMv = False
            wMvPer = True
        End If
        '
        '
        ' habilita menus no Frm200
        Dim w_Menus As Boolean
        '
        w_Menus = True
        Dim w_Menu_Periodico As Boolean : w_Menu_Periodico = False
        '
        ' bloqueio de menus para meses CALCULADO e LACRADO
        '
        If FolhaUSU_Situacao = "C" Then : w_Menus = False
        End If
        '
        If FolhaUSU_Situacao = "L" Then : w_Menus = False
            w_Menu_Periodico = True
        End If
        '
        ' 1 - Cadastro de Funcionários
        frm200x.Menu_Cadastro_Funcionarios.Enabled = wMv
        frm200x.Menu_Cadastro_Funcionarios_Inclusao.Enabled = wMv
        frm200x.cmdMenu_1_2_1.Enabled = wMv
        frm200x.Menu_Cadastro_Funcionarios_Alteracao.Enabled = wMv
        frm200x.Menu_Cadastro_Funcionarios_Mudancas.Enabled = wMv
        ' Cadastro de Dependentes
        frm200x.Menu_Cadastro_Dependentes.Enabled = wMv
        frm200x.Menu_Cadastro_Dependentes_INCLUIR.Enabled = wMv
        ' pensões
        frm200x.Menu_Cadastro_Pensao_Incluir.Enabled = wMv
        frm200x.Menu_Cadastro_Pensao_Alterar.Enabled = wMv
        frm200x.Menu_Cadastro_Pensao_Alterando_Formula.Enabled = wMv
        frm200x.Menu_Cadastro_Pensao_Cancelando.Enabled = wMv
        frm200x.Menu_Cadastro_Pensao_Dependente.Enabled = wMv
        frm200x.Menu_Cadastro_Pensao_Formulas.Enabled = wMv
        ' verbas
        frm200x.Menu_Cadastro_Verbas_Cadastramento.Enabled = wMv
        frm200x.Menu_Cadastro_Verbas_INFO.Enabled = wMv
        frm200x.Menu_Cadastro_Verbas_Desativando.Enabled = wMv
        frm200x.Menu_Cadastro_Verbas_Reativando.Enabled = wMv
        '
        frm200x.Menu_Cadastro_CI.Enabled = wMv
        '
        frm200x.Menu_Cadastro_Verbas.Enabled = wMv
        frm200x.Menu_Cadastro_TabAuxiliares.Enabled = wMv
        frm200x.Menu_Cadastro_Usuarios.Enabled = wMv
        '
        ' 2 - Eventuais
        frm200x.Menu_Eventuais_Faltas_Informar.Enabled = wMv
        frm200x.Menu_Eventuais_Faltas_Cancelar.Enabled = wMv
        frm200x.Menu_Eventuais_Suspensoes_Cancelar.Enabled = wMv
        frm200x.Menu_Eventuais_Suspensoes_Informar.Enabled = wMv
        frm200x.Menu_Eventuais_AdicionalTempoServico.Enabled = wMv
        frm200x.Menu_Eventuais_VT_Valores.Enabled = wMv
        '
        frm200x.Menu_Eventuais_FERIAS_INFORMANDO.Enabled = wMv
        frm200x.Menu_Eventuais_FERIAS_MOV.Enabled = wMv
        frm200x.Menu_Eventuais_FERIAS_CALCULO.Enabled = wMv
        frm200x.Menu_Eventuais_FERIAS_AJUSTES.Enabled = wMv
        frm200x.Menu_Eventuais_FERIAS_CANCELANDO.Enabled = wMv
        '
        ' desde MV3, 30/01/09 aviso Prévio libera: informar;cancelar;emissao
        frm200x.Menu_Eventuais_Rescisao_AvisoPrevio.Enabled = True
        frm200x.Menu_Eventuais_Rescisao_AvisoPrevio_Registro.Enabled = True
        frm200x.Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar.Enabled = True
        frm200x.Menu_Eventuais_Rescisao_AvisoPrevio_Emissao.Enabled = True
        '
        frm200x.Menu_Eventuais_Rescisao_Informar.Enabled = wMv
        ' Rescission entry, calculation and cancellation follow wMv, so they are available only in
        ' X and A months.
        frm200x.Menu_Eventuais_Rescisao_Calcular.Enabled = wMv
        frm200x.Menu_Eventuais_Rescisao_Cancelar.Enabled = wMv
        '
        frm200x.Menu_Eventuais_Rescisao_Complementar_Informar.Enabled = wMv
        frm200x.Menu_Eventuais_Rescisao_Complementar_Apagar.Enabled = wMv
        '
        frm200x.Menu_Eventuais_Afasta_Afasta_Retorno.Enabled = wMv
        frm200x.Menu_Eventuais_Afasta_Afasta.Enabled = wMv
        frm200x.Menu_Eventuais_Afasta_Retorno.Enabled = wMv
        '
        frm200x.Menu_Eventuais_Salarios_Individual.Enabled = wMv
        frm200x.Menu_Eventuais_Salarios_Grupo.Enabled = wMv
        frm200x.Menu_Eventuais_Salarios_Valor_Valor.Enabled = wMv
        '
        frm200x.Menu_Eventuais_Salarios_CBO.Enabled = wMv
        frm200x.Menu_Eventuais_Salarios_FichaReg.Enabled = wMv
        frm200x.Menu_Eventuais_Salarios_Guardar.Enabled = wMv
        frm200x.Menu_Eventuais_Salarios_Voltar_Guardados.Enabled = wMv
        '

        If QtdReg1_Empresas = 1 Then
            ' This item is only ever disabled here. With more than one company it keeps whatever
            ' Enabled state it already had, since nothing below turns it back on.
            frm200x.Menu_Eventuais_Transferencia.Enabled = False
        End If
        '
        '
        ' 3 - Movimento
        '
        ' períodico os menus desativados
        frm300x.Menu_F300_Remessa_NAO_Periodico.Enabled = wMv
        frm300x.cmdeSocial_NAO_Periodico_Remessa.Enabled = wMv

        ' 15/05/2020
        frm300x.Menu_F300_Remessa_Periodico.Enabled = wMvPer
        '
        '
        frm200x.Menu_Mov_Inclusao.Enabled = wMv
        frm200x.cmdMenu_3_1.Enabled = wMv
        frm200x.Menu_Mov_Alteracao.Enabled = wMv
        frm200x.cmdMenu_3_2.Enabled = wMv
        frm200x.Menu_Mov_Transferencia.Enabled = wMv
        frm200x.Menu_Mov_Importar.Enabled = wMv
        frm200x.Menu_Mov_Importar_PIS.Enabled = wMv
        If F10Cliente <> 690 Then

            ' For client number 690 this item is not touched and keeps its previous state.
            frm200x.Menu_Mov_ImportarEspecial.Enabled = wMv
        End If
        frm200x.Menu_Mov_DissidioDiferenca.Enabled = wMv
        '
        ' fixo
        frm200x.Menu_MovFixo_Inclusao.Enabled = wMv
        frm200x.Menu_MovFixo_Exclusao.Enabled = wMv
        frm200x.Menu_MovFixo_Interromper.Enabled = wMv
        frm200x.Menu_MovFixo_Valor.Enabled = wMv
        '
        ' 4 - Cálculo Mensal
        frm200x.Menu_Calculo_Calculo.Enabled = wMv
        '
        ' períodico os menus desativados
        frm200x.Menu_Calculo_DataPG.Enabled = wMvPer
        ' cmdMenu_5_2 follows wMv, while Menu_Calculo_DataPG just above follows wMvPer. The next
        ' line switches visibility rather than Enabled, so cmdMenu_1_1_7 is hidden outright in X
        ' and A months.
        frm200x.cmdMenu_5_2.Enabled = wMv
        frm200x.cmdMenu_1_1_7.Visible = wMvPer
        frm200x.Menu_Calculo_Calculo_1Reg.Enabled = wMv
        '
        frm200x.Menu_Calculo_Adiantamento_Calcular.Enabled = wMv
        frm200x.Menu_Calculo_Adiantamento_Apagar.Enabled = wMv
        frm200x.Menu_Calculo_Adiantamento_Lacrar.Enabled = wMv
        frm200x.Menu_Calculo_Adiantamento_Deslacrar.Enabled = wMv
        '
        '
        '
        ' 5 - Relatórios Mensais
        ' impresos para assinaturas
        frm200x.cmdMenu_6_1_1.Enabled = wMvPer
        ' The printed reports, pay slips, DARF, other reports and provisions all follow wMvPer, so
        ' they need a C or L month.
        frm200x.cmdMenu_6_1_2.Enabled = wMvPer
        frm200x.Menu_Relatorios_FolhaMes_ContraCheque.Enabled = wMvPer
        frm200x.Menu_Relatorios_FolhaMes_DARF.Enabled = wMvPer
        ' 
        frm200x.cmdMenu_6_1_3.Enabled = wMvPer
        frm200x.Menu_Relatorios_FolhaMes_Outros.Enabled = wMvPer
        frm200x.Menu_Relatorios_Provisoes.Enabled = wMvPer
        '
        ' 6 - Conexões
        frm200x.Menu_Conexoes_FGTSINSS.Enabled = wMvPer
        '
        If F10CliN < 1000 And F10CliN <> 1 Then
            ' esconde o menu de Produtos no LANNELOR
            If Computador_Gartenor = 0 Then
                ' The item is hidden when Computador_Gartenor is 0 and F10CliN is below 1000 and
                ' not 1; the next block also hides it for 1519. This routine never makes it
                ' visible again.
                frm200x.Menu_Diversos_Comprar.Visible = False
            End If
        End If
        '
        If Computador_Gartenor = 0 Then
            If F10CliN = 1519 Then
                frm200x.Menu_Diversos_Comprar.Visible = False
            End If
        End If
        '
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0
        End If
        '
    End Sub
    '
    '
    '
    Sub GrupoUsuario_Menu_Liberado()
        ' Checks whether the pending menu code wwTimer3x appears in the group's menu list. The
        ' answer goes out through the shared ERRO, which is reset to empty at the start and set to
        ' E on refusal, so callers must test ERRO after the call.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Sr_Folha = GrupoUsuario_Menu_Liberado"
        '
        Dim wOK As Short
        Dim i As Short
        Dim wMaxTimer3 As Short
        '
        wOK = 0
        i = 0
        wMaxTimer3 = 0
        '
        ' registro de erro da rotina
        ERRO = ""
        '
        If Flag(2) = 1 Then
            ' When Flag(2) is 1, the group row xRow_gUSU is read again before use. Otherwise the
            ' row left loaded by earlier code is used as it stands.
            Leitura_TABGRUPOUSU("", "acesso")
        End If
        '
        If RTrim(xRow_gUSU!menu_codigo) = "9999" Then
            ' Code 9999 grants every menu and skips the scan. The jump still lands before the pop,
            ' so the trace stack stays balanced.
            wOK = 1
            GoTo SaidaIF
        End If
        '
        ' atenção, cada menu tem 12 posições
        wMaxTimer3 = Len(xRow_gUSU!menu_codigo) / 12
        '
        For i = 1 To wMaxTimer3
            ' Slot i covers characters (i-1)*12+1 to i*12. With a 36-character list, wMaxTimer3 is
            ' 3 and slot 2 is characters 13 to 24. Both sides are right-trimmed, so a short code
            ' matches its space-padded slot.
            If RTrim(Mid(xRow_gUSU!menu_codigo, ((i - 1) * 12) + 1, 12)) = RTrim(wwTimer3x) Then
                wOK = 1
                Exit For
            End If
        Next
SaidaIF:
        '
        Dim wUse23 As String
        '
        If wOK = 0 Then
            ' On refusal the pending request is also dropped by clearing Timer3x and wwTimer3x.
            ' The message reads names from xRow_USU and xRow_gUSU, so both rows must already be
            ' loaded.
            ERRO = "E"
            wUse23 = "ROTINA NÃO LIBERADA PARA ESTE USUÁRIO  (Menu = " & Trim(wwTimer3x) & ")" & Space(20)
            MsgBox(wUse23, vbInformation, "Mensagem 10900: Usuário: " + xRow_USU!nome + Space(8) + "Grupo: " + xRow_gUSU!nome)
            Timer3x = 0
            wwTimer3x = ""
        End If
        '
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0
        End If
        '
    End Sub
    '
    '
    ' Limpa dados do Frm Dependente
    Public Sub Limpa_Campos_FrmDEP()
        ' Empties the dependant form's text boxes and unchecks its four check boxes so the next
        ' entry starts blank. Only the controls change; no stored record is touched.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Sr_Folha = Limpa_Campos_FrmDEP"
        '
        FrmDEPx.txtDep_Nome.Text = ""
        FrmDEPx.txtDep_DataNasc.Text = ""
        FrmDEPx.txtDep_DataEntrega.Text = ""
        FrmDEPx.txtCPF.Text = ""
        ' Both sex boxes are cleared, so neither is checked until the user picks one.
        FrmDEPx.chkSexoM.Checked = False
        FrmDEPx.chkSexoF.Checked = False
        FrmDEPx.chkIRRF.Checked = False
        FrmDEPx.chkSFam.Checked = False
        '
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0
        End If
        '
    End Sub
    ' Limpa dados do Frm de Filial
    Public Sub Limpa_Campos_FrmFilial()
        ' Resets the branch form's CNPJ, name, both address labels and the FAP value and year.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Sr_Folha = Limpa_Campos_FrmFilial"
        '
        FrmFilialx.txtCNPJ.Text = ""
        FrmFilialx.txtNome.Text = ""
        '
        FrmFilialx.lblEndereco1.Text = ""
        FrmFilialx.lblEndereco2.Text = ""
        '
        FrmFilialx.txtFAP.Text = ""
        FrmFilialx.txtFAP_Ano.Text = ""
        '
        '
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0
        End If
        '
    End Sub
    '
    ' Limpa dados do Frm Pensão
    Public Sub Limpa_Campos_FrmPensao()
        ' Blanks every pension input and empties ListOutras, the list of other companies offered
        ' for copying the pension.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Folha = Limpa_Campos_FrmPensao"
        '
        FrmPensaox.txtPensao_Nome.Text = ""
        FrmPensaox.txtPensao_CPF.Text = ""
        FrmPensaox.txtPensao_DataInicio.Text = ""
        FrmPensaox.txtPensao_DataFinal.Text = ""
        FrmPensaox.txtPensao_Desconto.Text = ""
        '
        FrmPensaox.txtPensao_Nome.Text = ""
        FrmPensaox.txtPensao_ValorFixo.Text = ""
        FrmPensaox.txtPensao_Agencia.Text = ""
        FrmPensaox.txtPensao_Conta.Text = ""
        FrmPensaox.txtPensao_Qtd_SM.Text = ""
        FrmPensaox.txtPensao_DataNascimento.Text = ""
        ' 14/08/2010 Copiar Pensões para outras Empresas OUTRAS Conta para Copiar
        FrmPensaox.ListOutras.Items.Clear()
        '
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0
        End If
    End Sub
    '
    ' Para005
    Public Sub Para005_Verifica()
        '
        Dim i As Integer
        ' Sets the shared OK to 1 when w1s equals one of the three-character codes packed end to
        ' end in mPara1(31); otherwise OK stays 0. For example, a list 001005010 holds three codes
        ' and w1s 005 matches at i = 2. The compare is exact and untrimmed, so w1s must be exactly
        ' three characters to match.
        OK = 0
        '
        For i = 1 To Len(mPara1(31)) / 3
            If Mid(mPara1(31), (i - 1) * 3 + 1, 3) = w1s Then
                OK = 1
                Exit For
            End If
        Next
        '
    End Sub
    ' rotina para descobrir qtd_regs selecionados para impressão relatório calculo folha
    ' retornará o total e os dados por vínculos
    Public Sub Calculo_QtdRegs(wData1 As String, wcc As String, wLT As String, wFILIAL As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Folha = Calculo_QtdRegs"


        '
        Dim wOK As Short
        Dim j As Integer
        Dim k As Integer
        Dim t As Integer
        Dim o As Integer
        Dim Qtd As Short
        Dim Y As Integer
        '
        wOK = 0
        Qtd = 0
        Y = 0
        '
        For Y = 0 To 20
            For j = 0 To 20
                mQtdRegs(Y, j) = 0
            Next
        Next
        '
        ' Seleções dos regs da Folha/EMPRESA no calculo da folha
        '
        ' SELETOR de Vínculos
        '
        '
        '
        If ELselVINC = 0 Then
            ' This first query counts employees admitted by the end of the month for row 0. With
            ' no vinculo selection, a tomador filter uses only mTOMA(1). Client 694 drops vinculo
            ' 81, but only on the path with no tomador selected.
            If ELselTOMA = 0 Then
                SQLTEXTO = "SELECT registro, filialw, localtrabalhow, centrocustow, dataadmissao, vinculo, tomadorw_cnpj FROM tabcad WHERE dataadmissao <= '" + FolhaUSU_DataF + "'"
                ' cliente 694: retira o vínculo 81
                If F10CliN = 694 Then
                    SQLTEXTO = "SELECT registro, filialw, localtrabalhow, centrocustow, dataadmissao, vinculo, tomadorw_cnpj FROM tabcad WHERE dataadmissao <= '" + FolhaUSU_DataF + "' and vinculo <> 81"
                End If
            Else
                ' obriga selecionar 1 Tomador via (Selecoes)
                SQLTEXTO = "SELECT registro, filialw, localtrabalhow, centrocustow, dataadmissao, vinculo, tomadorw_cnpj FROM tabcad WHERE (dataadmissao <= '" + FolhaUSU_DataF + "'" &
                    " AND tomadorw_cnpj = '" + mTOMA(1) + "')"
            End If
        Else
            ' With a vinculo selection, ZeroAntes pads each code to three digits in CampoZero and
            ' the codes are OR-ed in one group. For example, selections 1 and 10 give (vinculo =
            ' 001 or vinculo = 010).
            SQLTEXTO = "SELECT registro, filialw, localtrabalhow, centrocustow, dataadmissao, vinculo, tomadorw_cnpj FROM tabcad WHERE dataadmissao <= '" + FolhaUSU_DataF + "'"
            For j = 1 To ELselVINC
                If j = 1 Then
                    SQLTEXTO = SQLTEXTO + " and ("
                End If
                ' completo os dois primeiros
                '
                ZeroAntes(Mid(mselVINC(j), 1, 3), 3)
                SQLTEXTO = SQLTEXTO + "vinculo = " + CampoZero + " or "
                ' aqui tiro os OR finais (p/ última vez)
                If j = ELselVINC Then
                    ' Drops the trailing " or" after RTrim and closes the group: "(vinculo = 001
                    ' or " becomes "(vinculo = 001)".
                    SQLTEXTO = Mid(RTrim(SQLTEXTO), 1, Len(RTrim(SQLTEXTO)) - 3) + ")"
                End If
                '
            Next
            '
            ' 16/10/2018 TOMADORES
            If ELselTOMA > 0 Then
                ' This is appended after the closing parenthesis, so the single tomador applies to
                ' every selected vinculo.
                SQLTEXTO = SQLTEXTO & " AND tomadorw_cnpj = '" & mTOMA(1) & "'"
            End If
            '
        End If
        '
        ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        '
        If ELselFilial = 0 Then
            ' Without a branch selection the row count is the total. Otherwise a row counts once,
            ' thanks to Exit For, when its filialw equals the first six characters of any
            ' mselFILIAL entry, compared as numbers through Val so leading zeros do not matter.
            mQtdRegs(0, 0) = xTabCAD.Rows.Count
        Else
            If xTabCAD.Rows.Count > 0 Then
                For j = 0 To xTabCAD.Rows.Count - 1
                    xRow = xTabCAD.Rows(j)
                    For t = 1 To ELselFilial
                        If Val(xRow("filialw")) = Val(Mid(mselFILIAL(t), 1, 6)) Then
                            mQtdRegs(0, 0) = mQtdRegs(0, 0) + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If
        '
        ' Verifica qtd de regs por carreira (após reg..)
        If RTrim(wFILIAL) <> "TODOS" And RTrim(wFILIAL) <> "" And RTrim(wFILIAL) <> "0" Then
            ' selecionada 1 Filial através do Frm100/Selecoes
            mQtdRegs(0, 0) = 0
            ' Each of the three single-value blocks resets row 0 column 0 and recounts over the
            ' same xTabCAD rows. They do not combine with the branch selection above or with each
            ' other, so when several are given, the count from the last non-empty one is the one
            ' left.
            If xTabCAD.Rows.Count > 0 Then
                For j = 0 To xTabCAD.Rows.Count - 1
                    xRow_CAD = xTabCAD.Rows(j)
                    If RTrim(xRow_CAD!filialw) = RTrim(wFILIAL) Then
                        mQtdRegs(0, 0) = mQtdRegs(0, 0) + 1
                    End If
                Next
            End If
        End If
        '
        ' Verifica qtd de regs por setor (após carreira)
        If RTrim(wcc) <> "TODOS" And RTrim(wcc) <> "" And RTrim(wcc) <> "0" Then
            ' selecionada 1 conta através do Frm100/Selecoes
            mQtdRegs(0, 0) = 0
            If xTabCAD.Rows.Count > 0 Then
                For j = 0 To xTabCAD.Rows.Count - 1
                    xRow = xTabCAD.Rows(j)
                    If RTrim(xRow!centrocustow) = RTrim(wcc) Then
                        mQtdRegs(0, 0) = mQtdRegs(0, 0) + 1
                    End If
                Next
            End If
        End If
        '
        '
        ' Verifica qtd de regs por Local Trabalho (após setor/conta)
        If RTrim(wLT) <> "TODOS" And RTrim(wLT) <> "" And Val(wLT) <> 0 Then
            ' selecionada 1 conta através do Frm100/Selecoes
            mQtdRegs(0, 0) = 0
            If xTabCAD.Rows.Count > 0 Then
                For j = 0 To xTabCAD.Rows.Count - 1
                    xRow = xTabCAD.Rows(j)
                    ' localtrabalhow is compared with the number Val(wLT), while filialw and
                    ' centrocustow are compared as trimmed strings.
                    If xRow!localtrabalhow = Val(wLT) Then
                        mQtdRegs(0, 0) = mQtdRegs(0, 0) + 1
                    End If
                Next
            End If
        End If
        '
        Dim L As Integer
        '
        '
        Pbar2_Prepara(ELVinc)
        '
        ' deixo o valor original da Folha em Fpag
        ' Without a vinculo selection the loop below runs over the company's vinculos.
        If ELselVINC = 0 Then Call Calculo_QtdRegs_Vinculos()
        ' A vinculo selection copies the selected entries, whole, into mVinculos and sets ELVinc
        ' to their count, so the loop below runs once per selected entry.
        If ELselVINC > 0 Then
            For L = 1 To ELselVINC
                mVinculos(L) = mselVINC(L)
            Next
            ELVinc = ELselVINC
        End If
        '
        ' vínculos da Folha
        For L = 1 To ELVinc
            '
            Pbar2_Rotina()
            '
            ' Selecao Vínculos e Tomadores ou somente Tomadores
            '
            If ELselVINC = 0 Then
                ' HojeInvertido is compared as a year-first string with a fixed cutoff. Before
                ' that cutoff, a company vinculo whose first three characters read as zero shows a
                ' critical message, and the End statement then terminates the whole application.
                If HojeInvertido < "20200201" Then
                    If Val(Mid(mVinculos(L), 1, 3)) = 0 Then
                        MsgBox("Lannelor precisa cadastrar o novo Vinculo (Verde/Amarelo)" + vbNewLine + "Faça um Cálculo da Folha (basta calcular 1 Empresa)" +
                           vbNewLine + "Neste Cálculo o Lannelor incluirá o Contrato Verde e Amarelo", MsgBoxStyle.Critical, "Lannelor vai ser Fechado")
                        End
                    End If
                End If
                '
                '
                If ELselTOMA = 0 Then
                    ' mVinculos(L) begins with the three-digit code, which is inserted unquoted as
                    ' a number, so each column L counts that vinculo alone.
                    SQLTEXTO = "SELECT * FROM tabcad WHERE vinculo = " + Mid(mVinculos(L), 1, 3) + " AND dataadmissao <= '" + FolhaUSU_DataF + "'"
                Else
                    SQLTEXTO = "SELECT * FROM tabcad WHERE vinculo = " + Mid(mVinculos(L), 1, 3) + " AND dataadmissao <= '" + FolhaUSU_DataF + "'" +
                               " AND tomadorw_cnpj = '" + mTOMA(1) + "'"
                End If
                '
                '
            Else
                ' With a selection, every iteration runs the same combined query and counts any
                ' row whose vinculo is among the selected ones. Each column L therefore receives
                ' the count over all selected vinculos together.
                SQLTEXTO = "SELECT * FROM tabcad WHERE dataadmissao <= '" + FolhaUSU_DataF + "'"
                For j = 1 To ELselVINC
                    If j = 1 Then
                        SQLTEXTO = SQLTEXTO + " and ("
                    End If
                    ' completo os dois primeiros
                    '
                    ZeroAntes(Mid(mselVINC(j), 1, 3), 3)
                    SQLTEXTO = SQLTEXTO + "vinculo = " + CampoZero + " or "
                    ' aqui tiro os OR finais (p/ última vez)
                    If j = ELselVINC Then
                        SQLTEXTO = Mid(RTrim(SQLTEXTO), 1, Len(RTrim(SQLTEXTO)) - 3) + ")"
                    End If
                    '
                Next
                If ELselTOMA > 0 Then
                    SQLTEXTO = SQLTEXTO + " and tomadorw_cnpj = '" + mTOMA(1) + "'"
                End If

                '
            End If
            '
            ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
            If ELselVINC = 0 Then
                mQtdRegs(0, L) = xTabCAD.Rows.Count
            Else

                If xTabCAD.Rows.Count > 0 Then
                    For j = 0 To xTabCAD.Rows.Count - 1
                        xRow = xTabCAD.Rows(j)
                        For k = 1 To ELselVINC
                            If Val(xRow!vinculo) = Val(Mid(mVinculos(k), 1, 3)) Then
                                mQtdRegs(0, L) = mQtdRegs(0, L) + 1
                                Exit For
                            End If
                        Next
                    Next
                End If

            End If
            ' Verifica qtd de regs por carreira (após reg..)
            If RTrim(wFILIAL) <> "TODOS" And RTrim(wFILIAL) <> "" And Val(wFILIAL) <> 0 Then
                ' selecionada 1 Filial através do Frm100/Selecoes
                mQtdRegs(0, L) = 0
                If xTabCAD.Rows.Count > 0 Then
                    For j = 0 To xTabCAD.Rows.Count - 1
                        xRow = xTabCAD.Rows(j)
                        ' Same last-filter-wins recount as for column 0, now per column L. Note
                        ' that this test uses Val(wFILIAL) where the column-0 test used a string
                        ' compare with 0.
                        If RTrim(xRow!filialw) = RTrim(wFILIAL) Then
                            mQtdRegs(0, L) = mQtdRegs(0, L) + 1
                        End If
                    Next
                End If
            End If
            '
            ' Verifica qtd de regs por setor (após carreira)
            If RTrim(wcc) <> "TODOS" And RTrim(wcc) <> "" And RTrim(wcc) <> "0" Then
                ' selecionada 1 conta através do Frm100/Selecoes
                mQtdRegs(0, L) = 0
                If xTabCAD.Rows.Count > 0 Then
                    For j = 0 To xTabCAD.Rows.Count - 1
                        xRow = xTabCAD.Rows(j)
                        If RTrim(xRow!centrocustow) = RTrim(wcc) Then
                            mQtdRegs(0, L) = mQtdRegs(0, L) + 1
                        End If
                    Next
                End If
            End If
            '
            '
            ' Verifica qtd de regs por Local Trabalho (após setor/conta)
            If RTrim(wLT) <> "TODOS" And RTrim(wLT) <> "" And Val(wLT) <> 0 Then
                ' selecionada 1 conta através do Frm100/Selecoes
                mQtdRegs(0, L) = 0
                If xTabCAD.Rows.Count > 0 Then
                    For j = 0 To xTabCAD.Rows.Count - 1
                        xRow = xTabCAD.Rows(j)
                        If xRow!localtrabalhow = Val(wLT) Then
                            mQtdRegs(0, L) = mQtdRegs(0, L) + 1
                        End If
                    Next
                End If
            End If
            '
            If xTabCAD.Rows.Count > 0 Then
                ' This second pass over the same rows combines the filters: a row must match the
                ' branch selection, then wcc, then wLT. For client 694, rows with vinculo 81 are
                ' dropped even when they pass the rest.
                For j = 0 To xTabCAD.Rows.Count - 1
                    xRow = xTabCAD.Rows(j)
                    '
                    ' Escolho uma Filial Específica
                    wOK = 1
                    If ELselFilial > 0 Then
                        wOK = 0
                        For k = 1 To ELselFilial
                            '
                            If Val(xRow!filialw) = Val(Mid(mselFILIAL(k), 1, 6)) Then
                                wOK = 1 : Exit For
                            End If
                        Next
                    End If
                    '
                    If Not (RTrim(wcc) = "TODOS" Or RTrim(wcc) = "" Or RTrim(wcc) = "0") And wOK = 1 Then
                        wOK = 0

                        If RTrim(xRow!centrocustow) = RTrim(wcc) Then
                            wOK = 1
                        End If
                    End If
                    '
                    If Not (RTrim(wLT) = "TODOS" Or RTrim(wLT) = "" Or Val(wLT) = 0) And wOK = 1 Then
                        wOK = 0
                        If xRow!localtrabalhow = Val(wLT) Then
                            wOK = 1
                        End If
                    End If
                    '
                    If F10CliN = 694 Then
                        If xRow!vinculo = 81 Then
                            wOK = 0
                        End If
                    End If
                    '
                    If wOK = 1 Then
                        ' Row 18 counts people still employed at month end, split by sex: not
                        ' dismissed, or dismissed after FolhaUSU_DataF, and admitted by then. Any
                        ' sexo other than M goes to column 2.
                        If xRow!situacao <> "D" Or (xRow!situacao = "D" And xRow!datademissao > FolhaUSU_DataF) Then
                            If xRow!dataadmissao <= FolhaUSU_DataF Then
                                If xRow!sexo = "M" Then
                                    mQtdRegs(18, 1) = mQtdRegs(18, 1) + 1
                                Else
                                    mQtdRegs(18, 2) = mQtdRegs(18, 2) + 1
                                End If
                            End If
                        End If
                        ' admitido após
                        If Mid(xRow!dataadmissao, 1, 6) > wData1 Then
                            ' Admission months after wData1 go to row 11 and equal ones to row 12.
                            ' The vinculo column is the mVinculos entry whose leading code
                            ' matches. Dates are stored year first, so string order is date order.
                            mQtdRegs(11, 0) = mQtdRegs(11, 0) + 1
                            For o = 1 To ELVinc
                                If xRow!vinculo = Val(Mid(mVinculos(o), 1, 3)) Then
                                    mQtdRegs(11, o) = mQtdRegs(11, o) + 1
                                End If
                            Next
                        End If
                        '
                        ' admitidos no mês
                        If Mid(xRow!dataadmissao, 1, 6) = wData1 Then
                            mQtdRegs(12, 0) = mQtdRegs(12, 0) + 1
                            For o = 1 To ELVinc
                                If xRow!vinculo = Val(Mid(mVinculos(o), 1, 3)) Then
                                    mQtdRegs(12, o) = mQtdRegs(12, o) + 1
                                End If
                            Next
                        End If
                        ' demitidos
                        If Mid(xRow!datademissao, 1, 6) <> "0" Then
                            ' demitidos
                            If Mid(xRow!datademissao, 1, 6) < wData1 Then
                                ' A datademissao of 0 means not dismissed and skips this block.
                                ' Otherwise dismissal months before, equal to and after wData1 go
                                ' to rows 15, 16 and 17.
                                mQtdRegs(15, 0) = mQtdRegs(15, 0) + 1
                                For o = 1 To ELVinc
                                    If xRow!Vinculo = Val(Mid(mVinculos(o), 1, 3)) Then
                                        mQtdRegs(15, o) = mQtdRegs(15, o) + 1
                                    End If
                                Next
                            End If
                            '
                            ' demitidos no mês
                            If Mid(xRow!datademissao, 1, 6) = wData1 Then
                                mQtdRegs(16, 0) = mQtdRegs(16, 0) + 1
                                For o = 1 To ELVinc
                                    If xRow!vinculo = Val(Mid(mVinculos(o), 1, 3)) Then
                                        mQtdRegs(16, o) = mQtdRegs(16, o) + 1
                                    End If
                                Next
                            End If
                            '
                            ' recontratados após demissão no mês
                            If Mid(xRow!datademissao, 1, 6) > wData1 Then
                                mQtdRegs(17, 0) = mQtdRegs(17, 0) + 1
                                For o = 1 To ELVinc
                                    If xRow!vinculo = Val(Mid(mVinculos(o), 1, 3)) Then
                                        mQtdRegs(17, o) = mQtdRegs(17, o) + 1
                                    End If
                                Next
                            End If
                        End If

                    End If
                Next
            End If
            '
            ' do Vínculo
        Next
        '
        ' vínculos selecionados para escolher a coluna da matriz p/tabtab do vetor
        If ELselVINC > 0 Then Call Calculo_QtdRegs_Vinculos()
        '
        SQLTEXTO = "SELECT registro, filialw, localtrabalhow, centrocustow, tomadorw_cnpj FROM tabcad WHERE dataadmissao <= '" + FolhaUSU_DataF + "'"
        ' After the call above, mVinculos and ELVinc hold the company's full vinculo list again,
        ' even after a selection, so rows 1 to 10 split by company vinculo. Row 1 column 0 counts
        ' everyone admitted by month end, narrowed by tomador, then by the mFilial entries, then
        ' by the last-winning wcc or wLT filter.
        If ELselTOMA > 0 Then
            SQLTEXTO = SQLTEXTO + " AND tomadorw_cnpj = '" + mTOMA(1) + "'"
        End If
        ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        '
        If ELselFilial = 0 Then
            mQtdRegs(1, 0) = xTabCAD.Rows.Count
        Else
            If xTabCAD.Rows.Count > 0 Then
                For j = 0 To xTabCAD.Rows.Count - 1
                    xRow = xTabCAD.Rows(j)
                    For k = 1 To ELselFilial
                        If Val(xRow!filialw) = Val(Mid(mFilial(k), 1, 6)) Then
                            mQtdRegs(1, 0) = mQtdRegs(1, 0) + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        If RTrim(wcc) <> "TODOS" And RTrim(wcc) <> "" And RTrim(wcc) <> "0" Then
            ' selecionada 1 conta através do Frm100/Selecoes
            mQtdRegs(1, 0) = 0
            If xTabCAD.Rows.Count > 0 Then
                For j = 0 To xTabCAD.Rows.Count - 1
                    xRow = xTabCAD.Rows(j)
                    If RTrim(xRow!centrocustow) = RTrim(wcc) Then
                        mQtdRegs(1, 0) = mQtdRegs(1, 0) + 1
                    End If
                Next
            End If
        End If
        '
        '
        ' Verifica qtd de regs por Local Trabalho (após setor/conta)
        '
        If RTrim(wLT) <> "TODOS" And RTrim(wLT) <> "" And Val(wLT) <> 0 Then

            ' selecionada 1 conta através do Frm100/Selecoes
            mQtdRegs(1, 0) = 0
            If xTabCAD.Rows.Count > 0 Then
                For j = 0 To xTabCAD.Rows.Count - 1
                    xRow = xTabCAD.Rows(j)
                    If xRow!localtrabalhow = Val(wLT) Then
                        mQtdRegs(1, 0) = mQtdRegs(1, 0) + 1
                    End If
                Next
            End If
        End If
        '
        '
        ' 2 Em Aberto
        '
        Pbar2_Prepara(ELVinc)
        ' Row 1 per vinculo counts those admitted by month end and not dismissed before wData1. An
        ' eight-digit dismissal date inside the month sorts after the six-character wData1,
        ' because the shorter string is its prefix, so it still qualifies.
        For o = 1 To ELVinc
            '
            Pbar2_Rotina()
            '
            SQLTEXTO = "SELECT registro, filialw, localtrabalhow, centrocustow FROM tabcad WHERE dataadmissao <= '" + FolhaUSU_DataF + "'" &
                       " AND vinculo = " + Mid(mVinculos(o), 1, 3) + " AND (datademissao = '0' OR datademissao >= '" + wData1 + "')"
            '
            If ELselTOMA > 0 Then
                SQLTEXTO = SQLTEXTO + " AND tomadorw_cnpj = '" + mTOMA(1) + "'"
            End If
            '
            ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
            '
            If ELselFilial > 0 Then
                If xTabCAD.Rows.Count > 0 Then
                    For j = 0 To xTabCAD.Rows.Count - 1
                        xRow = xTabCAD.Rows(j)
                        wOK = 0
                        For k = 1 To ELselFilial
                            If Val(xRow!filialw) = Val(Mid(mFilial(k), 1, 6)) Then
                                wOK = 1 : Exit For
                            End If
                        Next
                        If wOK = 1 Then
                            mQtdRegs(1, o) = mQtdRegs(1, o) + 1
                        End If
                    Next
                End If
            Else
                ' With no branch selection, the query's row count is taken directly; the wcc and
                ' wLT blocks below may then replace it.
                mQtdRegs(1, o) = xTabCAD.Rows.Count
            End If

            If RTrim(wcc) <> "TODOS" And RTrim(wcc) <> "" And RTrim(wcc) <> "0" Then
                ' selecionada 1 conta através do Frm100/Selecoes
                mQtdRegs(1, o) = 0
                If xTabCAD.Rows.Count > 0 Then
                    For j = 0 To xTabCAD.Rows.Count - 1
                        xRow = xTabCAD.Rows(j)
                        If RTrim(xRow!centrocustow) = RTrim(wcc) Then
                            mQtdRegs(1, o) = mQtdRegs(1, o) + 1
                        End If
                    Next
                End If
            End If
            '
            '
            ' Verifica qtd de regs por Local Trabalho (após setor/conta)
            '
            If Not (RTrim(wLT) = "TODOS" Or RTrim(wLT) = "" Or Val(wLT) = "0") Then
                ' selecionada 1 conta através do Frm100/Selecoes
                mQtdRegs(1, o) = 0
                If xTabCAD.Rows.Count > 0 Then
                    For j = 0 To xTabCAD.Rows.Count - 1
                        xRow = xTabCAD.Rows(j)
                        If xRow!localtrabalhow = Val(wLT) Then
                            mQtdRegs(1, o) = mQtdRegs(1, o) + 1
                        End If
                    Next
                End If
            End If
        Next
        '
        '
        ' FIXOS da Empresa
        ' regsfixo empresa não depende de vínculo
        '
        ' FIXOS ATIVOS e fixos excluídos a partir do mês da folha
        '
        w1 = 6
        ' Fixed entries are tabreg rows with op1 = 6 whose data1f is 0 (open) or not before the
        ' payroll month. For each entry, Leitura_TABCAD_1REG loads its employee into xRow_CAD, so
        ' the filters read xRow_CAD while the entry dates come from xRow.
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = " & Str(w1) & " and (data1f = '0' or data1f >= '" &
                   Mid$(FolhaUSU_DataF, 1, 6) & "') ORDER BY registro"
        '
        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
        '
        If xTabREG.Rows.Count > 0 Then
            ' The progress bar is sized to the fixed-entry count and advanced once per entry.
            Pbar2_Prepara(xTabREG.Rows.Count)
            '
            For k = 0 To xTabREG.Rows.Count - 1
                '
                Pbar2_Rotina()
                '
                xRow = xTabREG.Rows(k)
                Leitura_TABCAD_1REG(xRow!registro)

                wOK = 1
                If ELselFilial > 0 Then
                    wOK = 0
                    For j = 1 To ELselFilial
                        If Val(xRow_CAD!filialw) = Val(Mid$(mFilial(j), 1, 6)) Then
                            wOK = 1 : Exit For
                        End If
                    Next
                End If
                '
                If Not (RTrim(wcc) = "TODOS" Or RTrim(wcc) = "" Or RTrim(wcc) = "0") And wOK = 1 Then
                    wOK = 0
                    If RTrim(xRow_CAD!centrocustow) = RTrim(wcc) Then
                        wOK = 1
                    End If
                End If
                '
                ' Verifica qtd de regs por localtrabalho   (após FILIAL)
                '
                If Not (RTrim(wLT) = "TODOS" Or RTrim(wLT) = "" Or Val(wLT) = 0) And wOK = 1 Then
                    wOK = 0
                    If xRow_CAD!localtrabalhow = wLT Then
                        wOK = 1
                    End If
                End If
                '
                '
                ' Verifica qtd de regs por tomador   (após LOCAL TRABALHO)
                '
                If ELselTOMA > 0 Then
                    ' Only mTOMA(1) is compared, so only the first chosen tomador is considered
                    ' here.
                    wOK = 0
                    ' tomadores escolhidos no SITE para esta empresa
                    If RTrim(xRow_CAD!tomadorw_cnpj) = RTrim(mTOMA(1)) Then
                        wOK = 1
                    End If
                End If
                '
                ' Verificação conforme a Especificação Selecionada
                If wOK = 1 Then
                    ' ativos e demitidos a partir do mês da folha

                    If xRow_CAD!datademissao = "0" Or (Mid(xRow_CAD!datademissao, 1, 6) >= wData1) Then
                        '
                        If xTabREG.Rows.Count > 0 Then
                            ' Row 2 counts every fixed entry that passes the filters and belongs
                            ' to someone not dismissed, or dismissed in or after wData1. Rows 3 to
                            ' 10 classify the same entries by where data1i and data1f fall against
                            ' wData1, and one entry can land in several rows.
                            mQtdRegs(2, 0) = mQtdRegs(2, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid$(mVinculos(j), 1, 3)) Then
                                    mQtdRegs(2, j) = mQtdRegs(2, j) + 1
                                End If
                            Next
                        End If
                        '
                        ' 04/06/2010 NOVOS FIXOS
                        ' 26/02/2010 FRM 7805
                        '
                        ' diversos FIXOS atingidos e desligados
                        If Mid(xRow!data1i, 1, 6) < wData1 And Mid(xRow!data1f, 1, 6) < wData1 Then
                            ' The string 0 sorts below any year-first month. An entry that starts
                            ' before the month with data1f 0 therefore meets the tests for rows 3,
                            ' 4 and 7 (row 7 only when op2 is below 100), while one ending inside
                            ' the month lands in row 5.
                            mQtdRegs(3, 0) = mQtdRegs(3, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid(mVinculos(j), 1, 3)) Then
                                    mQtdRegs(3, j) = mQtdRegs(3, j) + 1
                                End If
                            Next
                        End If
                        '
                        ' FIXOS ATINGIDOS E CONTINUAM
                        If Mid(xRow!data1i, 1, 6) < wData1 And (Mid(xRow!data1f, 1, 6) > wData1 Or RTrim(Mid(xRow!data1f, 1, 6)) = "0") Then
                            mQtdRegs(4, 0) = mQtdRegs(4, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid(mVinculos(j), 1, 3)) Then
                                    ' 07/06/2011 erro - 1xzero
                                    mQtdRegs(4, j) = mQtdRegs(4, j) + 1
                                End If
                            Next
                        End If
                        '
                        '
                        ' FINAL MÊS
                        If Mid(xRow!data1i, 1, 6) < wData1 And Mid(xRow!data1f, 1, 6) = wData1 Then
                            mQtdRegs(5, 0) = mQtdRegs(5, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid(mVinculos(j), 1, 3)) Then
                                    mQtdRegs(5, j) = mQtdRegs(5, j) + 1
                                End If
                            Next
                        End If
                        '
                        ' VOLTOU
                        If Mid(xRow!data1i, 1, 6) < wData1 And Mid(xRow!data1f, 1, 6) > wData1 Then
                            ' Row 6 needs an end month after wData1, which also satisfies row 4's
                            ' test, so such entries are counted in both rows.
                            mQtdRegs(6, 0) = mQtdRegs(6, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid(mVinculos(j), 1, 3)) Then
                                    mQtdRegs(6, j) = mQtdRegs(6, j) + 1
                                End If
                            Next
                        End If
                        '
                        ' permanentes (sem data1f e op2 < 100)
                        '
                        If Mid(xRow!data1i, 1, 6) < wData1 And RTrim(Mid(xRow!data1f, 1, 6)) = "0" And xRow!op2 < 100 Then
                            mQtdRegs(7, 0) = mQtdRegs(7, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid(mVinculos(j), 1, 3)) Then
                                    mQtdRegs(7, j) = mQtdRegs(7, j) + 1
                                End If
                            Next
                        End If
                        '
                        ' MENSAIS DO MÊS
                        If Mid(xRow!data1i, 1, 6) = wData1 And RTrim(Mid(xRow!data1f, 1, 6)) = wData1 Then
                            mQtdRegs(8, 0) = mQtdRegs(8, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid(mVinculos(j), 1, 3)) Then
                                    mQtdRegs(8, j) = mQtdRegs(8, j) + 1
                                End If
                            Next
                        End If
                        '
                        ' MENSAIS DO MÊS
                        If Mid(xRow!data1i, 1, 6) = wData1 And RTrim(Mid(xRow!data1f, 1, 6)) = wData1 Then
                            mQtdRegs(9, 0) = mQtdRegs(9, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid(mVinculos(j), 1, 3)) Then
                                    mQtdRegs(9, j) = mQtdRegs(9, j) + 1
                                End If
                            Next
                        End If
                        '
                        ' MENSAIS DA RESCISÃO - ativos sem data1f
                        If Mid(xRow!data1i, 1, 6) = wData1 And RTrim(Mid(xRow!data1f, 1, 6)) = "0" Then
                            ' Row 10 counts entries that start in the payroll month and have no
                            ' end month.
                            mQtdRegs(10, 0) = mQtdRegs(10, 0) + 1
                            For j = 1 To ELVinc
                                If xRow_CAD!vinculo = Val(Mid(mVinculos(j), 1, 3)) Then
                                    mQtdRegs(10, j) = mQtdRegs(10, j) + 1
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0
        End If
        '
    End Sub

    ''' <summary>Os vínculos da empresa (texto_memo da tabtab 509, menos o 015) em mVinculos e ELVinc.</summary>
    Private Sub Calculo_QtdRegs_Vinculos()
        ' texto_memo do Vínculos da empresa - tabtab 509
        TabTab = 509
        Leitura_TabTABx("", "", "codigo")
        ' Rebuilds mVinculos from position 1 with the textomemo entries of table 509, skipping
        ' those starting with 015, and sets ELVinc to the number kept. Later positions keep the
        ' skipped entries out of the column numbering. Entries left beyond ELVinc from a longer
        ' earlier list are not cleared, but the loops in this file stop at ELVinc.
        ELVinc = 0
        For Each wRow As DataRow In xTabTabx.Rows
            If Mid(wRow("textomemo"), 1, 3) <> "015" Then
                ELVinc = ELVinc + 1
                mVinculos(ELVinc) = wRow("textomemo")
            End If
        Next
    End Sub
    ' rotina para calcular terceiros

    Public Sub Calculo_Total_Terceiros()
        ' Adds only the strictly positive third-party rates of the company row xRow_EMP into
        ' Total_Terceiros, so a zero or negative field contributes nothing. xRow_EMP must be
        ' loaded before the call.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Folha = Calculo_Total_Terceiros"
        Total_Terceiros = 0
        If xRow_EMP!gps_saleduc > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_saleduc
        If xRow_EMP!gps_incra > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_incra
        If xRow_EMP!gps_senai > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_senai
        If xRow_EMP!gps_sesi > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_sesi
        If xRow_EMP!gps_senac > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_senac
        If xRow_EMP!gps_sesc > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_sesc
        If xRow_EMP!gps_sebrae > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_sebrae
        If xRow_EMP!gps_dpc > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_dpc
        If xRow_EMP!gps_faer > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_faer
        If xRow_EMP!gps_senar > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_senar
        If xRow_EMP!gps_sest > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_sest
        If xRow_EMP!gps_senat > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_senat
        If xRow_EMP!gps_sesco > 0 Then Total_Terceiros = Total_Terceiros + xRow_EMP!gps_sesco
        ' total do CODIGO das entidades para SEFIP
        Total_Terceiros_SEFIP = 0
        ' Each entity adds a distinct power of two, so the sum identifies exactly which entities
        ' have a positive rate. For example, gps_incra and gps_sesi alone give 2 + 8 = 10, and all
        ' thirteen give 8191.
        If xRow_EMP!gps_saleduc > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 1
        If xRow_EMP!gps_incra > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 2
        If xRow_EMP!gps_senai > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 4
        If xRow_EMP!gps_sesi > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 8
        If xRow_EMP!gps_senac > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 16
        If xRow_EMP!gps_sesc > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 32
        If xRow_EMP!gps_sebrae > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 64
        If xRow_EMP!gps_dpc > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 128
        If xRow_EMP!gps_faer > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 256
        If xRow_EMP!gps_senar > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 512
        If xRow_EMP!gps_sest > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 1024
        If xRow_EMP!gps_senat > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 2048
        If xRow_EMP!gps_sesco > 0 Then Total_Terceiros_SEFIP = Total_Terceiros_SEFIP + 4096

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0
        End If
    End Sub
    ' 15/05/2020 aviso conforme a situação do cálculo da folha
    Public Sub Aviso_Situacao_Calculo_Folha(wSituacao As String, wMensagem As String)
        ' Shows wMensagem through MSGBOX_ROTINA only when wSituacao names the current
        ' FolhaUSU_Situacao. Callers pass 1 for status A and X, C or L as themselves. Each branch
        ' tests a different status, so at most one message appears, and with no match nothing is
        ' shown.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Folha = Aviso_Situacao_Calculo_Folha"
        '
        '
        If wSituacao = "X" And FolhaUSU_Situacao = "X" Then
            MSGBOX_ROTINA("xxxx", wMensagem)
            GoTo SaidaAviso
        End If
        If wSituacao = "1" And FolhaUSU_Situacao = "A" Then
            MSGBOX_ROTINA("xxxx", wMensagem)
            GoTo SaidaAviso
        End If
        If wSituacao = "C" And FolhaUSU_Situacao = "C" Then
            MSGBOX_ROTINA("xxxx", wMensagem)
            GoTo SaidaAviso
        End If
        If wSituacao = "L" And FolhaUSU_Situacao = "L" Then
            MSGBOX_ROTINA("xxxx", wMensagem)
            GoTo SaidaAviso
        End If
SaidaAviso:
        '
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0
        End If
    End Sub
End Module
