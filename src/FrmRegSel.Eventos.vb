Partial Public Class FrmRegSel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' "Final da Seleção": os funcionários marcados em ListRegs (registro nas colunas 1-8) vão
    ''' para mselREG(1..ELselREG) e a operação que abriu a seleção continua: a tela de
    ''' preferências (Frm400, linha 403), o movimento (FrmMovI), o vale transporte (FrmFunVT), as
    ''' mudanças e eventos em grupo da FrmFun5 (com o valor atual de cada um no layout que o
    ''' cmdGravar da FrmFun5 lê), as limpezas do menu 9-2-4 e as férias. Nas outras operações a
    ''' seleção fica guardada em mselREG para as próximas operações (menu 2-S).
    ''' </summary>
    Private Sub cmdSelecao_Click(sender As Object, e As EventArgs) Handles cmdSelecao.Click

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmRegSel: cmdSelecao"

        Dim wItens As New List(Of String)
        ELselREG = 0
        For z9 As Integer = 0 To ListRegs.Items.Count - 1
            If ListRegs.GetItemChecked(z9) Then
                If Val(Mid(CStr(ListRegs.Items(z9)), 1, 8)) > 0 And ELselREG < UBound(mselREG) Then
                    ELselREG = ELselREG + 1
                    mselREG(ELselREG) = Val(Mid(CStr(ListRegs.Items(z9)), 1, 8))
                    wItens.Add(CStr(ListRegs.Items(z9)))
                End If
            End If
        Next

        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Marque os Funcionários na Lista (ou use MARCAR)")
            ListRegs.Focus()
            GoTo SAI_cmdSelecao
        End If

        FrmRegSelx.Hide()

        ' Seleção pedida pela tela de preferências (linha 403 do Frm400, que pôs FRM400 em Opcao1;
        ' a marca de uma seleção anterior não leva as mudanças de 1-2-4 para lá).
        If mParaForm(333) = "FRM400" And Opcao1(ELop) = "FRM400" Then
            Call RegSel_Volta_Frm400(False)
            GoTo SAI_cmdSelecao
        End If

        ' Movimento da folha: vários funcionários com a mesma verba.
        If Opcao1(ELop) = "FRMMOVI_OUTRO_REG" Or Mid(Opcao, 1, 7) = "MOV_INC" Or Mid(Opcao, 1, 7) = "MOV_ALT" Then
            Call RegSel_FrmMovI(wItens)
            GoTo SAI_cmdSelecao
        End If

        Select Case True
            Case Opcao = "CAD_FUN_ALT_VALET"
                Call RegSel_FrmFunVT()

            Case Opcao = "CAD_FUN_ALT_MULTIPLAS"
                ' As escolhas (horário, função ...) seguem na tela de preferências, com
                ' os funcionários escolhidos (que a limpeza da tela troca pelos da 2-S-2).
                Dim wEscolhidos As Short = ELselREG, wRegistros() As Long = mselREG.Clone()
                Call Preenche_Frm400()
                ELselREG = wEscolhidos : mselREG = wRegistros
                Call RegSel_Volta_Frm400(True)

            Case Opcao = "EPI_RECIBO"
                Call RegSel_EPI_Recibo()

            Case Opcao = "EVENTUAIS_LT_AG_NOC_INCLUIR"
                FrmES2240x.Show()
                FrmES2240x.txtDataI.Focus()

            Case Opcao = "TREINA_TREINA"
                ' The course is chosen in FrmList (its TREINA_TREINA case asks the date).
                mParaForm(1) = "CENTRO" : mParaForm(2) = "600" : mParaForm(3) = "050" : mParaForm(4) = "400"
                mParaForm(11) = "Lannelor - Escolher o CURSO"
                mParaForm(12) = "CURSOS"
                mParaForm(20) = "CURSOS"
                mParaForm(41) = ""
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()

            Case Opcao = "EVENTOS_CIPA_INFORMAR", Opcao = "INTERMITENTE_REGISTRO"
                ' The CIPA mandate's or the call's (2-I-1) dates are typed in FrmTexto (its CIPA_MANDATO /
                ' CONVOCACAO steps write them).
                Dim wCIPA As Boolean = (Opcao = "EVENTOS_CIPA_INFORMAR")
                mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
                mParaForm(11) = IIf(wCIPA, "Início do Mandato da CIPA (DDMMAAAA)", "Início da Convocação (DDMMAAAA)")
                mParaForm(101) = mParaForm(11)
                mParaForm(103) = 8
                mParaForm(20) = "DATA1"
                ELop = ELop + 1 : Opcao1(ELop) = IIf(wCIPA, "CIPA_MANDATO_INICIO", "CONVOCACAO_INICIO")
                Call Configura_FrmTexto(0)

            Case Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO"
                Call RegSel_FrmFun5_Plano(wItens)

            Case Mid(Opcao, 1, 12) = "CAD_FUN_ALT_"
                Call RegSel_FrmFun5_Mudancas(wItens)

            Case Opcao = "RESCISAO_INFORMAR"
                Call RegSel_Rescisao_Informar(wItens)

            Case Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR", Opcao = "EVENTOS_SUSPENSOES_INFORMAR", Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR"
                Call RegSel_FrmFun5_Eventos(wItens)

            Case Opcao = "EVENTOS_FALTAS_CANCELAR_APAGAR", Opcao = "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR"
                Call RegSel_Faltas(wItens)

            Case Opcao = "EPI_ENTREGA_ENTREGA"
                Call RegSel_EPI_Entrega(wItens)

            Case Opcao = "EPI_DEVOLUCAO"
                Call RegSel_EPI_Devolucao()

            Case Mid(Opcao, 1, 25) = "DIVERSOS_LIMPEZA_EVENTOS_"
                Call RegSel_Limpeza()

            Case Opcao = "DIVERSOS_LIMPEZA_FUNCIONARIO"
                Call Gravacao_Limpeza_Funcionarios()
                Call Load_Frm200()

            Case Opcao = "FERIAS_INFO"
                Call RegSel_Ferias_Info()

            ' ----- Eventuais: férias, afastamentos, rescisão (2-1 ... 2-3)
            Case Opcao = "FERIAS_CALCULO"
                Call CALCULO_FERIAS()
                Call Load_Frm200()
            Case Opcao = "FERIAS_AVISO"
                Call Imprimir_Aviso_Ferias()
            Case Opcao = "RESCISAO_COMPLEMENTAR"
                Call EvitaDUP_Rescisao_Complementar_Lista()
            Case Opcao = "RESCISAO_CANCELAR", Opcao = "RESCISAO_AVISOPREVIO_CANCELAR"
                Call Gravacao_Rescisao_Cancelar()
                Call Load_Frm200()

            Case Else
                ' Seleção para as próximas operações (2-S-2) e as operações que leem mselREG.
                If Opcao = "SELECAO_FUNCIONARIOS" Then Frm200x.Selecao_REG = mselREG.Take(ELselREG + 1).ToArray()
                Call MSGBOX_ROTINA("0090", CStr(ELselREG) & " Funcionário(s) Selecionado(s)")
                Call Load_Frm200()
        End Select

