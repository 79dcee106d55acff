' Runs one operation, chosen by the global Opcao, across a list of companies, and separately
' prepares the deletion of a calculated advance. EvitaDUP_Todas_Empresas maps Opcao to a label, a
' required folha status and a print-form flag. It then loops over mEmpresas, reconnecting to each
' company's database, checking that company's current folha and calling the matching routine.
' Afterwards it reconnects to the company saved before the loop and reloads its folha globals.
' EvitaDUP_Calculo_Adiantamento finds the highest movement code in use above 160 for FolhaUSU and
' hands it to Frm400x through w1. Both push a trace name onto LocalPro at ELLocal and pop it on
' every exit.
Partial Module SR_EvitaDUP

    Public Sub EvitaDUP_Todas_Empresas()

        Dim nX As Short
        Dim nTextoSobre1 As String = ""
        Dim nFolhaSituacao As Short
        Dim nFrmPrintFechar As Short

        ' Pushes this routine's name onto the LocalPro trace stack; each exit path below
        ' decrements ELLocal to pop it.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Todas_Empresas"

        ' Each recognised Opcao sets three values. nTextoSobre1 is the progress and warning label.
        ' nFolhaSituacao is the folha status rule: 1 needs "C" or "L", -1 needs "X", 0 skips the
        ' check. nFrmPrintFechar set to 1 makes the routine call Preenche_FrmPrint once after the
        ' loop. An unrecognised Opcao leaves the label empty and both flags at 0.
        If Opcao = "CAD_FOLHA_NOVOMES" Then
            nTextoSobre1 = "Inclusão de uma Nova Folha"
            nFolhaSituacao = 0
            nFrmPrintFechar = 0
        End If
        ' Matches on a prefix only, so every Opcao starting with these five characters takes this
        ' branch.
        If Mid(Opcao, 1, 5) = "CAGED" Then
            nTextoSobre1 = "Gravação do CAGED"
            nFolhaSituacao = 1
            nFrmPrintFechar = 1
        End If
        If Opcao = "CALC_ADIANTA_CALCULAR" Then
            nTextoSobre1 = "Cálculo do Adiantamento"
            nFolhaSituacao = -1
            nFrmPrintFechar = 1
        End If
        If Opcao = "CALC_ADIANTA_RECIBO" Then
            nTextoSobre1 = "Recibo do Adiantamento"
            nFolhaSituacao = 0
            nFrmPrintFechar = 1
        End If
        If Opcao = "CALCULO_FOLHA" Then
            nTextoSobre1 = "Cálculo da Folha"
            nFolhaSituacao = -1
            nFrmPrintFechar = 0
        End If
        If Opcao = "FERIAS_RELATO_LISTA" Then
            nTextoSobre1 = "Relação dos Funcionários em Férias"
            nFolhaSituacao = 0
            nFrmPrintFechar = 1
        End If
        If Opcao = "FERIAS_RELATO_VENCIDAS" Then
            nTextoSobre1 = "Relação dos Funcionários com Férias Vencidas"
            nFolhaSituacao = 0
            nFrmPrintFechar = 1
        End If

        If Opcao = "FOLHA_LACRAR" Then
            nTextoSobre1 = "Lacrando Todas as Folhas"
            nFolhaSituacao = 1
            nFrmPrintFechar = 0
        End If

        If Opcao = "GERADOR_RELATORIOS" Then
            nTextoSobre1 = "GERADOR DE RELATÓRIO"
            nFolhaSituacao = 0
            nFrmPrintFechar = 1
        End If

        If Opcao = "LISTAGEM_FUNCIONARIOS" Then
            nTextoSobre1 = "LISTA DOS FUNCIONÁRIOS"
            nFolhaSituacao = 0
            nFrmPrintFechar = 1
        End If

        If Opcao = "MOV_FIXO_VALOR" Then
            nTextoSobre1 = "Mov Fixo: Alteração de Valor para Valor"
            nFolhaSituacao = 0
            nFrmPrintFechar = 0
        End If
        If Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" Then
            nTextoSobre1 = "EMISSÃO DOS CONTRACHEQUES"
            nFolhaSituacao = 1
            nFrmPrintFechar = 1
        End If

        If Opcao = "RELATO_FOLHA" Then
            nTextoSobre1 = "Emissão da Folha de Pagamento"
            nFolhaSituacao = 1
            nFrmPrintFechar = 1
        End If
        If Opcao = "RELATO_RESUMO" Then
            nTextoSobre1 = "Emissão do Resumo"
            nFolhaSituacao = 1
            nFrmPrintFechar = 1
        End If
        If Opcao = "VALET_VALOR_VALOR" Then
            nTextoSobre1 = "Gravação dos Novos Valores do VT"
            nFolhaSituacao = 0
            nFrmPrintFechar = 0
        End If
        If Opcao = "CAD_HORA_ESCALA_DIAS" Then
            nTextoSobre1 = "Gravação Dias Trabalhados para Escala"
            nFolhaSituacao = 0
            nFrmPrintFechar = 0
        End If
        If Opcao = "EVENTOS_SALARIOS_CBO" Then
            nTextoSobre1 = "Gravação Salários por CBO"
            nFolhaSituacao = 0
            nFrmPrintFechar = 1
        End If
        If Opcao = "RELATO_FF_IRRF" Then
            nTextoSobre1 = "Ficha Anual do IRRF"
            nFolhaSituacao = 0
            nFrmPrintFechar = 1
        End If
        If Opcao = "GRAVACAO_SAGRES" Then
            nTextoSobre1 = "Gravação do SAGRES"
            nFolhaSituacao = 1
            ' For this option only, closing the print form depends on the first character of
            ' Frm400x.lbl408b being "S".
            nFrmPrintFechar = IIf(Mid(Frm400x.lbl408b.Text, 1, 1) = "S", 1, 0)
        End If

        ' Saves the current company code and database name before the loop switches them, so the
        ' original company can be reopened after the last iteration.
        ww1(133) = xRow_EMP!codigo
        wwsNew(133) = NomeBaseFOLHA


        ' An empty selection list falls back to the current company alone, taken from the first
        ' four characters of Empresa_Atual.
        If ELEmpresas = 0 Then
            ELEmpresas = 1
            mEmpresas(1) = Val(Mid(Empresa_Atual, 1, 4))
        End If


        ' p1 = 7754 marks a sealing run; the loop uses it to put Opcao back to "FOLHA_LACRAR" at
        ' the start of every pass, so a value left in Opcao by the previous company's run does not
        ' carry over.
        p1 = 0
        If Opcao = "FOLHA_LACRAR" Then p1 = 7754

        For nX = 1 To ELEmpresas
            If p1 = 7754 Then Opcao = "FOLHA_LACRAR"
            Call Leitura_TabEmpresas(mEmpresas(nX), "codigo")
            ' A code with no company row is skipped silently, with no message.
            If xTabEmpresas.Rows.Count > 0 Then
                xRow_EMP = xTabEmpresas.Rows(0)
                ' Companies whose fax field equals this literal are skipped, except when the list
                ' holds just one company, which is always processed.
                If RTrim(xRow_EMP!fax) <> "550000000000" Or ELEmpresas = 1 Then

                    ' ZeroAntes leaves its result in CampoZero, which is copied out at once
                    ' because the next call overwrites it; the pair forms the "position/total"
                    ' counter shown in the progress message.
                    Call ZeroAntes(nX, 4)
                    wwsNew(21) = CampoZero
                    Call ZeroAntes(ELEmpresas, 4)
                    wwsNew(22) = CampoZero
                    Call Frm200_Mensagem1(nTextoSobre1 + " - " + wwsNew(21) + "/" + wwsNew(22) + ":  " + xRow_EMP!nomefantasia)
                    If Opcao = "CALCULO_FOLHA" Then
                        FrmCalcx.lblEmpresa.Text = nTextoSobre1 + " - " + wwsNew(21) + "/" + wwsNew(22) + ":  " + xRow_EMP!nomefantasia
                        FrmCalcx.lblEmpresa.Refresh()
                    End If

                    Call ZeroAntes(xRow_EMP!codigo, 4)
                    ' Keeps the first eight characters of the database name and appends the
                    ' company code from CampoZero, then reconnects, so every following read and
                    ' write goes to this company's database.
                    NomeBaseFOLHA = Mid(NomeBaseFOLHA, 1, 8) + CampoZero
                    Call BANCODADOS_CONEXAO_NNN_2022()


                    ' For a new month the check is reversed: finding a folha with the same number
                    ' and type already present stops this company. The type letter comes from the
                    ' last ticked checkbox among N, 1 and A.
                    If Opcao = "CAD_FOLHA_NOVOMES" Then
                        ERRO = ""
                        Call Texto_NumeroTotal(FrmFolhax.lblFolha2.Text)
                        If FrmFolhax.chkTipoN.Checked = True Then
                            w1s = "N"
                        End If
                        If FrmFolhax.chkTipo1.Checked = True Then
                            w1s = "1"
                        End If
                        If FrmFolhax.chkTipoA.Checked = True Then
                            w1s = "A"
                        End If
                        Call Leitura_TabFolhas(Val(CampoNumero), w1s, 0, "", "")

                        If xTabFolhas.Rows.Count > 0 Then ERRO = "E"
                    Else
                        ' Every other option reads the globally selected folha (FolhaUSU, tipo,
                        ' seq); if the folha is missing, this company is skipped with a warning.
                        Acesso_TabFolha = 0
                        Call Leitura_TabFolhas(FolhaUSU, FolhaUSU_Tipo, FolhaUSU_SEQ, "", "")
                        ERRO = ""

                        If xTabFolhas.Rows.Count = 0 Then
                            ERRO = "E"
                            MsgBox("Mes: " + Frm200x.LBLFolhaAtual.Text + " JA ENCONTRADA NESTA EMPRESA" + vbLf + vbLf + CampoZero + " - " + xRow_EMP!nomefantasia, vbInformation, "Aviso 10419: " + nTextoSobre1 + " NÃO SERÁ PROCESSADO")
                        Else
                            xRow_Folha = xTabFolhas.Rows(0)
                            FolhaUSU_Situacao = xRow_Folha!situacao
                            ' A status mismatch only sets ERRO for this company; the loop still
                            ' goes on to the next one.
                            If nFolhaSituacao = 1 And xRow_Folha!situacao <> "C" And xRow_Folha!situacao <> "L" Then
                                ERRO = "E"
                                MsgBox("Mes: " + Frm200x.LBLFolhaAtual.Text + "  NÃO ESTA CALCULADA" + vbLf + vbLf + "Empresa: " + CampoZero + " - " + xRow_EMP!nomefantasia, vbInformation, "Aviso 10418: " + nTextoSobre1 + " NÃO SERÁ PROCESSADO")
                            End If
                            If nFolhaSituacao = -1 And xRow_Folha!situacao <> "X" Then
                                ERRO = "E"
                                MsgBox("Mes: " + Frm200x.LBLFolhaAtual.Text + "  ESTA CALCULADA" + vbLf + vbLf + "Empresa: " + CampoZero + " - " + xRow_EMP!nomefantasia, vbInformation, "Aviso 10417: " + nTextoSobre1 + " NÃO SERÁ PROCESSADO")
                            End If
                            If ERRO <> "E" Then
                                ' Before calculating an advance, any movement row of this folha
                                ' with origem "A" means an advance already exists. The first such
                                ' row stops the scan, and the company is skipped.
                                If Opcao = "CALC_ADIANTA_CALCULAR" Then
                                    Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, "", 0, "", -1, "registro")
                                    If xTabMOV.Rows.Count > 0 Then
                                        ' z1 is a shared global used here as the loop counter; it
                                        ' is set to 1 again before each processing call below.
                                        For z1 = 0 To xTabMOV.Rows.Count - 1
                                            xRow_MOV = xTabMOV.Rows(z1)
                                            If xRow_MOV!origem = "A" Then
                                                ERRO = "E"
                                                MsgBox("ENCONTREI ADIANTAMENTO JÁ CALCULADO NESTA EMPRESA" + vbLf + vbLf + CampoZero + " - " + xRow_EMP!nomefantasia, vbInformation, "Aviso 10416: " + nTextoSobre1 + " NÃO SERÁ PROCESSADO")
                                                Exit For
                                            End If
                                        Next z1
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Exactly one dispatch branch below matches a given Opcao, except the two
                    ' sealing values, which share a branch.
                    If ERRO <> "E" Then
                        If Opcao = "FOLHA_LACRAR" Then p1 = 7754
                        If Opcao = "CALCULO_FOLHA" Then z1 = 1 : Call CALCULO_FOLHA()
                        If Mid(Opcao, 1, 5) = "CAGED" Then z1 = 1 : Call Gravacao_CAGED()
                        If Opcao = "CALC_ADIANTA_CALCULAR" Then z1 = 1 : Call Calculo_Adiantamento()

                        If Opcao = "CALC_ADIANTA_RECIBO" Then
                            Contador_ContraCheque1 = 0
                            Contador_ContraCheque2 = 0
                            z1 = 1 : Call Imprimir_ContraCheque()
                        End If

                        ' Sealing first records the payment date from FolhaUSU_DataF, then sets p1
                        ' and z before calling the sealing routine.
                        If Opcao = "FOLHA_LACRAR" Or Opcao = "FOLHA_CALC_LACRAR" Then
                            Call Gravacao_Data_Pagamento_Folha(FolhaUSU_DataF)
                            p1 = 7754
                            z = 1
                            Call Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Lacrar()
                        End If
                        If Opcao = "FERIAS_RELATO_LISTA" Then z1 = 1 : Call Imprimir_Relato_Ferias()
                        If Opcao = "FERIAS_RELATO_VENCIDAS" Then z1 = 1 : Call Imprimir_Relato_Ferias_Vencidas()

                        If Opcao = "GERADOR_RELATORIOS" Then z1 = 1 : Call Imprimir_Gerador_Relatorio()
                        If Opcao = "LISTAGEM_FUNCIONARIOS" Then z1 = 1 : Call Imprimir_Funcionarios_ListagemSimples()

                        If Opcao = "MOV_FIXO_VALOR" Then z1 = 1 : Call Gravacao_MovFixo_Valor_Valor()

                        If Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" Then
                            ' When chk410 is ticked, the print form is not closed after the loop,
                            ' and ELmLinhas is cleared before and after the call. A one-step pause
                            ' is added first when the PDF option is both visible and ticked.
                            If Frm400x.chk410.Checked = True Then
                                nFrmPrintFechar = 0
                                ELmLinhas = 0
                                If Frm400x.chkPDF.Visible = True And Frm400x.chkPDF.Checked = True Then Call Pausa(1)
                                Call Imprimir_ContraCheque_2016()
                                ELmLinhas = 0
                            Else
                                Call Imprimir_ContraCheque()
                            End If
                        End If

                        If Opcao = "RELATO_FOLHA" Then z1 = 1 : Call Imprimir_Relato_Folha()
                        If Opcao = "RELATO_RESUMO" Then z1 = 1 : Call Imprimir_Resuminho_eSocial("TODOS", "TODOS", 0, "TODOS")

                        ' Empresa_Codigo is set to this company's code before the writing routines
                        ' below run.
                        Call ZeroAntes(xRow_EMP!codigo, 4)
                        Empresa_Codigo = CampoZero

                        If Opcao = "CAD_FOLHA_NOVOMES" Then Call Gravacao_Nova_Folha()

                        If Opcao = "VALET_VALOR_VALOR" Then Call Gravacao_ValeT_Valor()

                        If Opcao = "CAD_HORA_ESCALA_DIAS" Then Call Gravacao_Escala_Dias_Trabalhados()
                        If Opcao = "EVENTOS_SALARIOS_CBO" Then Call Gravacao_Salarios_CBO()

                        If Opcao = "RELATO_FF_IRRF" Then Call Imprimir_Relato_FF_IRRF()
                        If Opcao = "GRAVACAO_SAGRES" Then Call Gravacao_SAGRES()

                        ' Resets the line and page counters so the next company's output starts
                        ' from a fresh paging state.
                        Linha_Atual_Pagina = 999
                        Pagina = 0
                    End If
                End If
            End If
        Next nX

        ' Uses the flag's final value, which the contracheque branch may have cleared during the
        ' loop.
        If nFrmPrintFechar = 1 Then Call Preenche_FrmPrint(0, 0, "", "", "", "", "")

        If Opcao = "CALCULO_FOLHA" Then Memo = 0

        If Opcao = "FERIAS_RELATO_LISTA" Then FrmPRINTx.Text = "Lannelor - Relação dos Funcionários com Férias"
        If Opcao = "FERIAS_RELATO_VENCIDAS" Then FrmPRINTx.Text = "Lannelor - Relação dos Funcionários com Férias Vencidas"

        If Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" Then FrmPRINTx.Text = "Lannelor - Emissão dos ContraCheques"
        If Opcao = "RELATO_FOLHA" Then FrmPRINTx.Text = "Lannelor - Folha de Pagamento"
        If Opcao = "RELATO_RESUMO" Then FrmPRINTx.Text = "Lannelor - Resumo da Folha"
        If Opcao = "LISTAGEM_FUNCIONARIOS" Then FrmPRINTx.Text = "Lannelor - Listagem dos Funcionários"

        If Opcao = "VALET_VALOR_VALOR" Then FrmPRINTx.Text = "Lannelor - Novos Valores de ValeT"
        If Opcao = "EVENTOS_SALARIOS_CBO" Then FrmPRINTx.Text = "Lannelor - Alteração de Salários pela CBO"
        If Opcao = "RELATO_FF_IRRF" Then FrmPRINTx.Text = "Lannelor - Ficha Anual do IRRF"
        If Opcao = "GRAVACAO_SAGRES" And nFrmPrintFechar = 1 Then FrmPRINTx.Text = "Lannelor - SAGRES"

        ' Reopens the company saved before the loop and rebuilds its database name. The name is
        ' "F", six characters of NomeBaseFIX from position 10, "_" and the code, which gives the
        ' same eight-character prefix that the loop trimmed to.
        Call Leitura_TabEmpresas(ww1(133), "codigo")
        If xTabEmpresas.Rows.Count > 0 Then
            xRow_EMP = xTabEmpresas.Rows(0)
            Call ZeroAntes(xRow_EMP!codigo, 4)
            Empresa_Codigo = CampoZero
            NomeBaseFOLHA = "F" + Mid(NomeBaseFIX, 10, 6) + "_" + Empresa_Codigo
            Call BANCODADOS_CONEXAO_NNN_2022()
            FolhaUSU = Val(xRow_EMP!folhaatual)
            FolhaUSU_Tipo = xRow_EMP!folhatipo
            FolhaUSU_SEQ = xRow_EMP!folhaseq
            ' Str adds a leading space for positive numbers, so the year starts at position 2. For
            ' example, FolhaUSU = 202403 gives " 202403", so Ano = 2024 and Mes = 3.
            Ano = Val(Mid(Str(FolhaUSU), 2, 4))
            Mes = Val(Mid(Str(FolhaUSU), 6, 2))
        End If

        ' The options that change the folha list reload the folha label and Frm200x. A new month
        ' also clears and hides FrmFolhax.
        If Opcao = "CAD_FOLHA_NOVOMES" Then
            Call Preenche_LBLFOLHA()
            Call Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
            Call Limpa_FrmFolha()
            FrmFolhax.Hide()

        End If
        If Opcao = "FOLHA_LACRAR" Or Opcao = "FOLHA_CALC_LACRAR" Then
            Call Preenche_LBLFOLHA()
            Call Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()

        End If

        If Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" Then
            FolhaCALC = FolhaUSU
            Print_RET = 0
            nTabREG = 0
            Call Load_Frm200()
        End If

        ' Clears the in-process notice and the progress message once all companies are done.
        Call EvitaDUP_Aviso_em_Processamento(0, "")
        Call Frm200_Mensagem2()

        ELLocal = ELLocal - 1
        ' Pop the trace entry, but never let ELLocal fall below zero.
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Uses the global FolhaUSU. Returns early, popping the trace entry each time, when mPara1(41)
    ''' is zero, when menu "5-1-3" is denied, when nothing is found or when the advance is sealed.
    ''' </summary>
    Public Sub EvitaDUP_Calculo_Adiantamento()

        Dim nRetorno As Integer

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Calculo_Adiantamento"

        ' mPara1(41) gives how many movement codes above 160 are searched; zero means advances are
        ' not configured.
        If Val(mPara1(41)) = 0 Then
            Call MSGBOX_ROTINA("6102", "")
            ELLocal = ELLocal - 1
            Exit Sub
        End If
        ' Opcao is set before the permission check, so it stays set even when access is denied.
        Opcao = "CALC_ADIANTA_APAGAR"

        Timer3x = 1
        wwTimer3x = "5-1-3"
        ' The permission check reports a denial by setting ERRO to "E".
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            ELLocal = ELLocal - 1
            Exit Sub
        End If

        Call Preenche_Help_MENU()

        ' Scans codes downward from 160 + mPara1(41) and stops at the first one that has rows.
        ' With mPara1(41) = 3, codes 163, 162 and 161 are tried. If only 162 has rows, nRetorno =
        ' 162. If none has rows, the last pass sets 160, which is turned into 0.
        For z1 = 160 + Val(mPara1(41)) To 161 Step -1
            Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, z1, "", 0, "", -1, "acesso")
            If xTabMOV.Rows.Count = 0 Then
                nRetorno = z1 - 1
                If nRetorno = 160 Then nRetorno = 0
            Else
                nRetorno = z1
                Exit For
            End If
        Next z1

        ' Zero covers both an empty scan and a scan that never ran; 160 is tested as well as a
        ' second guard.
        If nRetorno = 0 Or nRetorno = 160 Then
            Call MSGBOX_ROTINA("6101", "NADA PARA APAGAR")
            ELLocal = ELLocal - 1
            Exit Sub
        End If
        ' An advance sealed by 5-1-4 is kept until 5-1-5 takes the seal off.
        If Calculo_Adiantamento_Lacre_Procura(True) = nRetorno Then
            Call MSGBOX_ROTINA("6101", "ADIANTAMENTO LACRADO - Deslacre pelo menu 5-1-5")
            ELLocal = ELLocal - 1
            Exit Sub
        End If

        ' Passes the found code through the global w1 for Preenche_Frm400 to use before the form
        ' is shown.
        w1 = nRetorno
        Call Preenche_Frm400()

        Frm400x.Show()
        Frm400x.Focus()

        ELLocal = ELLocal - 1

    End Sub

End Module
