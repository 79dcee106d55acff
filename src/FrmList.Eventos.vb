''' <summary>
''' FrmList's timer: when the list was confirmed (Resposta 10501, set by Confirmar or by Enter)
''' the choice goes back to the screen that opened the list: a line of Frm400, the new value of
''' FrmFun5, the filters of FrmRegSel, the companies of a job, or the records an operation of the
''' menu acts on (the list lines carry the record key from column 201).
''' </summary>
Partial Public Class FrmList

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Resposta <> 10501 Then Exit Sub
        Resposta = 0

        ELLocal += 1 : LocalPro(ELLocal) = "FrmList: Timer1 " & Opcao & " " & Opcao1(ELop)

        Dim wItens As New List(Of String)
        Dim wPasso As String = Opcao1(ELop)

        ' The lines chosen: the ticked ones of the check list, or the selected one of the list.
        If mParaForm(41) = "LISTSELE" Then
            For Each wItem As Object In ListSele.CheckedItems
                wItens.Add(wItem.ToString())
            Next
        ElseIf ListList.SelectedIndex <> -1 Then
            wItens.Add(ListList.Items(ListList.SelectedIndex).ToString())
        End If
        If wItens.Count = 0 Then GoTo SAI_Rotina

        ' ----- Eventuais: the leave's motive (2-2-1, 2-2-2) goes to FrmAfasta, which asks the dates.
        If mParaForm(20) = "AFASTA_MOTIVOS" Then
            FrmAfastax.lblMotivo2.Text = RTrim(Mid(wItens(0), 1, 200))
            FrmListx.Hide()
            FrmAfastax.Show()
            FrmAfastax.txtDataAfasta.Focus()
            GoTo SAI_Rotina
        End If

        '----- Operações do menu que agem sobre os registros escolhidos
        Select Case Opcao
            Case "CAD_DEP_PENSAO_CANCELAR"
                For Each wItem As String In wItens
                    SQLTEXTO = "UPDATE tabdep SET pensionista = 0 WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabdep", "FOLHAnnn", Lista_Chave(wItem))
                    Call Gravacao_LOG(wwTimer3x, Val(Mid(wItem, 1, 8)), "Vínculo Dependente x Pensionista Cancelado: " & RTrim(Mid(wItem, 1, 60)))
                Next
                Call Lista_Fim("Vínculo(s) com Pensionista CANCELADO(S): " & Str(wItens.Count))
                GoTo SAI_Rotina

            Case "CAD_DEP_PLANOSAUDE_CANCELAR"
                For Each wItem As String In wItens
                    SQLTEXTO = "UPDATE tabreg SET data1f = ?, os = ? WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, nOS, Lista_Chave(wItem))
                    Call Gravacao_LOG(wwTimer3x, Val(Mid(wItem, 1, 8)), "Plano de Saúde de Dependente Encerrado em " & Hoje_com_Barras)
                Next
                Call Lista_Fim("Vínculo(s) com Plano de Saúde CANCELADO(S): " & Str(wItens.Count))
                GoTo SAI_Rotina

            Case "CAD_MENSAGENS_INTERROMPER"
                For Each wItem As String In wItens
                    Acesso_TabREG = Lista_Chave(wItem)
                    Call Gravacao_TabREG_Mensagem_Interromper()
                Next
                Call Lista_Fim("Mensagem(ns) do Contracheque INTERROMPIDA(S)")
                GoTo SAI_Rotina

            Case "EVENTUAIS_ESOCIAL_ASO_EXCLUIR", "EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_EXCLUIR", "EVENTOS_ADVERTENCIAS_CANCELAR",
                 "EVENTOS_SUSPENSOES_CANCELAR", "BEM_CANCELAR", "EVENTUAIS_ESTABILIDADE_EXCLUIR", "FERIAS_CANCELAR", "AJUSTE_FERIAS_ANTIGAS_EXCLUINDO", "EVENTOS_AFASTA_CANCELAR",
                 "EVENTUAIS_ESOCIAL_PROCESSOS_EXCLUIR", "EPI_CANCELAR_ENTREGA", "EVENTUAIS_LT_AG_NOC_EXCLUIR"
                Call MSGBOX_ROTINA("1022", Str(wItens.Count) & " Registro(s)")
                If Resposta <> vbYes Then GoTo SAI_Rotina
                For Each wItem As String In wItens
                    SQLTEXTO = "DELETE FROM tabreg WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", Lista_Chave(wItem))
                    Call Gravacao_LOG(wwTimer3x, Val(Mid(wItem, 1, 6)), "Excluído: " & RTrim(Mid(wItem, 1, 120)))
                    If Opcao = "FERIAS_CANCELAR" Then
                        ' The vacation calculated in this payroll goes with it, as 2-1-4 deletes it before it recalculates.
                        SQLTEXTO = "DELETE FROM tabmov WHERE registro = ? AND folha = ? AND folhatipo = 'F' AND origem <> 'M'"
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn", Val(Mid(wItem, 1, 6)), FolhaUSU)
                        SQLTEXTO = "DELETE FROM tabtotal WHERE registro = ? AND folha = ? AND folhatipo = 'F'"
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn", Val(Mid(wItem, 1, 6)), FolhaUSU)
                    End If
                Next
                If Opcao = "FERIAS_CANCELAR" Then
                    Call Lista_Fim("Férias CANCELADAS.  Recalcule a Folha dos Funcionários")
                Else
                    Call Lista_Fim("Registro(s) EXCLUÍDO(S): " & Str(wItens.Count))
                End If
                GoTo SAI_Rotina

            '----- Eventuais part 2 (2-5 CIPA, 2-C, 2-F, 2-L, 2-P, 2-Q EPI, 2-R)
            Case "PPP_LOCALTRABALHO"
                ' 2-P-1: the workplaces chosen go to FrmPPPCAD, whose form takes their PPP data.
                For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                    If TypeOf wForm Is FrmPPPCAD Then
                        With DirectCast(wForm, FrmPPPCAD)
                            .ListLT.Items.Clear()
                            For Each wItem As String In wItens
                                .ListLT.Items.Add(RTrim(Mid(wItem, 1, 200)))
                            Next
                            If .ListTipoRisco.Items.Count = 0 Then .ListTipoRisco.Items.AddRange({"1 - Físico", "2 - Químico", "3 - Biológico", "4 - Ergonômico", "5 - Mecânico/Acidente"})
                            .gbForm.Visible = True
                            .cmdGravar.Visible = True
                            FrmListx.Hide()
                            .Show()
                            .txtDataI.Focus()
                        End With
                    End If
                Next
                GoTo SAI_Rotina

            Case "CAD_TEXTOS_IMP"
                ' 2-C-9: the text chosen goes to line 5 of the preferences screen.
                Frm400x.lbl405b.Text = RTrim(Mid(wItens(0), 1, 200))
                Call Lista_Volta_Frm400()
                GoTo SAI_Rotina

            Case "EVENTUAIS_LT_AG_NOC_FECHAR"
                ' 2-L-2: the exposures ticked end on the date of line 10; their S-2240 is queued.
                Call Texto_NumeroTotal(Frm400x.lbl410b.Text)
                wwsNew(2) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                For Each wItem As String In wItens
                    nTabREG = 0
                    Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Lista_Chave(wItem))
                    Call Gravacao_BANCODADOS("UPDATE tabreg SET data1f = ? WHERE acesso = ?", "tabreg", "FOLHAnnn", wwsNew(2), Lista_Chave(wItem))
                    Call ZeroAntes(xTabREG.Rows(0)("registro"), 6)
                    Call Preenche_eSocial_ID_Inicial("2240", CampoZero)
                    Call Gravacao_TabeSocial(wwsNew(1), "0", "2240", xTabREG.Rows(0)("registro"), Str(xTabREG.Rows(0)("os")), "I=" & HojeInvertido, "0")
                    Call Gravacao_LOG(wwTimer3x, xTabREG.Rows(0)("registro"), "Agentes Nocivos até " & Frm400x.lbl410b.Text)
                Next
                Call Lista_Fim("Agente(s) Nocivo(s) FECHADO(S): " & Str(wItens.Count))
                GoTo SAI_Rotina

            Case "TREINA_TREINA"
                ' 2-R-2: the course chosen; the date of the training is typed next.
                wwsNew(152) = RTrim(Mid(wItens(0), 1, 200))
                FrmListx.Hide()
                mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
                mParaForm(11) = "Data do Treinamento (DDMMAAAA)"
                mParaForm(101) = mParaForm(11)
                mParaForm(103) = 8
                mParaForm(20) = "DATA1"
                ELop = ELop + 1 : Opcao1(ELop) = "TREINA_DATA"
                Call Configura_FrmTexto(0)
                GoTo SAI_Rotina

            Case "EVENTOS_CIPA_CANCELAR"
                ' 2-5-2: the mandates ticked end today (data2f; the stability ends the day before).
                For Each wItem As String In wItens
                    Call Gravacao_BANCODADOS("UPDATE tabreg SET data2f = ?, os = ? WHERE acesso = ?", "tabreg", "FOLHAnnn", HojeInvertido, nOS, Lista_Chave(wItem))
                    Call Gravacao_LOG(wwTimer3x, Val(Mid(wItem, 1, 6)), "Mandato CIPA Cancelado em " & Hoje_com_Barras)
                Next
                Call Lista_Fim("Mandato(s) da CIPA CANCELADO(S): " & Str(wItens.Count))
                GoTo SAI_Rotina

            Case "EPI_RECIBO"
                ' 2-Q-2-5: the deliveries ticked, one receipt an employee.
                FrmListx.Hide()
                Call Imprimir_EPI_RECIBO()
                GoTo SAI_Rotina

            Case "EVENTUAIS_ESOCIAL_PROCESSOS_ALTERAR"
                ' 2-F-2: the process chosen opens in FrmProcessos, whose Gravar rewrites it.
                nTabREG = 0
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Lista_Chave(wItens(0)))
                xRow_REG = xTabREG.Rows(0)
                Acesso_TabREG = xRow_REG("acesso")
                Call Preenche_FrmProcessos_com_Dados()
                FrmListx.Hide()
                FrmProcessosx.Show()
                GoTo SAI_Rotina

            Case "EVENTOS_FERIAS_ADIANTA_CANCELAR", "EVENTOS_13SAL_ADIANTA_CANCELAR"
                ' The advance goes with all its instalments: same employee, type and OS.
                Call MSGBOX_ROTINA("1022", Str(wItens.Count) & " Adiantamento(s)")
                If Resposta <> vbYes Then GoTo SAI_Rotina
                For Each wItem As String In wItens
                    nTabREG = 0
                    Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Lista_Chave(wItem))
                    If xTabREG.Rows.Count > 0 Then
                        xRow_REG = xTabREG.Rows(0)
                        SQLTEXTO = "DELETE FROM tabreg WHERE registro = ? AND op1 = ? AND os = ?"
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", xRow_REG("registro"), xRow_REG("op1"), xRow_REG("os"))
                        Call Gravacao_LOG(wwTimer3x, xRow_REG("registro"), "Adiantamento Cancelado: " & RTrim(Mid(wItem, 1, 120)))
                    End If
                Next
                Call Lista_Fim("Adiantamento(s) CANCELADO(S): " & Str(wItens.Count))
                GoTo SAI_Rotina

            Case "EVENTOS_ADVERTENCIAS_IMPRIMIR"
                nTabREG = 0
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Lista_Chave(wItens(0)))
                If xTabREG.Rows.Count > 0 Then
                    Dim wTexto As String = RTrim(xTabREG.Rows(0)("comentario") & "")
                    Call BarraData(xTabREG.Rows(0)("data1i"), "I")
                    FrmListx.Hide()
                    Call Imprimir_Advertencia(wd, wTexto, Lista_Chave(wItens(0)))
                End If
                GoTo SAI_Rotina

            Case "EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_FINALIZAR", "EVENTUAIS_ESTABILIDADE_FINALIZAR"
                ' The final date is typed in FrmTexto, which finishes the lines ticked here.
                FrmListx.Hide()
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "Data Final (DDMMAAAA)"
                mParaForm(101) = mParaForm(11)
                mParaForm(103) = 8
                mParaForm(20) = "DATA1"
                Call Configura_FrmTexto(0)
                GoTo SAI_Rotina

            Case "GRAVA_BEM4"
                ' The suspensions and reductions ticked end on the date typed before the list.
                Call Texto_Numero(Frm400x.lbl408b.Text)
                w1s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                For Each wItem As String In wItens
                    SQLTEXTO = "UPDATE tabreg SET data1f = ? WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", w1s, Lista_Chave(wItem))
                    Call Gravacao_LOG(wwTimer3x, Val(Mid(wItem, 1, 6)), "Suspensão/Redução Interrompida em " & Frm400x.lbl408b.Text)
                Next
                Call Lista_Fim("Suspensão(ões)/Redução(ões) INTERROMPIDA(S): " & Str(wItens.Count))
                GoTo SAI_Rotina

            Case "DIVERSOS_LIMPEZA_FOLHA"
                FrmListx.Hide()
                Call Gravacao_Limpeza_Folha(RTrim(Mid(wItens(0), 1, 7)))
                Call Load_Frm200()
                GoTo SAI_Rotina

            Case "DESFAZER_SALARIO"
                ' 9-4: the salary change marked is undone, its previous salary (ref1) back in tabcad.
                nTabREG = 0
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Lista_Chave(wItens(0)))
                wwsNew(100) = CStr(CLng(Val(xTabREG.Rows(0)("ref1") & "")))
                ListSele.SelectedIndex = ListSele.Items.IndexOf(wItens(0))
                Call Gravacao_TABREG_DESFAZER()
                Opcao = "DESFAZER"
                Call Lista_Fim("Alteração de Salário DESFEITA")
                GoTo SAI_Rotina

            Case "MOV_FIXO_INTERROMPER_CANCELAR"
                For Each wItem As String In wItens
                    SQLTEXTO = "UPDATE tabfix SET folhaparada = 0 WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabfix", "FOLHAnnn", Lista_Chave(wItem))
                    Call Gravacao_LOG(wwTimer3x, Val(Mid(wItem, 1, 8)), "Cancelada a Interrupção do Movimento Fixo: " & RTrim(Mid(wItem, 1, 120)))
                Next
                Call Lista_Fim("Interrupção CANCELADA: " & Str(wItens.Count) & " Movimento(s) Fixo(s)")
                GoTo SAI_Rotina

            '----- Movimento, Mov Fixo e Cálculo (3, 4 e 5)
            Case "CAD_OUTRASFONTES_PARADA", "CAD_OUTRASFONTES_EXCLUSAO"
                ' The other source marked goes to FrmOutrasFontes, whose Gravar stops or deletes it.
                FrmOutrasFontesx.ListJaExiste.Items.Clear()
                FrmOutrasFontesx.ListJaExiste.Items.Add(wItens(0))
                FrmOutrasFontesx.lblJaExiste.Visible = True
                FrmOutrasFontesx.ListJaExiste.Visible = True
                FrmOutrasFontesx.cmdGravar.Visible = True
                FrmListx.Hide()
                FrmOutrasFontesx.Show()
                FrmOutrasFontesx.Focus()
                GoTo SAI_Rotina

            Case "NF_TOMADOR"
                FrmListx.Hide()
                Call Preenche_FrmFun5_NF_Tomador(wItens(0))
                GoTo SAI_Rotina

            Case "MOV_FIXO_INTERROMPER"
                ' The fixed movements marked stop from this payroll on.
                For Each wItem As String In wItens
                    SQLTEXTO = "UPDATE tabfix SET folhaparada = ? WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabfix", "FOLHAnnn", FolhaUSU, Lista_Chave(wItem))
                    Call Gravacao_LOG(wwTimer3x, Val(Mid(wItem, 1, 8)), "Movimento Fixo Interrompido: " & RTrim(Mid(wItem, 1, 120)))
                Next
                Call Lista_Fim("Movimento(s) Fixo(s) INTERROMPIDO(S) a partir desta Folha: " & Str(wItens.Count))
                GoTo SAI_Rotina

            Case "ESOCIAL_LISTA_ESPERA_EXCLUSAO"
                Call MSGBOX_ROTINA("1022", Str(wItens.Count) & " Registro(s) da Lista de Espera")
                If Resposta <> vbYes Then GoTo SAI_Rotina
                For Each wItem As String In wItens
                    SQLTEXTO = "DELETE FROM tabesocial WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn", Lista_Chave(wItem))
                Next
                Call Gravacao_LOG(wwTimer3x, 0, "Lista de Espera do eSocial: " & Str(wItens.Count) & " registro(s) excluído(s)")
                Call Lista_Fim("Registro(s) EXCLUÍDO(S) da Lista de Espera: " & Str(wItens.Count))
                GoTo SAI_Rotina

            '----- eSocial
            Case "LAYOUT_PRE_SELECIONADO"
                ' The layout the panel's manual remittances start with (Frm300's label).
                FrmListx.Hide()
                Frm300x.lblLayout_Pre_Selecionado.Text = RTrim(Mid(wItens(0), 1, 200))
                Frm300x.lblLayout_Pre_Selecionado.Visible = True
                Frm300x.Show()
                GoTo SAI_Rotina

            Case "CAD_FOLHA_NOVOMES"
                ' The month of the new payroll (MM/AAAA): FrmFolha takes it with its tables, and
                ' EvitaDUP_Todas_Empresas creates it in the open company, then the main menu.
                Call Preenche_FrmFolha(Mid(wItens(0), 4, 4) & Mid(wItens(0), 1, 2))
                FrmListx.Hide()
                ELEmpresas = 0
                Call EvitaDUP_Todas_Empresas()
                GoTo SAI_Rotina

            ' ----- Folha em uso: 1-1-3 neste computador, 1-1-4 em todos
            Case "FOLHA_TEMPO", "FOLHA_ATIVA"
                ' The payroll chosen (its key at column 201) becomes the one in use, and the main
                ' menu shows it.
                Acesso_TabFolha = Lista_Chave(wItens(0))
                Call Leitura_TabFolhas(0, "", 0, "", "")
                Acesso_TabFolha = 0
                FolhaUSU = xTabFolhas.Rows(0)("folha")
                FolhaUSU_Tipo = xTabFolhas.Rows(0)("folhatipo")
                FolhaUSU_SEQ = xTabFolhas.Rows(0)("folhaseq")
                FrmListx.Hide()
                Call EvitaDUP_Trocar_Folha_AnoMes()
                Call Load_Frm200()
                Frm200x.Show()
                GoTo SAI_Rotina

            Case "VERBA_9"
                ' The entries of verba 9 ticked become verba 29.
                For Each wItem As String In wItens
                    SQLTEXTO = "UPDATE tabmov SET verba = 29 WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn", Lista_Chave(wItem))
                    Call Gravacao_LOG("3-X-1", Val(Mid(wItem, 1, 6)), "Verba 0009 trocada para 0029: " & RTrim(Mid(wItem, 1, 80)))
                Next
                If ELop > 0 And Opcao1(ELop) = "VERBA_9" Then ELop -= 1
                Call Lista_Fim("Verba 0009 trocada para 0029 em " & Str(wItens.Count) & " Lançamento(s)")
                GoTo SAI_Rotina

            Case "CAD_TEXTOS_ALT"
                ' The lines of the text go to FrmTexto1 to be changed and recorded.
                w1s = Trim(Mid(wItens(0), 1, 6))
                nTABTAB = 0
                Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' AND codigo = ? AND nome <> '000000' ORDER BY nome", "tabtab", "folhafix", w1s)
                FrmTexto1x.ListTexto.Items.Clear()
                For z1 = 0 To xTabTab.Rows.Count - 1
                    FrmTexto1x.ListTexto.Items.Add(RTrim(xTabTab.Rows(z1)("textomemo") & ""))
                Next
                FrmTexto1x.Text = "Lannelor:  ALTERAR TEXTO ou CONTRATO"
                FrmTexto1x.lblLinha2.Text = RTrim(Mid(wItens(0), 1, 200))
                FrmListx.Hide()
                Call EvitaDUP_FrmTexto1_Entrada()
                GoTo SAI_Rotina

            Case "CAD_TEXTOS_EXC"
                w1s = Trim(Mid(wItens(0), 1, 6))
                Call MSGBOX_ROTINA("1022", "TEXTO/CONTRATO " & RTrim(Mid(wItens(0), 1, 80)))
                If Resposta <> vbYes Then GoTo SAI_Rotina
                SQLTEXTO = "DELETE FROM tabtab WHERE tabela = '200' AND codigo = ?"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", w1s)
                Call Gravacao_LOG(wwTimer3x, 0, "Texto/Contrato Excluído: " & RTrim(Mid(wItens(0), 1, 80)))
                Call Lista_Fim("Texto/Contrato EXCLUÍDO")
                GoTo SAI_Rotina

            Case "CAD_TEXTOS_COPIAR"
                ' The text chosen (title and lines) is written again with the next code.
                Dim wOrigem As String = Trim(Mid(wItens(0), 1, 6))
                Dim wCodigo As Integer = 0
                nTABTAB = 0
                Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' ORDER BY codigo DESC", "tabtab", "folhafix")
                If xTabTab.Rows.Count > 0 Then wCodigo = Val(xTabTab.Rows(0)("codigo"))
                Call ZeroAntes(wCodigo + 1, 6)
                Dim wNovo As String = CampoZero
                Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' AND codigo = ? ORDER BY nome", "tabtab", "folhafix", wOrigem)
                For z1 = 0 To xTabTab.Rows.Count - 1
                    w1s = RTrim(xTabTab.Rows(z1)("textomemo") & "")
                    If RTrim(xTabTab.Rows(z1)("nome")) = "000000" Then w1s = "Cópia de " & w1s
                    SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A','200',?,?,?)"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", wNovo, RTrim(xTabTab.Rows(z1)("nome")), w1s)
                Next
                Call Gravacao_LOG(wwTimer3x, 0, "Texto/Contrato " & wOrigem & " copiado para " & wNovo)
                Call Lista_Fim("Novo Texto " & wNovo & " Gravado Igual ao Selecionado")
                GoTo SAI_Rotina

            ' ----- Eventuais: férias, afastamentos, rescisão (2-1 ... 2-3)
            Case "AJUSTE_FERIAS_PAQ"
                Call Lista_Ferias_PAQ(wItens)
                GoTo SAI_Rotina

            Case "EVENTOS_SUSPENSOES_IMPRIMIR"
                FrmListx.Hide()
                Call Imprimir_Suspensao(Lista_Chave(wItens(0)))
                GoTo SAI_Rotina

            Case "AFASTA_DATARETORNO"
                ' The new return of the leave chosen (the selected line, its OS from column 201)
                ' is typed in FrmTexto, whose step records it.
                FrmListx.Hide()
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "Nova Data do RETORNO (DDMMAAAA)"
                mParaForm(101) = mParaForm(11)
                mParaForm(103) = 10
                mParaForm(20) = "DATA1"
                Call Configura_FrmTexto(0)
                GoTo SAI_Rotina

            Case "AFASTA_TROCAR_P3_P1"
                Call Gravacao_Afastamento_P3_P1(Lista_Chave(wItens(0)))
                Call Lista_Fim("Afastamento trocado de P3 para P1")
                GoTo SAI_Rotina

            Case "AJUDA_TEXTO"
                FrmListx.Hide()
                w1s = "C:\Lannelor\Magic Briefcase\Lannelor\Textos\" & RTrim(Mid(wItens(0), 1, 200))
                If System.IO.File.Exists(w1s) Then Call Abrir_Arquivo_Endereco(w1s) Else Call MSGBOX_ROTINA("0033", w1s)
                Call Load_Frm200()
                GoTo SAI_Rotina

            Case "VIDEOS"
                FrmListx.Hide()
                w1s = "C:\Lannelor\Magic Briefcase\Lannelor\Videos\" & RTrim(wItens(0)) & ".mp4"
                If System.IO.File.Exists(w1s) Then Call Abrir_Arquivo_Endereco(w1s) Else Call MSGBOX_ROTINA("0025", "")
                Call Load_Frm200()
                GoTo SAI_Rotina
        End Select

        '----- Listas abertas por outras telas: o valor volta para quem pediu
        If wPasso = "TODAS_EMPRESAS" Or wPasso = "CAGED_EMPRESAS" Then
            ELEmpresas = 0
            For Each wItem As String In wItens
                ELEmpresas += 1
                mEmpresas(ELEmpresas) = Val(Mid(wItem, 1, 6))
            Next
            If wPasso = "CAGED_EMPRESAS" Then Frm400x.lbl405b.Text = "SIM - " & Str(ELEmpresas) & " Empresa(s)"
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        If Opcao = "GERADOR_RELATORIOS" Or Opcao = "GERADOR_ARQUIVOS" Then
            ' Relatórios: the report generator (FrmGeraR): its columns, a filter's column (its
            ' value is typed in FrmTexto), its classification, or the generator chosen to open.
            Select Case wPasso
                Case "GERAR_CAMPOS"
                    For Each wItem As String In wItens
                        FrmGeraRx.ListCampos.Items.Add(RTrim(wItem))
                        FrmGeraRx.ListEspaco.Items.Add(CStr(Math.Max(20, Len(RTrim(wItem)))))
                        FrmGeraRx.lblTotalEspaco2.Text = Str(Val(FrmGeraRx.lblTotalEspaco2.Text) + Math.Max(20, Len(RTrim(wItem))))
                    Next
                    ELop -= 1
                Case "GERAR_FILTROS"
                    wwsNew(163) = RTrim(wItens(0))
                    FrmListx.Hide()
                    mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
                    mParaForm(11) = "Filtro: " & wwsNew(163) & " ="
                    mParaForm(101) = mParaForm(11)
                    mParaForm(103) = 40
                    mParaForm(20) = "CAMPO1"
                    Call Configura_FrmTexto(0)
                    GoTo SAI_Rotina
                Case "FRM400_CLASSIFICA"
                    FrmGeraRx.lblCla2.Text = RTrim(wItens(0))
                    ELop -= 1
                Case Else
                    Call Preenche_FrmGeraR(Val(Mid(wItens(0), 1, 6)))
            End Select
            FrmListx.Hide()
            FrmGeraRx.Show()
            FrmGeraRx.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "FRM400_VINCULOS" Or wPasso = "FRM400_TIPO_FOLHA" Then
            ' Relatórios: the links chosen for line 5 (line 7 of 6-4's listing; codes of 3 digits,
            ' one every 4 characters, and mselVINC) or the types of payroll for line 6 (their
            ' letters: N,F ...).
            w1s = ""
            ELselVINC = 0
            For Each wItem As String In wItens
                If wPasso = "FRM400_VINCULOS" Then
                    ELselVINC += 1 : mselVINC(ELselVINC) = CStr(Val(wItem))
                    w1s = w1s & CStr(Val(wItem)).PadLeft(3, "0"c) & " "
                Else
                    w1s = w1s & Mid(wItem, 1, 1) & ","
                End If
            Next
            Dim wLbl As Label = IIf(Opcao = "LISTAGEM_FUNCIONARIOS", Frm400x.lbl407b, Frm400x.lbl405b)
            If wPasso = "FRM400_VINCULOS" Then wLbl.Text = RTrim(w1s) Else Frm400x.lbl406b.Text = Mid(w1s, 1, Len(w1s) - 1)
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        If wPasso = "LINHA_ENTRE_REGISTROS" Or wPasso = "LISTAGEM_FUNCIONARIOS_SITUACAO" Then
            ' Relatórios: the spacing (line 5) and the situation (line 6) of the listings.
            If wPasso = "LINHA_ENTRE_REGISTROS" Then Frm400x.lbl405b.Text = RTrim(wItens(0)) Else Frm400x.lbl406b.Text = RTrim(wItens(0))
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        '----- Conexões (7-1-1): o banco pagador (linha 5) e o líquido a creditar (linha 9)
        If wPasso = "BANCO_CREDITO" Or wPasso = "BANCO_CREDITO_LIQUIDO" Then
            If wPasso = "BANCO_CREDITO" Then Frm400x.lbl405b.Text = RTrim(Mid(wItens(0), 1, 200)) Else Frm400x.lbl409b.Text = RTrim(Mid(wItens(0), 1, 200))
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        '----- Conexões (7-V-R): os centros de custo do pedido VEM (linha 5)
        If wPasso = "CC_VEM" Then
            Call Lista_Selecoes(wItens) : ELcc = ELselCC
            Frm400x.lbl405b.Text = IIf(wItens.Count = 1, RTrim(Mid(wItens(0), 1, 200)), Str(wItens.Count) & " Selecionados")
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        '----- Desfazer (9-4): o que desfazer (linha 5); SODEXO: o tipo do pedido (linha 9)
        If (Opcao = "DESFAZER" And mParaForm(20) = "DESFAZER") Or (Opcao = "GRAVACAO_SODEXO" And mParaForm(20) = "SODEXO-TIPO-PEDIDO") Then
            If Opcao = "DESFAZER" Then Frm400x.lbl405b.Text = RTrim(Mid(wItens(0), 1, 200)) Else Frm400x.lbl409b.Text = RTrim(Mid(wItens(0), 1, 200))
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        '----- Outra Empresa (botão da tela principal)
        If wPasso = "OUTRA_EMPRESA" Then
            ELop -= 1
            FrmListx.Hide()
            Call Load_Outra_Empresa(Val(Mid(wItens(0), 1, 6)))
            GoTo SAI_Rotina
        End If

        If wPasso = "FRM400_CLASSIFICA" Then
            Frm400x.lbl401b.Text = RTrim(wItens(0))
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        If Mid(wPasso, 1, 6) = "LINHA=" Or Mid(wPasso, 1, 12) = "FRM400=LINHA" Then
            ' A line of Frm400: the item chosen (or how many), and the selections of the lists
            ' that the routines read by code.
            Dim nLinha As Integer = Val(Mid(wPasso, InStr(wPasso, "=") + 1).Replace("LINHA", ""))
            Dim wLbl() As Control = Frm400x.Controls.Find("lbl" & CStr(400 + nLinha) & "b", True)
            Call Lista_Selecoes(wItens)
            If wLbl.Length > 0 Then
                If wItens.Count = 1 Then
                    wLbl(0).Text = RTrim(Mid(wItens(0), 1, 200))
                Else
                    wLbl(0).Text = Str(wItens.Count) & " Selecionados"
                End If
            End If
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        If wPasso = "FAIXA_SALARIAL_1a1" And Opcao = "FAIXASAL_CAD_ALT_1a1" Then
            ' 1-7-F-2-1: the band chosen comes to FrmFaixaSal, whose Gravar writes its new value.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Lista_Chave(wItens(0)))
            FrmFaixaSalx.txtFaixaSal_Codigo.Text = RTrim(Preenche_Campo(xTabREG.Rows(0), "campotxt16"))
            FrmFaixaSalx.txtFaixaSal_Nome.Text = RTrim(Preenche_Campo(xTabREG.Rows(0), "campotxt24"))
            Call PONTUA(Val(Preenche_Campo(xTabREG.Rows(0), "ref1")), 2)
            FrmFaixaSalx.txtFaixaSal_Valor.Text = wwsNew(1)
            ELop -= 1
            FrmListx.Hide()
            FrmFaixaSalx.Show()
            GoTo SAI_Rotina
        End If

        If Mid(wPasso, 1, 8) = "FRMFUN5_" Or wPasso = "FAIXA_SALARIAL_1a1" Then
            ' The new value of the change (code first), which FrmFun5's Gravar reads.
            FrmFun5x.lblNova2.Text = RTrim(Mid(wItens(0), 1, 200))
            FrmFun5x.lblNova2.Visible = True
            FrmFun5x.cmdGravar.Visible = True
            ELop -= 1
            FrmListx.Hide()
            FrmFun5x.Show()
            FrmFun5x.Focus()
            GoTo SAI_Rotina
        End If

        '----- Contribuintes individuais (1-5-1): the contributor chosen comes to FrmCI with his row
        ' and address, to be changed, or shown for its Gravar to deactivate or reactivate him.
        If mParaForm(20) = "CI" And (Opcao = "CAD_CI_ALT" Or Opcao = "CAD_CI_DES" Or Opcao = "CAD_CI_REA") Then
            FrmListx.Hide()
            Acesso_tabCI = Val(Mid(wItens(0), 1, 6))
            Call Leitura_tabci(Acesso_tabCI)
            With FrmCIx
                .txtNome.Text = RTrim(Preenche_Campo(xRow_CI, "nome")) : .txtCPF.Text = RTrim(Preenche_Campo(xRow_CI, "cpf"))
                .txtPIS.Text = RTrim(Preenche_Campo(xRow_CI, "nit_pis")) : .chkPIS.Checked = (Preenche_Campo(xRow_CI, "tipoinscpis_nit") = "P")
                .txtCIM.Text = RTrim(Preenche_Campo(xRow_CI, "cim")) : .txtCBO.Text = RTrim(Preenche_Campo(xRow_CI, "cbo")) : .txtDepIR.Text = RTrim(Preenche_Campo(xRow_CI, "depir"))
                w1 = Val(Preenche_Campo(xRow_CI, "categoria"))
                .chkCat11.Checked = (w1 = 11) : .chkCat13.Checked = (w1 = 13) : .chkCat15.Checked = (w1 = 15) : .chkCat741.Checked = (w1 = 741)
                .ChkEmpresa.Checked = (Val(Preenche_Campo(xRow_CI, "empresa")) > 0)
                .chkMasculino.Checked = (Preenche_Campo(xRow_CI, "sexo") = "M") : .chkFeminino.Checked = (Preenche_Campo(xRow_CI, "sexo") = "F")
                Call BarraData(Preenche_Campo(xRow_CI, "datacadastro")) : .txtDataCad.Text = wd
                Call BarraData(Preenche_Campo(xRow_CI, "datanascimento")) : .txtDataNasc.Text = wd
                .lblCC2.Text = RTrim(Preenche_Campo(xRow_CI, "centrocusto")) : .lblFilial2.Text = RTrim(Preenche_Campo(xRow_CI, "filial"))
                .ListGrauI.Items.Clear()
                Call Preenche_Matriz_GrauInstrucao()
                For z1 = 1 To ELww
                    .ListGrauI.Items.Add(mWW(z1))
                    If Val(Mid(mWW(z1), 1, 2)) = Val(Preenche_Campo(xRow_CI, "grauinstrucao")) Then .ListGrauI.SelectedIndex = z1 - 1
                Next
            End With
            ' The address (tabreg 1/62), which Gravacao_tabci_ALTERACAO writes again from FrmEndereco.
            Call Limpa_FrmEndereco()
            Call Leitura_TabREG(Acesso_tabCI, "1", "62")
            If xTabREG.Rows.Count > 0 Then w1s = Preenche_Campo(xTabREG.Rows(0), "comentario") Else w1s = ""
            FrmEnderecox.txtEndereco.Text = RTrim(Mid(w1s, 1, 40)) : FrmEnderecox.txtNumero.Text = RTrim(Mid(w1s, 41, 6)) : FrmEnderecox.txtComplemento.Text = RTrim(Mid(w1s, 47, 20))
            If Val(Mid(w1s, 67, 12)) > 0 Then FrmEnderecox.lblBairro1.Text = Mid(w1s, 67, 6) : FrmEnderecox.lblCidade1.Text = Mid(w1s, 73, 6)
            FrmEnderecox.txtCEP.Text = RTrim(Mid(w1s, 79, 8)) : FrmEnderecox.txtUF.Text = RTrim(Mid(w1s, 87, 2))
            Call Posicao_FrmCI(1)
            Call Posicao_FrmCI(IIf(Opcao = "CAD_CI_ALT", 11, 10))
            FrmCIx.Show()
            GoTo SAI_Rotina
        End If

        '----- Contribuintes individuais (1-5-2, 1-5-3): the contributor chosen takes the movement.
        If mParaForm(20) = "CI" And (Opcao = "CI_MOV_INC" Or Opcao = "CI_MOV_OUTRA_INC") Then
            FrmListx.Hide()
            Call EvitaDUP_CI_Escolhido(RTrim(Mid(wItens(0), 1, 200)))
            GoTo SAI_Rotina
        End If

        '----- Cadastro de funcionários: the choice goes to its line of FrmFun2's lists, in the
        ' positions Gravacao_Funcionario_Inclusao reads (code first; hours at 24-26 and 28-29).
        If Mid(wPasso, 1, 8) = "FRMFUN2_" Then
            Dim wEscolha As String = RTrim(Mid(wItens(0), 1, 200))
            Dim wHoras As String = FrmFun2x.ListVariavel2.Items(3)
            Select Case wPasso
                Case "FRMFUN2_FILIAL" : FrmFun2x.ListVariavel1.Items(0) = wEscolha
                Case "FRMFUN2_CC" : FrmFun2x.ListVariavel1.Items(1) = wEscolha
                Case "FRMFUN2_LT" : FrmFun2x.ListVariavel1.Items(2) = wEscolha
                Case "FRMFUN2_HORARIO" : FrmFun2x.ListVariavel1.Items(3) = wEscolha
                Case "FRMFUN2_SINDICATO" : FrmFun2x.ListVariavel2.Items(0) = wEscolha
                Case "FRMFUN2_FUNCAO" : FrmFun2x.ListVariavel2.Items(1) = wEscolha
                Case "FRMFUN2_HORASTRAB"
                    Call ZeroAntes(Val(wEscolha), 3)
                    FrmFun2x.ListVariavel2.Items(3) = Mid(wHoras, 1, 23) & CampoZero & Mid(wHoras, 27)
                Case "FRMFUN2_HORASTRAB_SEMANAL"
                    Call ZeroAntes(Val(wEscolha), 2)
                    FrmFun2x.ListVariavel2.Items(3) = Mid(wHoras, 1, 27) & CampoZero
                Case "FRMFUN2_VINCULO" : FrmFun2x.ListOutros.Items(0) = wEscolha
                Case "FRMFUN2_AGENTENOCIVO" : FrmFun2x.ListOutros.Items(1) = wEscolha
                Case "FRMFUN2_CATEGORIA" : FrmFun2x.ListEsocial.Items(0) = wEscolha
            End Select
            Opcao1(ELop) = ""
            ELop -= 1
            FrmListx.Hide()
            FrmFun2x.Show()
            FrmFun2x.Focus()
            GoTo SAI_Rotina
        End If

        '----- 1-5-2, 1-5-3 Alterar: the contributor chosen lists his movements of this payroll.
        If mParaForm(20) = "CI" And (Opcao = "CI_MOV_ALT" Or Opcao = "CI_MOV_OUTRA_ALT") Then
            Call Preenche_Matriz_CIM("ATIVO", IIf(Opcao = "CI_MOV_ALT", "NORMAL", "OUTRAS"), Val(Mid(wItens(0), 1, 6)), "datamov", "N")
            mParaForm(20) = "" : mParaForm(41) = "LISTSELE" : mParaForm(80) = "1" : mParaForm(12) = "Escolha o Movimento"
            Call LOAD_FrmLIST()
            For z9 As Integer = 1 To ELselCIM : ListSele.Items.Add(mselCIm(z9)) : Next
            mParaForm(20) = "CIM"
            FrmListx.Show()
            GoTo SAI_Rotina
        End If

        '----- 1-5-2, 1-5-3 Alterar and Excluir: the movement chosen (acesso in columns 31-38) comes on
        ' the screen whose Gravar changes it (FrmCIO an other source's) or deletes it (FrmCIm).
        If mParaForm(20) = "CIM" And Mid(Opcao, 1, 6) = "CI_MOV" Then
            FrmListx.Hide()
            Acesso_tabCIM = Val(Mid(wItens(0), 31, 8))
            Call Leitura_tabcim(Acesso_tabCIM, 0, 0, "")
            xRow_CIm = xtabcim.Rows(0)
            Call Leitura_tabci(Val(xRow_CIm("registro")))
            w1s = Mid(wItens(0), 1, 6) & " - " & RTrim(Mid(wItens(0), 40, 40))
            If Opcao = "CI_MOV_OUTRA_ALT" Then
                FrmCiOx.lblCI.Text = w1s
                FrmCiOx.txtCNPJ.Text = RTrim(Preenche_Campo(xRow_CIm, "cnpj"))
                Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valor")), 2) : FrmCiOx.txtValor.Text = wwsNew(1)
                Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valorinss")), 2) : FrmCiOx.txtINSS.Text = wwsNew(1)
                Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valorir")), 2) : FrmCiOx.txtIRRF.Text = wwsNew(1)
                Call Posicao_FrmCiO(1)
                FrmCiOx.Show()
                GoTo SAI_Rotina
            End If
            With FrmCImx
                .lblCI.Text = w1s
                .lblAcesso.Text = Mid(wItens(0), 31, 8)
                .txtData.Text = Mid(Preenche_Campo(xRow_CIm, "datamov"), 7, 2)
                Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valor")), 2) : .txtValor.Text = wwsNew(1)
                Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valoriss")), 2) : .txtISS.Text = wwsNew(1)
                Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valorpensao")), 2) : .txtPensao.Text = wwsNew(1)
                Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valorinss")), 2) : .txtINSS.Text = wwsNew(1)
                Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valorir")), 2) : .txtIRRF.Text = wwsNew(1)
                .txtHistorico.Text = RTrim(Preenche_Campo(xRow_CIm, "historico"))
                .txtFilial2.Text = RTrim(Preenche_Campo(xRow_CIm, "filial"))
                Call EvitaDUP_Calcula_Liquido_FrmCIM()
                .ListOutrosLancamentos.Items.Clear()
                Call Posicao_FrmCIm(1)
                If Opcao = "CI_MOV_OUTRA_EXC" Then FrmCiOx.Hide()
                .Show()
            End With
            GoTo SAI_Rotina
        End If

        If wPasso = "FRMBANCO_BANCO" Or wPasso = "FRMFUNVT_VALE" Then
            ' The bank of FrmBanco, the voucher type of FrmFunVT (the lines stay ticked for them).
            ELop -= 1
            FrmListx.Hide()
            If wPasso = "FRMBANCO_BANCO" Then Call EvitaDUP_Prepara_FrmBanco() Else Call EvitaDUP_FrmFunVT_Vale_Escolhido()
            GoTo SAI_Rotina
        End If

        If Mid(wPasso, 1, 10) = "FRMREGSEL_" Then
            ' A filter of the employee selection: the list of employees is filled again.
            Call Lista_Selecoes(wItens)
            FrmRegSel_Altera = 1
            ELop -= 1
            FrmListx.Hide()
            Call Preenche_FrmRegSel()
            FrmRegSelx.Show()
            FrmRegSelx.ListRegs.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "DEPENDENTE" Then
            ' Dependents linked to the pensioner (FrmFun1's alimony flow).
            For Each wItem As String In wItens
                FrmPensaoDEPx.ListDEP.Items.Add(wItem)
            Next
            ELop -= 1
            FrmListx.Hide()
            FrmPensaoDEPx.Visible = True
            FrmPensaoDEPx.txtData.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "PENSIONISTA" Then
            ' The pensioner chosen, then the employee's dependents for the link.
            Acesso_TabPensao = Val(Mid(wItens(0), 1, 8))
            FrmPensaoDEPx.lblPensionista2.Text = RTrim(Mid(wItens(0), 1, 80))
            ELop -= 1
            FrmListx.Hide()
            Call Preenche_Matriz_TabDEP(Acesso_TabCAD, "ATIVOS", "999999", "N")
            FrmPensaoDEPx.ListDEP.Items.Clear()
            For z1 = 1 To ELselDEP
                FrmPensaoDEPx.ListDEP.Items.Add(mselDEP(z1))
            Next
            FrmPensaoDEPx.Visible = True
            FrmPensaoDEPx.txtData.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "CIDADE_PARA_BAIRRO" Then
            ' The city of the neighbourhoods (Cadastro de Bairros): FrmTabTab's Gravar writes it as
            ' the code of each neighbourhood included now.
            Acesso_TABTAB_Cidade = Val(Mid(wItens(0), 1, 6))
            Opcao1(ELop) = ""
            ELop -= 1
            FrmListx.Hide()
            TabTab = 2
            Call EvitaDUP_Menu_FrmTab_Incluir()
            FrmTABTABx.lblMensag.Text = "Cidade: " & RTrim(Mid(wItens(0), 1, 200))
            GoTo SAI_Rotina
        End If

        If wPasso = "CIDADE_PARA_FERIADO" Then
            ' The holiday's city (1-7-8): FrmFeriado's Gravar writes its acesso (the label's first
            ' 6 characters) after the date.
            FrmFeriadox.lblCidade2.Text = RTrim(Mid(wItens(0), 1, 200))
            Opcao1(ELop) = ""
            ELop -= 1
            FrmListx.Hide()
            TabTab = 6
            FrmFeriadox.Show()
            FrmFeriadox.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "ENDERECO_CIDADE" Or wPasso = "ENDERECO_BAIRRO" Then
            ' The city or neighbourhood of the address screen (the labels keep "code - name"; a
            ' new city asks for its neighbourhood again).
            If wPasso = "ENDERECO_CIDADE" Then
                FrmEnderecox.lblCidade1.Text = RTrim(Mid(wItens(0), 1, 200))
                FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
            Else
                FrmEnderecox.lblBairro1.Text = RTrim(Mid(wItens(0), 1, 200))
            End If
            Opcao1(ELop) = ""
            ELop -= 1
            FrmListx.Hide()
            FrmEnderecox.Show()
            FrmEnderecox.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "E-SOCIAL_PROCESSOS" Then
            ' The city of the judicial section (2-F-1): FrmProcessos's Gravar keeps the label (the
            ' city's acesso first) in comentario, whose code the S-1070 sends.
            FrmProcessosx.lblCidade.Text = RTrim(Mid(wItens(0), 1, 200))
            Opcao1(ELop) = ""
            ELop -= 1
            FrmListx.Hide()
            FrmProcessosx.Show()
            FrmProcessosx.txtUF.Focus()
            GoTo SAI_Rotina
        End If

        If Mid(wPasso, 1, 17) = "ACIDENTE_ESOCIAL_" Or wPasso = "ESOCIAL_TIPO_ORGAO_CLASSE" Or wPasso = "ESOCIAL_LATERALIDADE" Then
            ' The CAT's eSocial tables (FrmAfastaAcidente): "codigo - nome" in the label of the list,
            ' whose code Gravacao_Afastamento_Acidente_eSocial records.
            Dim wRotulo As Label = FrmAfastaAcidentex.lblCodAcidTrab2
            If wPasso = "ACIDENTE_ESOCIAL_TAB16_SITUACAO_GERADORA" Then wRotulo = FrmAfastaAcidentex.lblSituacaoGeradora
            If wPasso = "ACIDENTE_ESOCIAL_TAB13_PARTE_DO_CORPO" Then wRotulo = FrmAfastaAcidentex.lblParteCorpo2
            If wPasso = "ACIDENTE_ESOCIAL_TAB14_AGENTE_CAUSADOR" Then wRotulo = FrmAfastaAcidentex.lblAgenteCausador2
            If wPasso = "ACIDENTE_ESOCIAL_TAB95_TIPO_LOCAL" Then wRotulo = FrmAfastaAcidentex.lblTipoLocalAcidente
            If wPasso = "ACIDENTE_ESOCIAL_TAB17_NATUREZA_LESAO" Then wRotulo = FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2
            If wPasso = "ESOCIAL_TIPO_ORGAO_CLASSE" Then wRotulo = FrmAfastaAcidentex.lblAtestado_Medico_OC_Tipo2
            If wPasso = "ESOCIAL_LATERALIDADE" Then wRotulo = FrmAfastaAcidentex.lblLateralidade
            wRotulo.Text = RTrim(Mid(wItens(0), 1, 200))
            Opcao1(ELop) = ""
            ELop -= 1
            FrmListx.Hide()
            FrmAfastaAcidentex.Show()
            FrmAfastaAcidentex.Focus()
            GoTo SAI_Rotina
        End If

        If mParaForm(20) = "TABELA29_INSS" Or mParaForm(20) = "TABELA29_IRRF" Then
            ' The receita codes of a payment of the labour lawsuit (FrmES2500v): "codigo - nome", of
            ' which Incluir takes the first 7 characters.
            If mParaForm(20) = "TABELA29_INSS" Then FrmES2500vX.lblCodigoRecINSS.Text = RTrim(Mid(wItens(0), 1, 200)) Else FrmES2500vX.lblCodigoRecIRRF.Text = RTrim(Mid(wItens(0), 1, 200))
            FrmListx.Hide()
            FrmES2500vX.Show()
            FrmES2500vX.Focus()
            GoTo SAI_Rotina
        End If

        If mParaForm(20) = "ESOCIAL=126" Or mParaForm(20) = "ESOCIAL=127" Then
            ' The foreigner's country (table 126, paisNac) or condition of entry (127) in FrmEstrang:
            ' "codigo - nome", whose code EvitaDUP_TabREG_Grava_Estrangeiro records.
            If mParaForm(20) = "ESOCIAL=126" Then FrmEstrangx.lblNacion2.Text = RTrim(Mid(wItens(0), 1, 200)) Else FrmEstrangx.lblCondEntrada2.Text = RTrim(Mid(wItens(0), 1, 200))
            FrmListx.Hide()
            FrmEstrangx.Show()
            FrmEstrangx.Focus()
            GoTo SAI_Rotina
        End If

        '----- Cadastro (menu 1): the lotação type of a cost centre (FrmCC), whose step starts as the
        ' company's eSocial ones
        If wPasso = "EMPRESA_ESOCIAL_TAB10_TIPO_LOTACAO_FRMCC" Then
            FrmCCx.lblEsocial_Tab10_TipoLotacao2.Text = RTrim(Mid(wItens(0), 1, 200))
            ELop -= 1
            FrmListx.Hide()
            FrmCCx.Show()
            FrmCCx.Focus()
            GoTo SAI_Rotina
        End If

        If Mid(wPasso, 1, 15) = "EMPRESA_ESOCIAL" Then
            ' The eSocial data of the company (FrmEmpESocial): the line chosen ("codigo - nome") goes
            ' to the label of its table, which Gravacao_TabEMPRESAS reads by position.
            Dim wRotulo As Label = Nothing
            If mParaForm(20) = "ESOCIAL=08" Then wRotulo = FrmEmpESocialx.lblEsocial_Tab08_ClassTrib2
            If mParaForm(20) = "ESOCIAL=90" Then wRotulo = FrmEmpESocialx.lblEsocial_Tabela_Natureza_Juridica2
            If mParaForm(20) = "ESOCIAL=98" Then wRotulo = FrmEmpESocialx.lblIndDesoneracao2
            If mParaForm(20) = "ESOCIAL=105" Then wRotulo = FrmEmpESocialx.lblIndAprendiz
            If wRotulo IsNot Nothing Then wRotulo.Text = RTrim(Mid(wItens(0), 1, 200))
            Opcao1(ELop) = ""
            ELop -= 1
            FrmListx.Hide()
            FrmEmpESocialx.Show()
            FrmEmpESocialx.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "RESCISAO_GRRF_BASEFGTS" Then
            ' 2-3-9 with several employees: the FGTS balance of the one chosen is typed in FrmTexto
            ' (RESCISAO_GRRF_VALORBASE_nREG), which records it and lists it here again.
            FrmTextox.txtTexto.Text = Trim(Mid(wItens(0), 57, 10))
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(101) = "Valor da Base de Cálculo"
            mParaForm(103) = 10
            mParaForm(11) = "Valor da Base de Cálculo"
            mParaForm(20) = "CAMPO1"
            ELop += 1
            Opcao1(ELop) = "RESCISAO_GRRF_VALORBASE_nREG"
            Call Configura_FrmTexto(0)
            GoTo SAI_Rotina
        End If

        '----- Movimento, Mov Fixo e Cálculo (3, 4 e 5)
        If wPasso = "MOV_TRA_FOLHA_ORIGEM" Then
            ' The origin payroll of the transfer (3-3).
            FrmMovTx.lblFolhaOrigem.Text = Preenche_Folha_Origem(wItens(0))
            ELop -= 1
            FrmListx.Hide()
            FrmMovTx.Show()
            FrmMovTx.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "MOV_DISSIDIO_DIF" Then
            ' The base payroll of the dissídio (3-D, line 6).
            Frm400x.lbl406b.Text = Preenche_Folha_Origem(wItens(0))
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        If wPasso = "MOV_DISSIDIO_DIF = VERBA NAO" Then
            ' The verbas left out of the dissídio (line 7), as 4-digit codes one space apart.
            Frm400x.lbl407b.Text = String.Join(" ", wItens.Select(Function(i) Mid(i, 1, 4)))
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        If wPasso = "RESCISAO_INFORMAR" Then
            ' The dismissal motive (2-3-2) in FrmFun5, whose Gravar records its code.
            FrmFun5x.lblNova2.Text = RTrim(Mid(wItens(0), 1, 200))
            ELop -= 1
            FrmListx.Hide()
            FrmFun5x.Show()
            FrmFun5x.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "AVISO_PREVIO=QUEM" Then
            ' Who gave the notice (2-3-1-1, line 9): E, F or A is what the notice records.
            Frm400x.lbl409b.Text = RTrim(Mid(wItens(0), 1, 200))
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        If wPasso = "ESOCIAL_TAB18_MOTIVO_AFASTAMENTO" Then
            ' The leave's eSocial motive (table 18) in FrmAfasta, whose Gravar records its code.
            FrmAfastax.lblMotivo3.Text = RTrim(Mid(wItens(0), 1, 200))
            ELop -= 1
            FrmListx.Hide()
            FrmAfastax.Show()
            FrmAfastax.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "DOENÇA_ESOCIAL_TAB18_MOTIVO_AFASTAMENTO" Then
            ' The eSocial motive (table 18) of the illness screen's label (FrmAfastaDoenca).
            FrmAfastaDoencax.lblMotivo.Text = RTrim(Mid(wItens(0), 1, 200))
            ELop -= 1
            FrmListx.Hide()
            FrmAfastaDoencax.Show()
            FrmAfastaDoencax.Focus()
            GoTo SAI_Rotina
        End If

        '----- Cadastro (menu 1): companies, auxiliary tables, verbas and users
        If wPasso = "VERBA_ESOCIAL_TAB03" Then
            ' The eSocial nature of the verba (FrmVerba's yellow button): "codigo - nome".
            FrmVerbax.lblEsocial.Text = RTrim(Mid(wItens(0), 1, 200))
            ELop -= 1
            FrmListx.Hide()
            FrmVerbax.Show()
            FrmVerbax.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "CONTACONTABIL_VERBA_FILIAL" Then
            ' The account chosen (tabreg 104) for the verba of FrmContaVerbaFilial joins FrmVerba's
            ' accounts: D or C as ticked there and the account (columns 1-24), its share (25-30).
            nTabREG = 0
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Lista_Chave(wItens(0)))
            FrmVerbax.ListContas.Items.Add(Mid(IIf(FrmVerbax.chkCredito.Checked, "C", "D") & " " & RTrim(xTabREG.Rows(0)("campotxt24")) & Space(24), 1, 24) & "100,00")
            ELop -= 1
            FrmListx.Hide()
            FrmContaVerbaFilialx.Visible = False
            FrmVerbax.Enabled = True
            FrmVerbax.Show()
            FrmVerbax.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "PLANO-VALOR-UNICO" Or wPasso = "PLANO_VERBA" Then
            ' 1-7-S > 7-1: the health plan chosen (xRow_TABTAB), whose single discount value
            ' FrmTexto's step of the same name records (tabreg 32); 1-7-S > 6: its discount verba.
            Call ACCESS_DATASET("SELECT * FROM tabtab WHERE acesso = ?", "tabtab", "folhafix", Val(Mid(wItens(0), 1, 6)))
            xRow_TABTAB = xTabTab.Rows(0)
            FrmListx.Hide()
            mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
            mParaForm(11) = IIf(wPasso = "PLANO_VERBA", "Verba do Desconto: ", "Valor Único do Desconto: ") & RTrim(Mid(wItens(0), 1, 60))
            mParaForm(101) = IIf(wPasso = "PLANO_VERBA", "Verba do Desconto", "Valor do Desconto")
            mParaForm(103) = IIf(wPasso = "PLANO_VERBA", 4, 12)
            mParaForm(20) = "VALOR"
            Call Configura_FrmTexto(0)
            GoTo SAI_Rotina
        End If

        If (wPasso = "CC_MENSAGENS" Or wPasso = "LT_MENSAGENS" Or wPasso = "FRM400_SALARIOS_GRUPO_ADMITIDOS_ANO") And Opcao = "CAD_MENSAGENS_INCLUIR" Then
            ' The lines of a payslip message (1-7-9-1): the cost centres (ELcc, mselCC) and
            ' workplaces (ELselLT, mselLT) Gravacao_Mensagem_Contracheque writes it for, and when it
            ' is printed (line 8, chosen after its QUANDO_MENSAGENS step).
            Call Lista_Selecoes(wItens)
            If wPasso = "CC_MENSAGENS" Then ELcc = ELselCC
            Dim wLbl As Label = IIf(wPasso = "CC_MENSAGENS", Frm400x.lbl405b, IIf(wPasso = "LT_MENSAGENS", Frm400x.lbl406b, Frm400x.lbl408b))
            wLbl.Text = IIf(wItens.Count = 1, RTrim(Mid(wItens(0), 1, 200)), Str(wItens.Count) & " Selecionados")
            If wPasso = "FRM400_SALARIOS_GRUPO_ADMITIDOS_ANO" Then ELop -= 1
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

        If Opcao = "CAD_HORA_ALT" Or Opcao = "CAD_HORA_DES" Or Opcao = "CAD_HORA_REA" Or
           Opcao = "CAD_SIND_ALT" Or Opcao = "CAD_SIND_DES" Or Opcao = "CAD_SIND_REA" Then
            ' The schedule or union chosen comes to its screen to be changed, or shown for its
            ' Gravar to deactivate or reactivate it.
            FrmListx.Hide()
            If Mid(Opcao, 1, 8) = "CAD_HORA" Then
                Acesso_TabHORA = Val(Mid(wItens(0), 1, 6))
                Call Leitura_TabHora()
                xRow_Hora = xTabHora.Rows(0)
                Call Preenche_FrmHora()
                Call Posicao_FrmHora(1)
                Call Posicao_FrmHora(IIf(Opcao = "CAD_HORA_ALT", 11, 10))
                FrmHorax.cmdGravar.Enabled = True
                FrmHorax.cmdVoltar.Text = "&Cancelar"
                FrmHorax.Show()
            Else
                Acesso_TabSIND = Val(Mid(wItens(0), 1, 6))
                Call Preenche_FrmSind()
                Call Posicao_FrmSind(1)
                Call Posicao_FrmSind(IIf(Opcao = "CAD_SIND_ALT", 11, 10))
                FrmSindX.cmdGravar.Enabled = True
                FrmSindX.cmdVoltar.Text = "&Cancelar"
                FrmSindX.Show()
            End If
            GoTo SAI_Rotina
        End If

        If (Opcao = "CAD_FUNCAO_ALT" And mParaForm(20) = "FUNCOES") Or (Opcao = "CAD_CC_ALT" And mParaForm(20) = "CC") Or
           (Opcao = "CAD_FERIADO_ALT" And TabTab = 6) Or (Opcao = "CAD_CONTAS_CONTABIL_ALT" And mParaForm(20) = "CONTACONTABIL") Or
           ((Opcao = "CAD_FILIAL_ALT" Or Opcao = "CAD_FILIAL_DES" Or Opcao = "CAD_FILIAL_REA") And mParaForm(20) = "FILIAIS") Then
            ' The função, cost centre, holiday or account chosen comes to its screen for its Gravar
            ' to change it; the branch also to be deactivated or reactivated (Acesso_TabFilial).
            FrmListx.Hide()
            Select Case Opcao
                Case "CAD_FUNCAO_ALT"
                    Call Leitura_TabFuncao(Val(Mid(wItens(0), 1, 6)))
                    FrmFuncaox.txtNome.Text = RTrim(Preenche_Campo(xRow_Funcao, "nome"))
                    FrmFuncaox.txtCBO.Text = RTrim(Preenche_Campo(xRow_Funcao, "cbo"))
                    Call PONTUA(Val(Preenche_Campo(xRow_Funcao, "salario")), 2)
                    FrmFuncaox.txtSalario.Text = wwsNew(1)
                    FrmFuncaox.txtRequisitos.Text = RTrim(Preenche_Campo(xRow_Funcao, "requisitos"))
                    FrmFuncaox.txtAtividades.Text = RTrim(Preenche_Campo(xRow_Funcao, "atividades"))
                    Call Posicao_FrmFuncao(1)
                    FrmFuncaox.Show()
                Case "CAD_CC_ALT"
                    Call ACCESS_DATASET("SELECT * FROM tabcc WHERE codigo = ?", "tabcc", "FOLHAnnn", RTrim(Mid(wItens(0), 1, 16)))
                    xRow_CC = xTabCC.Rows(0)
                    FrmCCx.txtCodigo.Text = RTrim(Preenche_Campo(xRow_CC, "codigo"))
                    FrmCCx.txtNome.Text = RTrim(Preenche_Campo(xRow_CC, "nome"))
                    FrmCCx.lblEsocial_Tab10_TipoLotacao2.Text = RTrim(Preenche_Campo(xRow_CC, "esocial_tablotacao"))
                    FrmCCx.txtCNPJ_Contratante.Text = RTrim(Preenche_Campo(xRow_CC, "cnpj_contratante"))
                    FrmCCx.txtCNPJ_Proprietario.Text = RTrim(Preenche_Campo(xRow_CC, "cnpj_proprietario"))
                    FrmCCx.lblTomador.Text = RTrim(Preenche_Campo(xRow_CC, "tomador"))
                    Call Posicao_FrmCC(1)
                    FrmCCx.Show()
                Case "CAD_FERIADO_ALT"
                    ' The holiday's nome is its date (9999MMDD every year, or AAAAMMDD) and its city.
                    Call ACCESS_DATASET("SELECT * FROM tabtab WHERE acesso = ?", "tabtab", "folhafix", Val(Mid(wItens(0), 1, 6)))
                    w1s = Preenche_Campo(xTabTab.Rows(0), "nome")
                    Call Limpa_FrmFeriado()
                    FrmFeriadox.chkTipoData.Checked = (Mid(w1s, 1, 4) = "9999")
                    FrmFeriadox.txtData.Text = Mid(w1s, 7, 2) & Mid(w1s, 5, 2) & IIf(Mid(w1s, 1, 4) = "9999", "", Mid(w1s, 1, 4))
                    Acesso_Cidade1 = Val(Mid(w1s, 10, 6))
                    Call Leitura_Unica_Encontra_CIDADE()
                    If Acesso_Cidade1 > 0 And ELselCidade > 0 Then FrmFeriadox.lblCidade2.Text = Mid(w1s, 10, 6) & " - " & RTrim(Mid(mCidades(ELselCidade), 10, 30))
                    Acesso_TABTAB = Val(Mid(wItens(0), 1, 6))
                    Call Posicao_FrmFeriado(1)
                    FrmFeriadox.lblCidade1.Visible = True
                    FrmFeriadox.lblCidade2.Visible = True
                    FrmFeriadox.Show()
                Case "CAD_CONTAS_CONTABIL_ALT"
                    ' The account's line as its Gravar wrote it (the name in the first 40 columns of
                    ' comentario, the history after them; op2 the specific account).
                    Acesso_TabREG = Lista_Chave(wItens(0))
                    Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Acesso_TabREG)
                    xRow_REG = xTabREG.Rows(0)
                    With FrmContabilx
                        .txtCodigoConta.Text = RTrim(Preenche_Campo(xRow_REG, "campotxt24"))
                        .txtNomeConta.Text = RTrim(Mid(Preenche_Campo(xRow_REG, "comentario"), 1, 40))
                        .txtHistorico.Text = RTrim(Mid(Preenche_Campo(xRow_REG, "comentario"), 41))
                        .txtHistPadrao.Text = RTrim(Preenche_Campo(xRow_REG, "campotxt16"))
                        w1 = Val(Preenche_Campo(xRow_REG, "op2"))
                        .chkLiquido.Checked = (w1 = 10) : .chkLiquido_Ferias.Checked = (w1 = 70) : .chkLiquido_Rescisao.Checked = (w1 = 80)
                        .chkINSS_DEB.Checked = (w1 = 11) : .chkINSS_CRE.Checked = (w1 = 12) : .chkFGTS_DEB.Checked = (w1 = 21) : .chkFGTS_CRE.Checked = (w1 = 22)
                        If Val(Preenche_Campo(xRow_REG, "data2i")) > 0 Then .lblFilial.Text = Preenche_Campo(xRow_REG, "data2i")
                        If RTrim(Preenche_Campo(xRow_REG, "data2f")) <> "0" Then .lblCC.Text = Preenche_Campo(xRow_REG, "data2f")
                        .gbContas.Visible = True
                        .cmdGravar.Visible = True
                        .Show()
                    End With
                Case Else
                    ' The branch's key is in columns 191-198 of its line (Preenche_Matriz_Filial).
                    Acesso_TabFilial = Val(Mid(wItens(0), 191, 8))
                    Call Leitura_TabFilial("")
                    xRow_Filial = xTabFilial.Rows(0)
                    Call Preenche_FrmFilial(0, 0)
                    Call Posicao_FrmFilial(1)
                    Call Posicao_FrmFilial(IIf(Opcao = "CAD_FILIAL_ALT", 11, 10))
                    FrmFilialx.cmdGravar.Enabled = True
                    FrmFilialx.Show()
            End Select
            GoTo SAI_Rotina
        End If

        If ((Opcao = "CAD_FUNCAO_DES" Or Opcao = "CAD_FUNCAO_REA") And mParaForm(20) = "FUNCOES") Or
           ((Opcao = "CAD_CC_DES" Or Opcao = "CAD_CC_REA") And mParaForm(20) = "CC") Or
           ((Opcao = "CAD_FAIXASAL_DES" Or Opcao = "FAIXASAL_CAD_REATIVA") And mParaForm(20) = "FAIXASAL") Then
            ' The funções, cost centres or salary bands ticked are deactivated or reactivated.
            FrmListx.Hide()
            For Each wItem As String In wItens
                If Mid(Opcao, 1, 10) = "CAD_FUNCAO" Then
                    Acesso_TabFUN = Val(Mid(wItem, 1, 6))
                    Call Gravacao_TabFuncao_DESATIVAR_REATIVAR()
                ElseIf Mid(Opcao, 1, 6) = "CAD_CC" Then
                    wwsNew(90) = RTrim(Mid(wItem, 1, 16))
                    Call Gravacao_TabCC_DESATIVAR_REATIVAR()
                Else
                    wTabReg_campotxt16 = RTrim(Mid(wItem, 1, 6))
                    Call Gravacao_TabREG_FaixaSal_Ativa_Desativa(IIf(Opcao = "CAD_FAIXASAL_DES", "DESATIVAR", "REATIVAR"))
                    Call Gravacao_LOG(wwTimer3x, 0, IIf(Opcao = "CAD_FAIXASAL_DES", "Desativando", "Reativando") & " FAIXA SALARIAL  " & RTrim(Mid(wItem, 1, 60)))
                End If
            Next
            If Mid(Opcao, 1, 10) = "CAD_FUNCAO" Then Call Gravacao_TabFuncao_DESATIVAR_REATIVAR_LOG(Str(wItens.Count))
            If Mid(Opcao, 1, 6) = "CAD_CC" Then Call Gravacao_TabCC_DESATIVAR_REATIVAR_LOG(Str(wItens.Count))
            Call MSGBOX_ROTINA("0090", IIf(Opcao = "CAD_FUNCAO_DES" Or Opcao = "CAD_CC_DES" Or Opcao = "CAD_FAIXASAL_DES", "Desativados: ", "Reativados: ") & Str(wItens.Count))
            GoTo SAI_Rotina
        End If

        If wPasso = "CAD_VALET" Or wPasso = "CAD_LT" Then
            ' The city of a transit voucher or workplace ("Vincular a uma Cidade"): FrmTabTab's
            ' Gravar writes its code from lblExtra.
            FrmTABTABx.lblExtra.Text = RTrim(Mid(wItens(0), 1, 200))
            ELop -= 1
            FrmListx.Hide()
            FrmTABTABx.Show()
            FrmTABTABx.Focus()
            GoTo SAI_Rotina
        End If

        If mParaForm(20) = "TABTAB" And Mid(wPasso, 1, 5) <> "PLANO" And (Opcao = "TABTAB_ALT" Or Opcao = "TABTAB_DES" Or Opcao = "TABTAB_REA") Then
            ' A row of the tables of FrmTabTab (cidades, bairros, motivos, complementos, locais de
            ' trabalho, justificativas, vale-transporte, planos de saúde): the one chosen comes to
            ' the screen for its Gravar to change it; those ticked are deactivated or reactivated
            ' (a complement by its code).
            FrmListx.Hide()
            If Opcao = "TABTAB_ALT" Then
                Acesso_TABTAB = Val(Mid(wItens(0), 1, 6))
                Call ACCESS_DATASET("SELECT * FROM tabtab WHERE acesso = ?", "tabtab", "folhafix", Acesso_TABTAB)
                xRow_TABTAB = xTabTab.Rows(0)
                Call Posicao_FrmTabTab(1)
                Call Preenche_FrmTabTab()
                FrmTABTABx.Show()
                GoTo SAI_Rotina
            End If
            For Each wItem As String In wItens
                Acesso_TABTAB = Val(Mid(wItem, 1, 6))
                If TabTab = 8 Then
                    Call ACCESS_DATASET("SELECT * FROM tabtab WHERE acesso = ?", "tabtab", "folhafix", Acesso_TABTAB)
                    Acesso_TABTAB = Val(xTabTab.Rows(0)("codigo"))
                End If
                If Opcao = "TABTAB_DES" Then Call Gravacao_TABTAB_DESATIVAR() Else Call Gravacao_TABTAB_REATIVAR()
            Next
            If Opcao = "TABTAB_DES" Then Call Gravacao_TABTAB_DESATIVAR_LOG(Str(wItens.Count)) Else Call Gravacao_TABTAB_REATIVAR_LOG(Str(wItens.Count))
            If TabTab = 1 Then ELCidades = 0
            If TabTab = 2 Then ELBairros = 0
            Call MSGBOX_ROTINA("0090", IIf(Opcao = "TABTAB_DES", "Desativados: ", "Reativados: ") & Str(wItens.Count))
            If TabTab = 6 Then FrmFeriadox.Show() Else FrmTABTABx.Show()
            GoTo SAI_Rotina
        End If

        If wPasso = "MENU_GRUPOUSU" Then
            ' The menus ticked (their numbers, tabtabx 514) join the group's list of menus.
            For Each wItem As String In wItens
                FrmGrupoUSUx.ListMenu.Items.Add(RTrim(Mid(wItem, 1, 12)))
            Next
            ELop -= 1
            FrmListx.Hide()
            FrmGrupoUSUx.Show()
            FrmGrupoUSUx.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "CAD_GRUPOUSU_ALT" Or wPasso = "CAD_GRUPOUSU_DES" Or wPasso = "CAD_GRUPOUSU_REA" Then
            ' The group chosen comes to the screen with its menus (12 columns each) for Gravar;
            ' those ticked are deactivated or reactivated.
            ELop -= 1
            FrmListx.Hide()
            For Each wItem As String In wItens
                Acesso_TabGrupoUSU = Val(Mid(wItem, 1, 6))
                If wPasso <> "CAD_GRUPOUSU_ALT" Then
                    FrmGrupoUSUx.txtNome.Text = RTrim(Mid(wItem, 10, 60))
                    Call Gravacao_TabGrupoUSU()
                End If
            Next
            If wPasso = "CAD_GRUPOUSU_ALT" Then
                Call ACCESS_DATASET("SELECT * FROM tabgrupousu WHERE acesso = ?", "tabgrupousu", "folhafix", Acesso_TabGrupoUSU)
                FrmGrupoUSUx.txtNome.Text = RTrim(Preenche_Campo(xTabGusu.Rows(0), "nome"))
                FrmGrupoUSUx.ListMenu.Items.Clear()
                w1s = Preenche_Campo(xTabGusu.Rows(0), "menu_codigo")
                For z1 = 1 To Len(w1s) Step 12
                    FrmGrupoUSUx.ListMenu.Items.Add(RTrim(Mid(w1s, z1, 12)))
                Next
                Call Posicao_FrmGrupoUSU(1)
            Else
                Acesso_TabGrupoUSU = 0
                FrmGrupoUSUx.txtNome.Text = ""
                Call MSGBOX_ROTINA("0090", IIf(wPasso = "CAD_GRUPOUSU_DES", "Desativados: ", "Reativados: ") & Str(wItens.Count))
            End If
            FrmGrupoUSUx.Show()
            GoTo SAI_Rotina
        End If

        If Opcao = "CAD_USU_INC" And mParaForm(20) = "GRUPO_USUARIOS" Then
            ' The group of the user (FrmUSU's Grupo button), "acesso - nome".
            FrmUSUx.lblGrupo2.Text = RTrim(Mid(wItens(0), 1, 200))
            FrmListx.Hide()
            FrmUSUx.Show()
            FrmUSUx.Focus()
            GoTo SAI_Rotina
        End If

        If wPasso = "CALCULO_VISUALIZA" Then
            ' The payroll chosen for the payslip or for viewing the calculation ("MM/AAAA  Tipo T ..."),
            ' in the form of line 5's default, the main menu's caption, which they read: "AAAA Mes Março".
            Frm400x.lbl405b.Text = Mid(wItens(0), 4, 4) & " Mes " & MesesNomes(CInt(Val(Mid(wItens(0), 1, 2))))
            ELop -= 1
            Call Lista_Volta_Frm400()
            GoTo SAI_Rotina
        End If