SAI_cmdSelecao:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Auxiliares
    ' ---------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Linha de 300 posições com registro, " - " e o nome (colunas 1 a 51 da lista da seleção).
    ''' </summary>
    Private Function RegSel_Linha_Base(ByVal wItem As String) As String
        Return Microsoft.VisualBasic.Left(Mid(wItem, 1, 51) & Space(300), 300)
    End Function

    ''' <summary>
    ''' Coloca wTexto a partir da coluna wColuna (as colunas que o cmdGravar da FrmFun5 lê).
    ''' </summary>
    Private Sub RegSel_Poe(ByRef wLinha As String, ByVal wColuna As Integer, ByVal wTexto As String)
        If wTexto = "" Then Exit Sub
        Mid(wLinha, wColuna, Len(wTexto)) = wTexto
    End Sub

    ''' <summary>
    ''' Volta para a tela de preferências com a seleção na linha 403.
    ''' </summary>
    Private Sub RegSel_Volta_Frm400(ByVal wNova As Boolean)
        If Opcao1(ELop) = "FRM400" Then
            ELop = ELop - 1 : If ELop < 0 Then ELop = 0
        End If
        Frm400x.chk403.Checked = True
        Frm400x.lbl403b.Text = CStr(ELselREG) & " Funcionário(s) Selecionado(s)"
        If wNova Then mParaForm(333) = "FRM400"
        Frm400x.Visible = True
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    ''' <summary>
    ''' Movimento da folha (FrmMovI) para os funcionários escolhidos, com a mesma linha que a
    ''' escolha de um funcionário (FrmFun1) monta: registro, nome, admissão e salário.
    ''' </summary>
    Private Sub RegSel_FrmMovI(ByVal wItens As List(Of String))
        FrmMovIx.ListREGS.Items.Clear()
        For z9 As Integer = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(z9))
            If ERRO = "E" Then ERRO = "" : Continue For
            Dim wNome As String = RTrim(Preenche_Campo(xRow_CAD, "nome"))
            If Len(wNome) > 40 Then wNome = Mid(wNome, 1, 40)
            Call ZeroAntes(mselREG(z9), 8)
            Dim wReg As String = CampoZero
            Call BarraData(Preenche_Campo(xRow_CAD, "dataadmissao"), "I")
            Dim wAdm As String = wd
            Call PONTUA(Val(Preenche_Campo(xRow_CAD, "salariow")), 2)
            If Len(wwsNew(1)) > 10 Then wwsNew(1) = Mid(wwsNew(1), 1, 10)
            Dim wUnidade As String = "por Mes"
            If Preenche_Campo(xRow_CAD, "tiposalw") = "D" Then wUnidade = "por Dia"
            If Preenche_Campo(xRow_CAD, "tiposalw") = "H" Then wUnidade = "por Hora"
            FrmMovIx.ListREGS.Items.Add(wReg & " - " & wNome & Space(41 - Len(wNome)) & wAdm & " R$" & Space(10 - Len(wwsNew(1))) & wwsNew(1) & " " & wUnidade)
        Next

        ' Os outros movimentos da folha só se mostram para um funcionário.
        If ELselREG = 1 Then
            Call Preenche_FrmMovI_ListMov(mselREG(1))
        Else
            FrmMovIx.ListMov.Items.Clear()
        End If
        FrmMovIx.Refresh()
        FrmMovIx.Show()

        If Opcao1(ELop) = "FRMMOVI_OUTRO_REG" Then
            ELop = ELop - 1 : If ELop < 0 Then ELop = 0
            If xRow_Verba IsNot Nothing AndAlso Preenche_Campo(xRow_Verba, "unidade") = "V" Then
                FrmMovIx.txtMOV_VALOR.Focus()
            Else
                FrmMovIx.txtMOV_QTD.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mudança de vale transporte (1-2-4-V): os funcionários vão para a lista da FrmFunVT
    ''' (registro nas colunas 1-8), que grava ou interrompe os vales de todos.
    ''' </summary>
    Private Sub RegSel_FrmFunVT()
        FrmFunVTx.ListREG.Items.Clear()
        For z9 As Integer = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(z9))
            If ERRO = "E" Then ERRO = "" : Continue For
            Call ZeroAntes(mselREG(z9), 8)
            FrmFunVTx.ListREG.Items.Add(CampoZero & " - " & RTrim(Preenche_Campo(xRow_CAD, "nome")))
        Next
        FrmFunVTx.lblListREG.Text = "Funcionários para Mudança de VALE TRANSPORTE:" & Str(FrmFunVTx.ListREG.Items.Count)
        FrmFunVTx.Show()
        FrmFunVTx.Focus()
    End Sub

    ''' <summary>
    ''' Prepara a FrmFun5 para as mudanças que o menu não preparou (os menus de 1-2-4 que só
    ''' abrem a seleção): título, data da mudança, o novo valor (escolhido pelo botão cmdOutra).
    ''' </summary>
    Private Sub RegSel_FrmFun5_Prepara(ByVal wTitulo As String, ByVal wNova As String, ByVal wOutra As String)
        FrmFun5x.Text = "Lannelor:  Mudança de " & wTitulo & " de Funcionários"
        FrmFun5x.lblListREG.Text = "Funcionários para Mudança de " & wTitulo
        FrmFun5x.lblData1.Text = "Data da Mudança"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = wNova
        FrmFun5x.lblNova2.Visible = True
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdOutra.Visible = (wOutra <> "")
        FrmFun5x.cmdOutra.Top = 183
        FrmFun5x.cmdOutra.Left = 420
        FrmFun5x.cmdOutra.Text = wOutra
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.lblTXTNova.Visible = False
        FrmFun5x.txtNovo.Visible = False
    End Sub

    ''' <summary>
    ''' Mudanças do cadastro (1-2-4): uma linha por funcionário com o valor atual na coluna que o
    ''' cmdGravar da FrmFun5 lê como "dado anterior".
    ''' </summary>
    Private Sub RegSel_FrmFun5_Mudancas(ByVal wItens As List(Of String))

        Select Case Opcao
            Case "CAD_FUN_ALT_FILIAL" : Call RegSel_FrmFun5_Prepara("FILIAL", "Nova FILIAL", "&Escolher Outra Filial")
            Case "CAD_FUN_ALT_HORARIO" : Call RegSel_FrmFun5_Prepara("HORÁRIO", "Novo HORÁRIO", "&Escolher Outro Horário")
            Case "CAD_FUN_ALT_HORASTRABMES" : Call RegSel_FrmFun5_Prepara("HORAS TRABALHADAS NO MÊS", "Novas HORAS TRABALHADAS MÊS", "&Escolher Horas Trabalhadas Mês")
            Case "CAD_FUN_ALT_HORASTRABSEMANA" : Call RegSel_FrmFun5_Prepara("HORAS TRABALHADAS NA SEMANA", "Novas HORAS TRABALHADAS SEMANA", "&Escolher Horas Trabalhadas Semana")
            Case "CAD_FUN_ALT_SINDICATO" : Call RegSel_FrmFun5_Prepara("SINDICATO", "Novo SINDICATO", "&Escolher Outro Sindicato")
            Case "CAD_FUN_ALT_CATEGORIA" : Call RegSel_FrmFun5_Prepara("CATEGORIA do eSocial", "Nova CATEGORIA", "&Escolher Outra Categoria")
            Case "CAD_FUN_ALT_TIPOSALARIO" : Call RegSel_FrmFun5_Prepara("TIPO DE SALÁRIO", "Novo TIPO DE SALÁRIO", "&Escolher Outro Tipo de Salário")
            Case "CAD_FUN_ALT_CONTRATOEXPERIENCIA"
                Call RegSel_FrmFun5_Prepara("CONTRATO DE EXPERIÊNCIA", "", "")
                FrmFun5x.lblNova1.Visible = False
                FrmFun5x.lblNova2.Visible = False
                FrmFun5x.lblTXTNova.Text = "Qtd Dias (0 = Apagar o Contrato)"
                FrmFun5x.lblTXTNova.Visible = True
                FrmFun5x.txtNovo.Visible = True
                FrmFun5x.cmdGravar.Visible = True
        End Select

        FrmFun5x.ListREG.Items.Clear()
        For z9 As Integer = 0 To wItens.Count - 1
            Call Leitura_TABCAD_1REG(mselREG(z9 + 1))
            If ERRO = "E" Then ERRO = "" : Continue For
            Dim wLinha As String = RegSel_Linha_Base(wItens(z9))

            Select Case Opcao
                Case "CAD_FUN_ALT_ADIANTA"
                    Dim wValor As String = CStr(Val(Preenche_Campo(xRow_CAD, "peradianta")))
                    Call RegSel_Poe(wLinha, 60, Microsoft.VisualBasic.Right(Space(12) & wValor, 12))
                Case "CAD_FUN_ALT_AGENTENOCIVO"
                    Call RegSel_Poe(wLinha, 60, Mid(Preenche_Campo(xRow_CAD, "agentenocivo") & " ", 1, 1))
                Case "CAD_FUN_ALT_CC"
                    Call RegSel_Poe(wLinha, 62, Microsoft.VisualBasic.Left(RTrim(Preenche_Campo(xRow_CAD, "centrocusto")) & Space(16), 16))
                Case "CAD_FUN_ALT_FAIXASAL"
                    Call RegSel_Poe(wLinha, 66, Microsoft.VisualBasic.Left(RTrim(Preenche_Campo(xRow_CAD, "faixasal")) & Space(8), 8))
                Case "CAD_FUN_ALT_FILIAL"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "filial")), 6)
                    Call RegSel_Poe(wLinha, 65, Mid(CampoZero, 1, 4) & "-" & Mid(CampoZero, 5, 2))
                Case "CAD_FUN_ALT_FUNCAO"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "funcao")), 6)
                    Call RegSel_Poe(wLinha, 62, CampoZero)
                Case "CAD_FUN_ALT_LT"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "localtrabalho")), 6)
                    Call RegSel_Poe(wLinha, 62, CampoZero)
                Case "CAD_FUN_ALT_HORARIO"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "horario")), 6)
                    Call RegSel_Poe(wLinha, 64, CampoZero)
                Case "CAD_FUN_ALT_HORASTRABMES"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "horastrab")), 3)
                    Call RegSel_Poe(wLinha, 61, CampoZero)
                Case "CAD_FUN_ALT_HORASTRABSEMANA"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "horastrabsemana")), 2)
                    Call RegSel_Poe(wLinha, 61, CampoZero)
                Case "CAD_FUN_ALT_SINDICATO"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "sindicato")), 6)
                    Call RegSel_Poe(wLinha, 64, CampoZero)
                Case "CAD_FUN_ALT_TIPOSALARIO"
                    Call RegSel_Poe(wLinha, 62, Mid(Preenche_Campo(xRow_CAD, "tiposal") & " ", 1, 1))
                Case "CAD_FUN_ALT_CATEGORIA"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "esocial_tab01_categoria")), 3)
                    Call RegSel_Poe(wLinha, 201, CampoZero)
                Case "CAD_FUN_ALT_INS"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "insalubridade")), 5)
                    Call RegSel_Poe(wLinha, 67, CampoZero)
                Case "CAD_FUN_ALT_PER"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "periculosidade")), 5)
                    Call RegSel_Poe(wLinha, 67, CampoZero)
                Case "CAD_FUN_ALT_RISCOVIDA"
                    Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "riscovida")), 5)
                    Call RegSel_Poe(wLinha, 67, CampoZero)
                Case "CAD_FUN_ALT_CONTRATOEXPERIENCIA"
                    ' Final atual do contrato (tabreg 1/167): a prorrogação (data2f) quando há.
                    Call Leitura_TabREG(CStr(mselREG(z9 + 1)), "1", "167", "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If xTabREG.Rows.Count > 0 Then
                        xRow_REG = xTabREG.Rows(0)
                        If Val(Preenche_Campo(xRow_REG, "ref2")) > 0 Then
                            Call BarraData(Preenche_Campo(xRow_REG, "data2f"), "I")
                        Else
                            Call BarraData(Preenche_Campo(xRow_REG, "data1f"), "I")
                        End If
                        Call RegSel_Poe(wLinha, 62, wd)
                    End If
            End Select

            FrmFun5x.ListREG.Items.Add(wLinha)
        Next

        If RTrim(FrmFun5x.lblData2.Text) = "" Then FrmFun5x.lblData2.Text = FolhaUSU_DataI_Barras
        FrmFun5x.Show()
        ' A new value chosen in the list of cmdOutra: Gravar waits for it (FrmList's FRMFUN5_ step
        ' shows it), so nothing empty is written.
        Select Case Opcao
            Case "CAD_FUN_ALT_CC", "CAD_FUN_ALT_FAIXASAL", "CAD_FUN_ALT_AGENTENOCIVO", "CAD_FUN_ALT_CATEGORIA", "CAD_FUN_ALT_FILIAL", "CAD_FUN_ALT_FUNCAO", "CAD_FUN_ALT_LT",
                 "CAD_FUN_ALT_HORARIO", "CAD_FUN_ALT_HORASTRABMES", "CAD_FUN_ALT_HORASTRABSEMANA", "CAD_FUN_ALT_SINDICATO", "CAD_FUN_ALT_TIPOSALARIO"
                FrmFun5x.lblNova2.Text = ""
                FrmFun5x.cmdGravar.Visible = False
        End Select
        FrmFun5x.Focus()
        If FrmFun5x.txtNovo.Visible Then FrmFun5x.txtNovo.Focus()
    End Sub

    ''' <summary>
    ''' Plano de saúde (1-2-4-P): uma linha por plano ativo do funcionário (tabreg op1 32, código do
    ''' plano nas colunas 51-56 e o acesso na 108) ou, sem plano, uma linha com 000000; o
    ''' cmdGravar para os planos listados e vincula o novo.
    ''' </summary>
    Private Sub RegSel_FrmFun5_Plano(ByVal wItens As List(Of String))
        Call RegSel_FrmFun5_Prepara("PLANO DE SAÚDE", "Plano de Saúde", "&Escolher o Plano de Saúde")
        If Opcao = "CAD_FUN_ALT_PLANOSAUDE_PARAR" Then
            FrmFun5x.lblNova1.Visible = False
            FrmFun5x.lblNova2.Visible = False
            FrmFun5x.cmdOutra.Visible = False
            FrmFun5x.cmdGravar.Visible = True
        End If

        FrmFun5x.ListREG.Items.Clear()
        For z9 As Integer = 0 To wItens.Count - 1
            Dim wBase As String = Microsoft.VisualBasic.Left(Mid(wItens(z9), 1, 49) & Space(300), 300)
            Dim wAchou As Boolean = False
            Call Leitura_TabREG(CStr(mselREG(z9 + 1)), "32", "", "", "", "", "", "", "", "", "", "", "data1i")
            For z8 As Integer = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z8)
                If Val(Preenche_Campo(xRow_REG, "data1f")) = 0 Then
                    Dim wLinha As String = wBase
                    Call ZeroAntes(Val(Preenche_Campo(xRow_REG, "op2")), 6)
                    Call RegSel_Poe(wLinha, 51, CampoZero)
                    Call BarraData(Preenche_Campo(xRow_REG, "data1i"), "I")
                    Call RegSel_Poe(wLinha, 60, "desde " & wd)
                    Call ZeroAntes(Val(Preenche_Campo(xRow_REG, "acesso")), 8)
                    Call RegSel_Poe(wLinha, 108, CampoZero)
                    FrmFun5x.ListREG.Items.Add(wLinha)
                    wAchou = True
                End If
            Next
            If Not wAchou And Opcao <> "CAD_FUN_ALT_PLANOSAUDE_PARAR" Then
                Dim wLinha As String = wBase
                Call RegSel_Poe(wLinha, 51, "000000")
                Call RegSel_Poe(wLinha, 108, "00000000")
                FrmFun5x.ListREG.Items.Add(wLinha)
            End If
        Next

        If FrmFun5x.ListREG.Items.Count = 0 Then
            Call MSGBOX_ROTINA("0090", "Nenhum Plano de Saúde ativo nos Funcionários selecionados")
            Call Load_Frm200()
            Exit Sub
        End If
        If RTrim(FrmFun5x.lblData2.Text) = "" Then FrmFun5x.lblData2.Text = FolhaUSU_DataI_Barras
        FrmFun5x.Show()
        ' A new plan waits for its choice (FrmList's FRMFUN5_ step shows Gravar).
        If Opcao <> "CAD_FUN_ALT_PLANOSAUDE_PARAR" Then FrmFun5x.cmdGravar.Visible = False
        FrmFun5x.Focus()
    End Sub

    ''' <summary>
    ''' Rescisão - informar (2-3-2): funcionários com aviso prévio; data do aviso na coluna 54 e da
    ''' demissão na 69 (lidas pelo cmdGravar); o motivo atual vai para lblNova2 e pode ser trocado
    ''' pelo cmdOutra.
    ''' </summary>
    Private Sub RegSel_Rescisao_Informar(ByVal wItens As List(Of String))
        FrmFun5x.Text = "Lannelor:  Informar RESCISÃO"
        FrmFun5x.lblListREG.Text = "Funcionários             Aviso Prévio   Demissão"
        FrmFun5x.lblData1.Visible = False
        FrmFun5x.lblData2.Visible = False
        FrmFun5x.cmdOutra_Data.Visible = False
        FrmFun5x.lblNova1.Text = "Motivo da Demissão"
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova2.Visible = True
        FrmFun5x.cmdOutra.Text = "&Escolher Outro Motivo"
        FrmFun5x.cmdOutra.Visible = True
        FrmFun5x.cmdOutra.Top = 183
        FrmFun5x.cmdOutra.Left = 420
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.lblTXTNova.Visible = False
        FrmFun5x.txtNovo.Visible = False
        FrmFun5x.cmdGravar.Visible = True

        FrmFun5x.ListREG.Items.Clear()
        Dim wMotivo As String = ""
        For z9 As Integer = 0 To wItens.Count - 1
            Call Leitura_TABCAD_1REG(mselREG(z9 + 1))
            If ERRO = "E" Then ERRO = "" : Continue For
            Dim wLinha As String = RegSel_Linha_Base(Mid(wItens(z9), 1, 50))
            Call BarraData(Preenche_Campo(xRow_CAD, "dataavisoprevio"), "I")
            Call RegSel_Poe(wLinha, 54, wd)
            Call BarraData(Preenche_Campo(xRow_CAD, "datademissao"), "I")
            Call RegSel_Poe(wLinha, 69, wd)
            FrmFun5x.ListREG.Items.Add(Microsoft.VisualBasic.Left(wLinha, 100))
            If wMotivo = "" And Val(Preenche_Campo(xRow_CAD, "motivodemissao")) > 0 Then
                Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "motivodemissao")), 2)
                wMotivo = CampoZero & " - Motivo registrado no Aviso Prévio"
            End If
        Next
        FrmFun5x.lblNova2.Text = wMotivo
        FrmFun5x.lblData2.Text = FolhaUSU_DataI_Barras
        FrmFun5x.Show()
        FrmFun5x.Focus()
    End Sub

    ''' <summary>
    ''' Advertências, suspensões e estabilidade: os funcionários vão para ListREG e a data do evento
    ''' é pedida logo (botão cmdOutra_Data da FrmFun5); o motivo da estabilidade vem do cmdOutra.
    ''' </summary>
    Private Sub RegSel_FrmFun5_Eventos(ByVal wItens As List(Of String))
        If Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
            FrmFun5x.Text = "Lannelor:  Estabilidade - Incluir"
            FrmFun5x.lblListREG.Text = "Funcionários com ESTABILIDADE"
            FrmFun5x.lblData1.Text = "Início da Estabilidade"
            FrmFun5x.lblData1.Visible = True
            FrmFun5x.lblData2.Visible = True
            FrmFun5x.cmdOutra_Data.Visible = True
            FrmFun5x.lblNova1.Text = "Motivo da Estabilidade"
            FrmFun5x.lblNova1.Visible = True
            FrmFun5x.lblNova1.Top = 170
            FrmFun5x.lblNova2.Text = ""
            FrmFun5x.lblNova2.Visible = True
            FrmFun5x.cmdOutra.Text = "&Escolher o Motivo"
            FrmFun5x.cmdOutra.Visible = True
            FrmFun5x.cmdOutra.Top = 183
            FrmFun5x.cmdOutra.Left = 420
            FrmFun5x.chkFun5a.Visible = False
            FrmFun5x.chkFun5b.Visible = False
            FrmFun5x.cmdGravar.Visible = True
        End If

        FrmFun5x.ListREG.Items.Clear()
        For Each wItem As String In wItens
            FrmFun5x.ListREG.Items.Add(RTrim(Mid(wItem, 1, 51)))
        Next
        FrmFun5x.lblData2.Text = FolhaUSU_DataI_Barras
        FrmFun5x.Show()
        FrmFun5x.Focus()
        FrmFun5x.cmdOutra_Data.PerformClick()
    End Sub

    ''' <summary>
    ''' Faltas - apagar ou justificar (2-6-2): as faltas lançadas (tabreg op1 21) dos funcionários
    ''' vão para ListDados no layout do cmdGravar: data (1-10), "*" na 12 quando é de folha
    ''' anterior, " - Jus" na 19 quando já justificada, registro e nome a partir da 36 e o acesso
    ''' na 88. Para justificar só as não justificadas, e a justificativa é escolhida em seguida.
    ''' </summary>
    Private Sub RegSel_Faltas(ByVal wItens As List(Of String))
        FrmFun5x.ListREG.Items.Clear()
        FrmFun5x.ListDados.Items.Clear()
        For Each wItem As String In wItens
            FrmFun5x.ListREG.Items.Add(RTrim(Mid(wItem, 1, 51)))
        Next

        For z9 As Integer = 1 To ELselREG
            Call Leitura_TabREG(CStr(mselREG(z9)), "21", "", "", "", "", "", "", "", "", "", "", "data1i")
            For z8 As Integer = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z8)
                Dim wOp2 As Integer = Val(Preenche_Campo(xRow_REG, "op2"))
                If wOp2 <> 1 And wOp2 <> 2 Then Continue For
                If Opcao = "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" And wOp2 <> 1 Then Continue For
                Dim wLinha As String = Space(100)
                Call BarraData(Preenche_Campo(xRow_REG, "data1i"), "I")
                Call RegSel_Poe(wLinha, 1, wd)
                If Preenche_Campo(xRow_REG, "data1i") < FolhaUSU_DataI Then Call RegSel_Poe(wLinha, 12, "*")
                If wOp2 = 2 Then Call RegSel_Poe(wLinha, 19, " - Jus")
                Call ZeroAntes(mselREG(z9), 6)
                Dim wNome As String = ""
                Call Leitura_TABCAD_1REG(mselREG(z9))
                If ERRO = "E" Then ERRO = "" Else wNome = RTrim(Preenche_Campo(xRow_CAD, "nome"))
                Call RegSel_Poe(wLinha, 36, Microsoft.VisualBasic.Left(CampoZero & " - " & wNome & Space(51), 51))
                Call ZeroAntes(Val(Preenche_Campo(xRow_REG, "acesso")), 8)
                Call RegSel_Poe(wLinha, 88, CampoZero)
                FrmFun5x.ListDados.Items.Add(RTrim(wLinha))
            Next
        Next

        If FrmFun5x.ListDados.Items.Count = 0 Then
            Call MSGBOX_ROTINA("0090", "Nenhuma FALTA encontrada para os Funcionários selecionados")
            Call Load_Frm200()
            Exit Sub
        End If

        FrmFun5x.lblListDados.Visible = True
        FrmFun5x.ListDados.Visible = True
        FrmFun5x.lblData2.Text = FolhaUSU_DataI_Barras
        FrmFun5x.cmdGravar.Visible = True
        FrmFun5x.Show()
        FrmFun5x.Focus()
        If Opcao = "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" Then Call FrmFun5x.Fun5_Justificativas()
    End Sub

    ''' <summary>
    ''' Entrega de EPI (2-Q-2-1): os funcionários em ListREG e os EPIs ativos (tabtab 444) em
    ''' ListDados, no layout do cmdGravar: fabricação na coluna 69, validade em meses na 91 e o
    ''' acesso do EPI na 201; os vencidos começam com ">> V". O usuário tira com DELETE os que não
    ''' entrega.
    ''' </summary>
    Private Sub RegSel_EPI_Entrega(ByVal wItens As List(Of String))
        FrmFun5x.Text = "Lannelor:  Entrega de EPIs"
        FrmFun5x.lblListREG.Text = "Funcionários que recebem os EPIs"
        FrmFun5x.ListREG.Items.Clear()
        ' Registro com 6 dígitos: Teste_Erro_EPI_ENTREGA lê as colunas 1-6.
        For z9 As Integer = 0 To wItens.Count - 1
            Call ZeroAntes(mselREG(z9 + 1), 6)
            FrmFun5x.ListREG.Items.Add(CampoZero & RTrim(Mid(wItens(z9), 9, 43)))
        Next

        FrmFun5x.ListDados.Items.Clear()
        TabTab = 444
        Acesso_TABTAB = 0
        Call Leitura_TABTAB("", "")
        For z9 As Integer = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z9)
            If Preenche_Campo(xRow_TABTAB, "situacao") <> "A" Then Continue For
            Dim wNome As String = Preenche_Campo(xRow_TABTAB, "nome")
            Dim wFabrica As String = Mid(wNome, 1, 8)
            Dim wMeses As Integer = Val(Mid(wNome, 9, 4))
            Dim wLinha As String = Space(208)
            Dim wVencido As Boolean = False
            If Val(wFabrica) > 0 And wMeses > 0 Then
                Call Data_Xmeses_Data(wFabrica, wMeses, "I")
                If Val(wd) > 0 And wd < HojeInvertido Then wVencido = True
            End If
            Dim wTexto As String = "CA " & RTrim(Preenche_Campo(xRow_TABTAB, "codigo")) & " - " & RTrim(Preenche_Campo(xRow_TABTAB, "textomemo"))
            If wVencido Then wTexto = ">> V " & wTexto
            Call RegSel_Poe(wLinha, 1, Microsoft.VisualBasic.Left(wTexto, 66))
            Call BarraData(wFabrica, "I")
            Call RegSel_Poe(wLinha, 69, wd)
            Call ZeroAntes(wMeses, 2)
            Call RegSel_Poe(wLinha, 80, "Meses:")
            Call RegSel_Poe(wLinha, 91, Microsoft.VisualBasic.Right(CampoZero, 2))
            Call ZeroAntes(Val(Preenche_Campo(xRow_TABTAB, "acesso")), 8)
            Call RegSel_Poe(wLinha, 201, CampoZero)
            FrmFun5x.ListDados.Items.Add(wLinha)
        Next

        If FrmFun5x.ListDados.Items.Count = 0 Then
            Call MSGBOX_ROTINA("0090", "Nenhum EPI cadastrado (menu 2-Q-1)")
            Call Load_Frm200()
            Exit Sub
        End If

        FrmFun5x.lblListDados.Text = "EPIs a Entregar  (retire da lista com <DELETE>)"
        FrmFun5x.lblListDados.Visible = True
        FrmFun5x.ListDados.Visible = True
        FrmFun5x.lblData1.Text = "Data da Entrega"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Text = Hoje_com_Barras
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblNova1.Visible = False
        FrmFun5x.lblNova2.Visible = False
        FrmFun5x.cmdOutra.Visible = False
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.lblTXTNova.Visible = False
        FrmFun5x.txtNovo.Visible = False
        FrmFun5x.cmdGravar.Visible = True
        FrmFun5x.Show()
        FrmFun5x.Focus()
    End Sub

    ''' <summary>
    ''' Recibo de EPI (2-Q-2-5): as entregas (tabreg op1 250) dos funcionários escolhidos vão para a
    ''' FrmList no layout que Imprimir_EPI_RECIBO lê: registro nas colunas 1-6, validade na 57,
    ''' entrega na 78, fabricação na 101, CA na 116 e o acesso do EPI na 201; as marcadas entram no
    ''' recibo.
    ''' </summary>
    Private Sub RegSel_EPI_Recibo()
        mParaForm(1) = "CENTRO" : mParaForm(2) = "900" : mParaForm(3) = "050" : mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - Escolher os EPIs do RECIBO"
        mParaForm(12) = "EPIs ENTREGUES"
        mParaForm(20) = ""
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        Call LOAD_FrmLIST()
        For z9 As Integer = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(z9))
            If ERRO = "E" Then ERRO = "" : Continue For
            Dim wNome As String = RTrim(Preenche_Campo(xRow_CAD, "nome"))
            Call Leitura_TabREG(CStr(mselREG(z9)), "250", "", "", "", "", "", "", "", "", "", "", "data1i")
            Dim wEntregas As DataTable = xTabREG
            For Each wRow As DataRow In wEntregas.Rows
                Dim wLinha As String = Space(208)
                Call ZeroAntes(mselREG(z9), 6)
                Call RegSel_Poe(wLinha, 1, Microsoft.VisualBasic.Left(CampoZero & " - " & wNome & Space(50), 50))
                Call BarraData(Preenche_Campo(wRow, "data2i"), "I")
                Call RegSel_Poe(wLinha, 57, wd)
                Call BarraData(Preenche_Campo(wRow, "data1i"), "I")
                Call RegSel_Poe(wLinha, 78, wd)
                Call BarraData(Preenche_Campo(wRow, "data1f"), "I")
                Call RegSel_Poe(wLinha, 101, wd)
                TabTab = 0
                Acesso_TABTAB = Val(Preenche_Campo(wRow, "ref1"))
                Call Leitura_TABTAB("", "")
                Acesso_TABTAB = 0
                If xTabTab.Rows.Count > 0 Then Call RegSel_Poe(wLinha, 116, RTrim(Preenche_Campo(xTabTab.Rows(0), "codigo")) & "  " & RTrim(Preenche_Campo(xTabTab.Rows(0), "textomemo")))
                Call ZeroAntes(Val(Preenche_Campo(wRow, "ref1")), 8)
                Call RegSel_Poe(wLinha, 201, CampoZero)
                FrmListx.ListSele.Items.Add(wLinha)
            Next
        Next
        If FrmListx.ListSele.Items.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "EPIs ENTREGUES")
            Call Load_Frm200()
            Exit Sub
        End If
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Devolução de EPI (2-Q-2-3): as entregas ainda não devolvidas (tabreg op1 250, data2f 0) dos
    ''' funcionários, com o acesso na coluna 108; o cmdGravar grava a data da devolução.
    ''' </summary>
    Private Sub RegSel_EPI_Devolucao()
        FrmFun5x.Text = "Lannelor:  Devolução de EPIs"
        FrmFun5x.lblListREG.Text = "EPIs entregues e NÃO devolvidos  (retire da lista com <DELETE>)"
        FrmFun5x.ListREG.Items.Clear()
        FrmFun5x.ListDados.Items.Clear()
        For z9 As Integer = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(z9))
            If ERRO = "E" Then ERRO = "" : Continue For
            Dim wNome As String = RTrim(Preenche_Campo(xRow_CAD, "nome"))
            Call Leitura_TabREG(CStr(mselREG(z9)), "250", "", "", "", "", "", "", "", "", "", "", "data1i")
            For z8 As Integer = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z8)
                If Val(Preenche_Campo(xRow_REG, "data2f")) > 0 Then Continue For
                Dim wLinha As String = Space(115)
                Call ZeroAntes(mselREG(z9), 6)
                Call RegSel_Poe(wLinha, 1, Microsoft.VisualBasic.Left(CampoZero & " - " & wNome & Space(40), 40))
                TabTab = 0
                Acesso_TABTAB = Val(Preenche_Campo(xRow_REG, "ref1"))
                Dim wEPI As String = ""
                If Acesso_TABTAB > 0 Then
                    Call Leitura_TABTAB("", "")
                    If xTabTab.Rows.Count > 0 Then wEPI = "CA " & RTrim(Preenche_Campo(xTabTab.Rows(0), "codigo")) & " - " & RTrim(Preenche_Campo(xTabTab.Rows(0), "textomemo"))
                End If
                Acesso_TABTAB = 0
                Call RegSel_Poe(wLinha, 42, Microsoft.VisualBasic.Left(wEPI & Space(50), 50))
                Call BarraData(Preenche_Campo(xRow_REG, "data1i"), "I")
                Call RegSel_Poe(wLinha, 94, wd)
                Call ZeroAntes(Val(Preenche_Campo(xRow_REG, "acesso")), 8)
                Call RegSel_Poe(wLinha, 108, CampoZero)
                FrmFun5x.ListREG.Items.Add(wLinha)
            Next
        Next

        If FrmFun5x.ListREG.Items.Count = 0 Then
            Call MSGBOX_ROTINA("0090", "Nenhum EPI a devolver para os Funcionários selecionados")
            Call Load_Frm200()
            Exit Sub
        End If

        FrmFun5x.lblData1.Text = "Data da Devolução"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Text = Hoje_com_Barras
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.lblNova1.Visible = False
        FrmFun5x.lblNova2.Visible = False
        FrmFun5x.cmdOutra.Visible = False
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.lblTXTNova.Visible = False
        FrmFun5x.txtNovo.Visible = False
        FrmFun5x.cmdGravar.Visible = True
        FrmFun5x.Show()
        FrmFun5x.Focus()
    End Sub

    ''' <summary>
    ''' Limpezas do menu 9-2-4: apaga da tabreg os registros do tipo escolhido dos funcionários
    ''' selecionados (afastamentos encerrados, alterações de salário, de local de trabalho, de
    ''' centro de custo ou de função). O cadastro atual do funcionário não muda.
    ''' </summary>
    Private Sub RegSel_Limpeza()
        Dim wFiltro As String = ""
        Dim wNome As String = ""
        Select Case Opcao
            Case "DIVERSOS_LIMPEZA_EVENTOS_AFASTAMENTOS"
                wFiltro = "op1 = 6 AND data1f <> '0' AND data1f <> ''" : wNome = "AFASTAMENTOS ENCERRADOS"
            Case "DIVERSOS_LIMPEZA_EVENTOS_SALARIOS"
                wFiltro = "op1 = 5" : wNome = "REGISTROS DE SALÁRIOS"
            Case "DIVERSOS_LIMPEZA_EVENTOS_LT"
                wFiltro = "op1 = 1 AND op2 = 21" : wNome = "REGISTROS DE LOCAL DE TRABALHO"
            Case "DIVERSOS_LIMPEZA_EVENTOS_CC"
                wFiltro = "op1 = 1 AND op2 = 11" : wNome = "REGISTROS DE CENTRO DE CUSTO"
            Case "DIVERSOS_LIMPEZA_EVENTOS_FUNCOES"
                wFiltro = "op1 = 1 AND op2 = 1" : wNome = "REGISTROS DE FUNÇÕES"
        End Select
        If wFiltro = "" Then
            Call MSGBOX_ROTINA("0999", "")
            Call Load_Frm200()
            Exit Sub
        End If

        Call MSGBOX_ROTINA("1022", wNome & " de " & CStr(ELselREG) & " Funcionário(s)")
        If Resposta <> vbYes Then
            Call Load_Frm200()
            Exit Sub
        End If

        Call Frm200_Mensagem1("AGUARDE:  Limpando " & wNome)
        Call Pbar1_Prepara(ELselREG)
        For z9 As Integer = 1 To ELselREG
            Call Pbar1_Rotina()
            SQLTEXTO = "DELETE FROM tabreg WHERE registro = ? AND " & wFiltro
            Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn", mselREG(z9))
            Call Gravacao_LOG(wwTimer3x, mselREG(z9), "Limpeza: " & wNome)
        Next
        Call Frm200_Mensagem2()
        Call MSGBOX_ROTINA("0090", "Limpeza de " & wNome & ": " & CStr(ELselREG) & " Funcionário(s)")
        ELselREG = 0
        Call Load_Frm200()
    End Sub

    ''' <summary>
    ''' Férias - informar (2-1-1): a tela do período de gozo (FrmFerias1) para o funcionário
    ''' wN da seleção (mselREG); o Gravar da FrmFerias1 passa ao seguinte.
    ''' </summary>
    Friend Sub RegSel_Ferias_Info(Optional ByVal wN As Integer = 1)
        FrmFerias1x.nFerias1 = wN
        Call Leitura_TABCAD_1REG(mselREG(wN))
        If ERRO = "E" Then
            ERRO = ""
            Call Load_Frm200()
            Exit Sub
        End If
        Call ZeroAntes(mselREG(wN), 6)
        FrmFerias1x.Text = "Lannelor:  Férias de " & CampoZero & " - " & RTrim(Preenche_Campo(xRow_CAD, "nome"))
        FrmFerias1x.txtFerias_DataI_Gozo.Text = ""
        FrmFerias1x.txtQtdDias.Text = ""
        FrmFerias1x.lblFerias_DataF_Gozo2.Text = ""
        Call SHOW_FrmFerias1()
        FrmFerias1x.txtFerias_DataI_Gozo.Focus()
    End Sub

End Class