SAI_Rotina:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The record key of a list line (8 digits from column 201).
    ''' </summary>
    Private Function Lista_Chave(ByVal wLinha As String) As Long
        Return CLng(Val(Mid(wLinha, 201, 8)))
    End Function

    ''' <summary>
    ''' End of an operation of the menu: the list closes, the result is shown and the main menu
    ''' comes back.
    ''' </summary>
    Private Sub Lista_Fim(ByVal wTexto As String)
        ListSele.Items.Clear()
        FrmListx.Hide()
        Call MSGBOX_ROTINA("0090", wTexto)
        Call Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    ''' <summary>
    ''' 2-1-7-3: the acquisition periods of the vacations marked follow from the admission, in the
    ''' order of the gozo: a vacation stays in the period of the one before while their days together
    ''' fit in 30 (the parts of a split vacation); one that does not opens the next period (the one
    ''' before was the whole period, its other days sold or lost to absences).
    ''' </summary>
    Private Sub Lista_Ferias_PAQ(ByVal wItens As List(Of String))
        Dim wChaves As List(Of Long) = wItens.Select(Function(w) Lista_Chave(w)).ToList()
        nTabREG = 0
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", wChaves(0))
        Call Leitura_TABCAD_1REG(xTabREG.Rows(0)("registro"))
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 3 AND registro = ? ORDER BY data1i", "tabreg", "FOLHAnnn", xRow_CAD("registro"))
        Dim wTabREG As DataTable = xTabREG
        Dim wDiasAntes As Long = 30, wPeriodo As Long = -1
        For z1 = 0 To wTabREG.Rows.Count - 1
            Call Data_Juliana(wTabREG.Rows(z1)("data1f"), "I") : Dim wDias As Long = ww1(0)
            Call Data_Juliana(wTabREG.Rows(z1)("data1i"), "I") : wDias += 1 - ww1(0)
            If wDiasAntes + wDias > 30 Then wPeriodo += 1 : wDiasAntes = 0
            wDiasAntes += wDias
            If wChaves.Contains(wTabREG.Rows(z1)("acesso")) Then
                Call Data_Xmeses_Data(xRow_CAD("dataadmissao"), wPeriodo * 12, "I") : w1s = wd
                Call Data_Xmeses_Data(xRow_CAD("dataadmissao"), (wPeriodo + 1) * 12, "I")
                Call Data_Xdias_Data(wd, -1, "I") : w2s = wd
                SQLTEXTO = "UPDATE tabreg SET data2i = ?, data2f = ? WHERE acesso = ?"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", w1s, w2s, wTabREG.Rows(z1)("acesso"))
                Call BarraData(w1s, "I") : wwsNew(21) = wd
                Call BarraData(w2s, "I")
                Call Gravacao_LOG(wwTimer3x, xRow_CAD("registro"), "Período Aquisitivo Ajustado: " & wwsNew(21) & " a " & wd)
            End If
        Next
        Call Lista_Fim("Período(s) Aquisitivo(s) AJUSTADO(S): " & Str(wItens.Count))
    End Sub

    Private Sub Lista_Volta_Frm400()
        FrmListx.Hide()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    ''' <summary>
    ''' The selections the routines read by code, for the lists of cost centres, workplaces,
    ''' roles, branches, verbas, contributors, users and payrolls.
    ''' </summary>
    Private Sub Lista_Selecoes(ByVal wItens As List(Of String))
        Dim n As Short = 0
        Select Case mParaForm(20)
            Case "CC"
                For Each wItem As String In wItens : n += 1 : mselCC(n) = Mid(wItem, 1, 16) : Next
                ELselCC = n
            Case "LT"
                For Each wItem As String In wItens : n += 1 : mselLT(n) = Mid(wItem, 1, 6) : Next
                ELselLT = n
            Case "FUNCOES"
                For Each wItem As String In wItens : n += 1 : mselFuncao(n) = Mid(wItem, 1, 6) : Next
                ELselFuncao = n
            Case "FILIAL", "FILIAIS"
                For Each wItem As String In wItens : n += 1 : mselFILIAL(n) = Mid(wItem, 1, 6) : Next
                ELselFilial = n
            Case "VERBAS"
                For Each wItem As String In wItens : n += 1 : mselVERBA(n) = CInt(Val(Mid(wItem, 1, 4))) : Next
                ELselVerbas = n
            Case "CI"
                For Each wItem As String In wItens : n += 1 : mselCI(n) = Mid(wItem, 1, 6) : Next
                ELselCI = n
            Case "DEPENDENTES"
                ' Cadastro: the dependants of line 5 of 1-3-5-1 (acesso in columns 1-6).
                For Each wItem As String In wItens : n += 1 : mselDEP(n) = wItem : Next
                ELselDEP = n
            Case "USUARIOS"
                ' 6-L: the users of line 6 (acesso in columns 1-6).
                For Each wItem As String In wItens : n += 1 : mselUSU(n) = Mid(wItem, 1, 6) : Next
                ELselUSU = n
            Case "FOLHAS"
                ' 6-L: the payrolls of line 8, as the log keeps them (AAAAMM of the line's MM/AAAA).
                For Each wItem As String In wItens : n += 1 : mselFOLHAS(n) = Mid(wItem, 4, 4) & Mid(wItem, 1, 2) : Next
                ELselFOLHAS = n
        End Select
    End Sub

End Class
