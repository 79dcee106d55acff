Partial Module SR_EvitaDUP

    Sub EvitaDUP_FolhaAnterior_FolhaAtual()

        ' FolhaUSU_DataI is read as text starting with yyyyMM. Stepping back one month wraps
        ' January to December of the year before. For example, 202401 gives Ano 2023 and Mes 12.
        Ano = Val(Mid(FolhaUSU_DataI, 1, 4))
        Mes = Val(Mid(FolhaUSU_DataI, 5, 2))

        Mes = Mes - 1
        If Mes = 0 Then
            Ano = Ano - 1
            Mes = 12
        End If

        ZeroAntes(Ano, 4)
        wRS(11) = CampoZero
        ZeroAntes(Mes, 2)
        wRS(12) = CampoZero

        ' The result is the padded year and month joined as text, yyyyMM. For example, "2023" and
        ' "12" give "202312".
        wRS(1) = wRS(11) + wRS(12)

    End Sub

    Sub EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(wOpcao As Int16)

        ' *******************************
        ' onde: CMDVOLTAR_Click()
        ' onde: Preenche_FRMDADOS_CADASTROS()
        '
        ' para saber qual é o texto de Menu Principal q vai ser usado 
        ' *******************************

        If wOpcao = 0 Then wRS(1) = "Cancelar"
        ' This sets the caption for the back button: option 0 gives "Cancelar", 1 gives "Tela
        ' Principal". Any other value leaves wRS(1) as it was.
        If wOpcao = 1 Then wRS(1) = "Tela Principal"

    End Sub

    Sub EvitaDUP_ContraCheque_Mensagens()

        ' *********************************************************************************
        ' onde: ContraCheque_BloqueiaEventos()
        '       ContraCheque_Log()
        '       Relatorios_Espelhos_Fichas()
        '       Relatorios_Espelho_Eventos()
        '       Frm700x_Espelho_Eventos()
        '       200x: Imprime ContraCheque no UserControl1 (2a aba)
        '       601x: On Error GoTo ConfirmaCalculo2_Err
        '
        ' usado tb: Espelho_Fichas_Financeiras()
        '
        ' BLOQUEIOS:  Mensagens, Vales, Pensões, Planos de Saúde, Plano de Aposentadoria, Desconto Verbas
        '
        ' 26/06/2021
        '
        ' *********************************************************************************

        Dim wOpcao As Int16 = 0

        nTabREG = 0

        Dim EvitaCC_LT As Int16 = 0
        Dim EvitaFilialLocalRef2 As Int16 = 0

        nTabREG = 0

        ' ---------------------------
        ' LOCALTRABALHO_RefBase  TABREG-ref3
        '==>' --CRL PL1269 - não olhar TABREG - não é usados no eSocial
        '==>' add/edi/eli: cAdd_Registro_REG, cEditar_Registro_REG, cEliminar_cREG2
        ' ---------------------------


        If xTabREG2.Rows.Count > 0 Then
            For z2 = 0 To xTabREG2.Rows.Count - 1
                ' Both flags start at 0 for each row, so a match on one row never carries into the
                ' next.
                EvitaCC_LT = 0
                EvitaFilialLocalRef2 = 0
                xRow_REG2 = xTabREG2.Rows(z2)
                ' Only rows whose ref1 is not earlier than the month being calculated are tested.
                If xRow_REG2("ref1") >= FolhaCALC Then

                    EvitaCC_LT = 0

                    ' A row with a registro applies to that one employee only. With no registro,
                    ' campotxt16 (cost centre) and ref2 (workplace) decide. Both "0"/0 means all
                    ' employees. Both set means both must match. Otherwise only the one that is
                    ' set must match.
                    If xRow_REG2("registro") > 0 Then
                        If xRow_REG2("registro") = xRow_CAD("registro") Then
                            EvitaCC_LT = 1
                        End If
                    Else
                        If RTrim(xRow_REG2("campotxt16")) = "0" And xRow_REG2("ref2") = 0 Then
                            EvitaCC_LT = 1
                        ElseIf RTrim(xRow_REG2("campotxt16")) <> "0" And xRow_REG2("ref2") <> 0 Then
                            If RTrim(xRow_REG2("campotxt16")) = RTrim(xRow_CAD("centrocustow")) _
                            And xRow_REG2("ref2") = RTrim(xRow_CAD("localtrabalhow")) Then
                                EvitaCC_LT = 1
                            End If
                        Else
                            ' OK cc e lt 
                            If RTrim(xRow_REG2("campotxt16")) <> "0" Then
                                If RTrim(xRow_REG2("campotxt16")) = RTrim(xRow_CAD("centrocustow")) Then
                                    EvitaCC_LT = 1
                                End If
                            End If
                            If xRow_REG2("ref2") <> 0 Then
                                If xRow_REG2("ref2") = RTrim(xRow_CAD("localtrabalhow")) Then
                                    EvitaCC_LT = 1
                                End If
                            End If
                        End If
                    End If

                    If EvitaCC_LT = 1 Then

                        '==========================
                        ' 02: Mensagem Por TABREG
                        '==========================
                        If Mid(xRow_REG2("campotxt24"), 1, 2) = "01" Then EvitaFilialLocalRef2 = 1

                        ' Mensagem de Data Nascimento Fixa
                        If Mid(xRow_REG2("campotxt24"), 1, 2) = "02" Then
                            ' Str(FolhaCALC) has a leading space, so positions 6-7 hold the
                            ' payroll month. Chars 5-6 of datanascimento are the birth month, so
                            ' this message shows in the employee's birth month every year.
                            If Mid(Str(FolhaCALC), 6, 2) = Mid(xRow_CAD("datanascimento"), 5, 2) Then EvitaFilialLocalRef2 = 1
                        End If

                        ' Mensagem de Data Admissao Fixa
                        If Mid(xRow_REG2("campotxt24"), 1, 2) = "03" Then
                            ' Chars 1-6 of dataadmissao are yyyyMM, so this matches only the month
                            ' of admission itself.
                            If FolhaCALC = Val(Mid(xRow_CAD("dataadmissao"), 1, 6)) Then EvitaFilialLocalRef2 = 1
                        End If

                        ' Mensagem de Afastamento LICENCA SEM VENCIMENTOS
                        If Mid(xRow_REG2("campotxt24"), 1, 2) = "04" Then
                            nTabREG = 0
                            Acesso_TabCAD = xRow_CAD("registro")
                            Leitura_Unica_TABREG = 0
                            ' After this call the loop reads ELafasta entries of mAFastaMotivo.
                            ' Chars 1-2 of each entry are compared with the codes as written, and
                            ' chars 12-17 must equal FolhaCALC as yyyyMM.
                            Verifica_AFASTAMENTO(FolhaCALC_DataI, FolhaCALC_DataF, "II")
                            If ELafasta > 0 Then
                                For z3 = 1 To ELafasta
                                    If Mid(mAFastaMotivo(z3), 1, 2) = "O1" Or Mid(mAFastaMotivo(z3), 1, 2) = "O2" Or Mid(mAFastaMotivo(z3), 1, 2) = "O3" Then
                                        If Val(Mid(mAFastaMotivo(z3), 12, 6)) = FolhaCALC Then
                                            EvitaFilialLocalRef2 = 1
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If

                    ' ----------------------------------------
                    ' eSocial - dos clientes
                    ' ----------------------------------------
                    k = 1

                    ' Mensagem de Recessao Contrato
                    If F10Cliente = 716 Then
                        k = 0
                        ' nTabMOV is saved in x and put back afterwards. This lets the reads below
                        ' fill xTabMOV12 without changing which table the caller had selected.
                        x = nTabMOV
                        nTabMOV = 12
                        ' k ends at 1 if the employee has a movement under event 1353 or, failing
                        ' that, 1354 in FolhaUSU. For other clients k stays 1.
                        Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 1353, "", 0, "", -1, "registro")
                        If xTabMOV12.Rows.Count > 0 Then
                            k = 1
                        Else
                            Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 1354, "", 0, "", -1, "registro")
                            If xTabMOV12.Rows.Count > 0 Then k = 1
                        End If
                        nTabMOV = x
                    End If

                End If
            Next

        End If

    End Sub

    Sub EvitaDUP_Menu_Cadastro_Empresas_Incluir()

        ' ****************************************************************
        ' onde: Frmx10.Form400x  RXRR   635-IncluiR                   RRRR
        '       Frmx10.Form400x                   liscE                    1021
        '       Frm_texto: 335x.
        '
        ' Esta rotina testa Use eSocial
        '
        ' Eh SÓ uma opção
        ' 05/01/2021
        ' ****************************************************************
        ww0(54) = 0
        ww0(59) = 0
        ww0(15) = 0

        Preenche_Help_MENU()

        ' A new company's screens, and FrmEmp with their summaries, are made anew, as after a login,
        ' not the ones another company (1-E-1) filled.
        FrmEmpx.Close()
        FrmEmpDadosIniciaisx.Close()
        FrmEmpESocialx.Close()
        FrmEmpRespx.Close()
        FrmEmpINSS2x.Close()
        FrmEmpINFOx.Close()

        FrmEmpx.Text = "Lannelor:  INCLUSÃO DE NOVA EMPRESA"

        ' proximo codigo de Empresa
        SQLTEXTO = "SELECT * FROM tabempresas"
        SQLTEXTO += " ORDER BY codigo DESC"
        ACCESS_DATASET(SQLTEXTO, "tabempresas", "folhafix")

        FrmEmpx.cmdSaida.Visible = True

        ' inclui/edita/lista
        FrmEmpx.chkFiliais.Enabled = True
        FrmEmpx.chkCC.Enabled = True
        FrmEmpx.chkLT.Enabled = True
        FrmEmpx.chkTomador.Enabled = True

        FrmEmpx.gbInclusao.Text = "Esta Empresa:"

        ' A fixed start date is filled in and hidden, so new companies do not ask for it.
        FrmEmpRespx.txtDataInicio.Text = "01/01/2001"
        FrmEmpRespx.lblDataInicio.Visible = False
        FrmEmpRespx.txtDataInicio.Visible = False

        FrmEmpINSS2x.LinkLabel1.Text = "https://suporte.example/LayOuts/eSocial/Tabelas/Tabela_04.htm"


        ' descobre automático
        If xTabEmpresas.Rows.Count = 0 Then

            Empresa_Codigo = "0001"
            FrmEmpx.lblNumeroEmp.Text = "1a Empresa:  Número 0001"

        Else

            xRow = xTabEmpresas.Rows(0)
            ' The query orders codigo descending, so row 0 holds the highest code. The next code
            ' is that plus one, padded to 6 digits; for example, 37 gives "000038".
            ZeroAntes(xRow("codigo") + 1, 6)
            ' When other companies already exist, the exit button is hidden and the main menu is
            ' unloaded. Leaving is then only possible through the inclusion form itself.
            FrmEmpx.cmdSaida.Visible = False
            FrmEmpx.lblNumeroEmp.Text = CampoZero & " - NOVA EMPRESA"

            Unload_Menu_Principal()

            Empresa_Codigo = CampoZero
        End If

        FrmEmpDadosIniciaisx.txtInscricao.Enabled = True
        ' The month list is filled only when empty, so opening the form again does not add the
        ' twelve months a second time.
        If FrmEmpDadosIniciaisx.ListMes.Items.Count = 0 Then
            For z = 1 To 12
                ZeroAntes(z, 2)
                FrmEmpDadosIniciaisx.ListMes.Items.Add(CampoZero & " - " & MesesNomes(z))
            Next
        End If

        FrmEmpESocialx.txtDataInfo.Text = Hoje_com_Barras

        ' A new company's address screen starts empty, not with what an employee's screen left there.
        Limpa_FrmEndereco()

        FrmEmpx.Show()

        FrmEmpx.Focus()

    End Sub

    ' ----------------------------------------------------------------------------------------------------------

    Sub EvitaDUP_Calculo_Verbas_560_562_Evita_INSS_Negativo()

        '
        ' testada em: 1200x: CalculoSalario()
        '
        ' ----------------------------------------------------------------------
        ' ver ainda: CALCULA_13o_ADIANT(), _13o_FINAL(), FERIAS_AUX_VALORES()
        ' ----------------------------------------------------------------------
        '

        Dim nVerba As Int16 = 0

        ' The same amount w1 is put into both verbas 560 and 562. The memo lines below are written
        ' once per verba, so they appear twice.
        For nVerba = 1 To 2

            wws(1) = "0"

            ZeroAntes(xRow_CAD("registro"), 6)
            wws(2) = CampoZero
            wws(3) = Str(FolhaUSU)

            If nVerba = 1 Then wws(4) = "0560"
            If nVerba = 2 Then wws(4) = "0562"

            wws(5) = "N"
            wws(6) = "0"
            wws(7) = "0"
            wws(8) = Str(w1)

            ' 01/2024 == desconto de plano de saude
            wws(9) = "202401"

            wws(10) = "C"
            wws(11) = "0001"
            wws(12) = Str(nOS)
            ' ELCalc is raised before use, so mCALC is filled from index 1.
            ELCalc += 1
            mCALC(ELCalc) = Val(wws(4))
            ' MMOVV is indexed by the verba number itself (560 or 562).
            MMOVV(Val(wws(4)), 0) = w1

            If Memo > 0 Then

                PONTUA(w1, 2)
                ' The formatted amount is read from wwsNew(1) right after PONTUA and kept in
                ' wwsNew(11) for the memo text.
                wwsNew(11) = wwsNew(1)

                MemoID = 52666
                ZeroAntes(MemoID, 6)
                Nova_Linha()
                mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Ajuste Mes Janeiro por conta de Ferias Calculadas com Tabela INSS do mes Anterior"
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Lançamos R$ " & wwsNew(11) & " nas verbas 560 e 562 para que o INSS não fique negativo"

            End If

        Next

    End Sub

    Sub EvitaDUP_eSocial_Motivo_Desligamento()

        ' ================================================================
        ' onde: Form100_Opcao_0500_Desligamento (eSocial_NET_Layout_Funcoes)
        ' ================================================================
        ERRO = ""

        ' Each dismissal reason maps to one eSocial code; 60, 62 and 64 all give "10". Any reason
        ' not listed leaves w1s empty.
        Dim wcc As Int16 = xRow_CAD("motivodemissao")

        ' todas as criticas aqui tem que estar também em: Form100_VA100_Olhar_Empregado_Critica() ==> #46

        '46a => Acrescentar critica 0500 do Desligamento #####1
        '46b => Acrescentar critica 2299 Demitidos s/TSVE #####5a

        w1s = ""
        If wcc = 10 Then w1s = "01"
        If wcc = 11 Then w1s = "02"
        If wcc = 12 Then w1s = "06"
        If wcc = 13 Then w1s = "03"
        If wcc = 14 Then w1s = "04"
        If wcc = 20 Then w1s = "33"
        If wcc = 21 Then w1s = "07"
        If wcc = 31 Then w1s = "11"
        If wcc = 60 Then w1s = "10"
        If wcc = 62 Then w1s = "10"
        If wcc = 64 Then w1s = "10"
        If wcc = 17 Then w1s = "05"
        If wcc = 27 Then w1s = "27"
        If wcc = 75 Then w1s = "38"

        If w1s = "" Then
            ' ERRO = "E" and an empty w1s are the only signals left for the caller when no code is
            ' found.
            ERRO = "E"
            ZeroAntes(xRow_CAD("registro"), 6)
            MsgBox("Motivo da Rescisão NÃO encontrada no eSocial" & "Avise ao SUPORTE" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD("nome"), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12010 - Lannelor - eSocial")
            Exit Sub
        End If

    End Sub

    ' os 3 são do Frm400x
    Private Sub Form400_CheckBoxes_Tratamento(container As System.Windows.Forms.Control, Acao As Int16)

        ' =====================================================================================================================
        ' onde: SR_PREENCHE.Preenche_Frm400()   Acao 1= .Visible = false
        ' usado: Frm400x.fraGRPS_CheckBoxes_TratarTagsNao_Usadas ==> ligado ao ICONE usado para destampar campos de TAG
        ' =====================================================================================================================

        'https://social.msdn.microsoft.com/Forums/azure/en-US/ad8ec98f-9bf5-407e-bd3d-1ad401775ed9/windows-forms-dim-controlscontrol-vs-dim-containercontrolscontrol-as?forum=winforms#:~:text=controls%20%3D%20Me.,this%20control%20and%20its%20children.

        For Each Ctrl As System.Windows.Forms.Control In container.Controls

            ' o numero abaixo é usado somente neste módulo - tem que apaCar
            Dim x As Int16 = 0

            If TypeOf Ctrl Is CheckBox Then
                Dim _checkbox As CheckBox = DirectCast(Ctrl, CheckBox)  'Using reference to Class Type
                Dim wcampo = _checkbox.Name ' option: Uses the reference 

                If Acao = 1 Then _checkbox.Visible = False

            End If
            ' Nested containers are walked with Acao 1. Check boxes inside child containers are
            ' therefore hidden whatever Acao the top call received.
            If Ctrl.HasChildren = True Then
                Call Form400_CheckBoxes_Tratamento(Ctrl, 1)
            End If
        Next

    End Sub

    Sub EvitaDUP_AvisoPrevio_Intermitente()

        ' ------------------------------------------------------------------
        ' onde: SR_Menu_Rotinas_Rescisoes.Menu_Rescisao_AvisoPrevio_Registro()
        ' V2.7.50 - memo 335-23/24/27   - 14/09/2020
        ' -------------------------------------------------------------------
        ' situação: 
        ' tira: komem (02), cpf(04) e banco e agencia (psqtd = 7)
        ' deixa: estabilidade (13) e 11 não tem
        ' -------------------------------------------------------------------

        If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then

            Leitura_TABCAD_1REG(Acesso_TabCAD)

            ' The layout below applies only to category 111. Other categories keep the form as
            ' Preenche_Frm400 left it.
            If xRow_CAD("esocial_tab01_categoria") = 111 Then

                ZeroAntes(Acesso_TabCAD, 6)
                MsgBox("Funcionário  " & CampoZero & "  é Categoria 111 - Intermitente", vbInformation, "Aviso 12441:  RESCISÃO DE INTERMITENTE")

                EvitaDUP_Frm400_Linha05_Ativar(0)
                Preenche_Frm400_chk_Desable_Visible()

                Frm400x.lbl411b.Text = "9"
                EvitaDUP_Frm400_Linha08_Ativar(1) ' liga tudo
                Frm400x.chk405.Checked = False

            End If

        End If

    End Sub

    Sub EvitaDUP_ContraCheque_BancoMentore()

        ' ----------------------------------------------------------------------------
        ' onde: ContraCheque_BancoMentore()
        '       ACHATAMENTO_BancoMentore() / Febrabran: BancoMentore_Header
        '                                              BancoMentore_Trailler
        ' usado: 200x: Imprime ContraCheque no USERCONTROL1 (2a aba)                 BB
        '        3655: Bordero_SalarioLiquido_Bradesco()                             ATIVO
        '        3656: Bordero_SalarioLiquido_Itau()                                 EMENTA ativa e arquivo e imagem
        '        3657: Bordero_SalarioLiquido_Santander()                            EMENTA ativa e arquivo e imagem
        '        3650: CONTEC
        ' ----------------------------------------------------------------------------
        ' gera arquivo: BANCOS\BANC-BB.txt
        '
        ' tem: BB+CEF+BRADESCO  (BRADESCO=237)
        '      ITAU             (ITAU   =341)
        ' -----------------------------------------------------------------------------

        OK = 1

        ' ---------
        ' rescisao
        ' ---------
        If xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 6)) <> FolhaUSU Then
            ' A dismissed employee is written only in the payroll month of the dismissal.
            OK = 0
        End If

        '==============================================
        ' pode mudar aqui o banco: BB, CEF, Itau, etc
        '==============================================
        ' V2.7.52 - 09/11/2020
        ' --------------
        ' PL2029 e 1040
        ' --------------
        If xRow_CAD("banco_numero") <> 300 Then OK = 0

        ' se liga tem selecao
        If OK = 1 And ELselREG > 0 Then
            ' When a selection list exists, only registros found in mSelREG(1..ELselREG) go
            ' through. An empty list (ELselREG = 0) keeps everyone who passed the checks above.
            OK = 0
            For z1 = 1 To ELselREG
                If xRow_CAD("registro") = mSelREG(z1) Then
                    OK = 1
                    Exit For
                End If
            Next
        End If

        If OK = 1 Then
            ' The file header is written only while Contador_1000 is still 0, that is, for the
            ' first employee written. Header1 and the detail record are written for every employee
            ' that passes.
            If Contador_1000 = 0 Then Gravacao_BancoMentore_CC_Header0()
            Gravacao_BancoMentore_CC_Header1()
            Gravacao_BancoMentore_CC_Detalhe2()
            Contador_1000 += 1
        End If

    End Sub

    Sub EvitaDUP_Trocar_Folha_AnoMes()

        ' Preenche_LBLFolha leaves Opcao FOLHA_ATIVA (for the month buttons): the choice of 1-1-3 or
        ' 1-1-4 is kept for the steps below.
        Dim wOpcao As String = Opcao
        ' 1-1-3 starts the temporary use (this computer only), 1-1-4 ends it.
        Folha_Temporaria = (Opcao = "FOLHA_TEMPO")
        Preenche_LBLFolha()
        Opcao = wOpcao

        ' Str() puts a leading space before a positive number, so the year starts at position 2
        ' and the month at 6. For example, FolhaUSU 202405 becomes " 202405", giving Ano 2024 and
        ' Mes 5.
        Ano = Val(Mid(Str(FolhaUSU), 2, 4))
        Mes = Val(Mid(Str(FolhaUSU), 6, 2))

        Preenche_INSS_IRRF(Mes, Ano)

        '=== Executa tb em: BancoDados_Lannelor_Acessar()
        If Opcao = "FOLHA_ATIVA" Then

            ' Only folhatipo is text, so it is the only value with single quotes doubled. The
            ' numbers go in through Str/Val.
            SQLTEXTO = "UPDATE tabempresas SET folhaatual = " & Str(FolhaUSU) & ", folhatipo = '" & Replace(FolhaUSU_Tipo, "'", "''") & "' , folhaseq =  " & Str(FolhaUSU_SEQ) & " WHERE codigo = " & Str(Val(Empresa_Codigo))
            Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")

            ' eSocial ==> testa se fecha S1299 mudando de mes
            Verifica_eSocial_s1299_noMes()

        End If

        ' fica em vermelho
        If Folha_Temporaria Then
            ' A temporary payroll is marked in red so it is not mistaken for the active one
            ' (Preenche_LBLFOLHA adds "Uso TEMPORÁRIO"); 1-1-3 on the company's own payroll is not
            ' temporary. Switching back to FOLHA_ATIVA restores the normal colours.
            Frm200x.LBLFolhaAtual.BackColor = Color.Red
            Frm200x.LBLFolhaAtual.ForeColor = Color.White

        ElseIf Opcao = "FOLHA_ATIVA" Then
            ' fica normal
            Frm200x.LBLFolhaAtual.BackColor = Color.White
            Frm200x.LBLFolhaAtual.ForeColor = Color.Red
        End If

    End Sub

    Sub EvitaDUP_CC_LT_FILIAL_Mudanca(wCla As String, wQtdRegsST As Int16)

        ' ===========================================================================
        ' QUARTA DICA: 4a linha de Report ==> MUDOU CC / LT ===> Usa 'Linha_Atual_Pagina
        ' é uma rotina dentro do Report para verificar mudança de LT ou CC
        ' Usada 3x em analitico para analitico por CC, LT(Estab) e Filial
        '
        ' 	wQtdRegsST = 0 : zera vindo na chamada (3.3)
        '
        ' onde: 1400x   : Cria_Analitico(), FullReport_1400x_Linha()
        '       401x    : Certifica_Encerramento(), Cria_Analitico_eSocial_01(), Cria_Analitico_eSocial_02()
        '       37x0    : Caixa_Economica_SEFIP2()
        '       Nahhh   : Cria_Analitico_eSocial_000()
        ' ===========================================================================

        '===============================================================================
        'ERRO ERRO OK VERIFICADO 2a COL LL1805 FFVV 12QTQ - Padrão  832-847
        '                                                             correcaoSorting
        ' uma linha - ZERANDO CC+LT TOMADOR + FILIAL + PAGINA DIFERENCIADA
        '===============================================================================
        If wCla = "03" Or wCla = "04" Then   ' Sorting = 3 e 4 ==> Centro de Custo
            ' On a group change, the count of the group just finished is printed first, then the
            ' header of the new group.
            If RTrim(uCC) <> RTrim(xRow_CAD("centrocustow")) Then
                If wQtdRegsST > 0 Then

                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Quantidade = " & Str(wQtdRegsST)

                End If
                ' wQtdRegsST is passed by value. The reset count reaches the caller only through
                ' ww1(0) at the end.
                wQtdRegsST = 0
                ' The page line counter is set to 999 before the group header is written, only
                ' when chk441 is checked.
                If Frm400x.chk441.Checked = True Then Linha_Atual_Pagina = 999
                EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
            End If
        ElseIf wCla = "05" Or wCla = "06" Then    ' Sorting = 5 e 6 ==> LOCAL DE TRABALHO
            If uLT <> xRow_CAD("localtrabalhow") Then
                If wQtdRegsST > 0 Then

                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Quantidade = " & Str(wQtdRegsST)

                End If
                wQtdRegsST = 0
                If Frm400x.chk441.Checked = True Then Linha_Atual_Pagina = 999
                EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
            End If
        ElseIf wCla = "07" Or wCla = "08" Then    ' Sorting = 7 e 8 ==> FILIAL
            If uFilial <> xRow_CAD("filialw") Then
                If wQtdRegsST > 0 Then

                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Quantidade = " & Str(wQtdRegsST)
                    wQtdRegsST = 0
                End If
                If Frm400x.chk441.Checked = True Then Linha_Atual_Pagina = 999
                EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
            End If
        End If
        ' Callers must take the running count back from ww1(0). Their own variable is not changed
        ' by this routine.
        ww1(0) = wQtdRegsST

    End Sub

    Sub EvitaDUP_Menu_F300_Gerenciamento_Verificacoes_Remessas_1Layout()

        ' ****************************************************************************
        ' SR_EVitaDUP: eSocial - Verificações Remessa de 1 Layouts    333
        '
        ' onde: Lannelor.Frm200x.lbl145_7 ==> 1x     7a pergunta 2x         3x
        '       F300 - ESOCIAL REMESSAS DE 1 LAYOUT: TESTE DOS REGISTROS 2299, 2399 e 1299
        '
        ' 	1100x                                       OPCAO_FRM300
        ' Sub-menu eSocial 
        ' ****************************************************************************

        ' Local Programa
        ELLocal = ELLocal + 1
        ' LocalPro works as a stack indexed by ELLocal. Each push here is matched by the pop at
        ' the end, and the pop is clamped at 0.
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_F300_Gerenciamento_Verificacoes_Remessas_1Layout"

        ' ---------------------------------
        ' testado aqui e no Start - ContraCheque_Mensagens() - Lannelor
        ' ---------------------------------
        Opcao = "ESOCIAL_REGISTROS_REMESSAS_1LAYOUT"

        ' tira proximas perguntas ?
        Timer2x = 1
        wwTimer2x = "eSocial Remessas de 1 Layout"

        Timer3x = 1
        wwTimer3x = "E-G-3-1"

        ' grupo do usuario tem opção liberada ?
        ' usado em: FOLHA, CONTABIL, CONCILIA, SEGURO, VRVA, VERGE, UNIMED
        GrupoUsuario_Menu_Liberado()
        ' GrupoUsuario_Menu_Liberado signals a denied option with ERRO = "E". In that case no form
        ' is opened and only the stack pop runs.
        If ERRO <> "E" Then

            ' ELselREG = 0 means no selection, so every employee of the company is examined.
            ELselREG = 0    ' examina todos os Empregados da Empresa = ZERO, sem seleção

            ' Testa eSocial
            TabEsocial = 100 ' == 100 - Layouts Padroes
            ' The eSocial matrix for table 100 is filled only the first time, while its count is
            ' still 0.
            If ELeSocial(TabEsocial) = 0 Then Preenche_Matriz_eSocial(TabEsocial)

            Preenche_Help_MENU()

            '=== Linha abaixo ==> Preenche_FRMPERGUNTAS()
            Preenche_Frm400()

            ' RXRRR da da Preenche_Help_Frmx?() proxima linha caso esteja saindo do aux01 para aqui
            Unload_Menu_Principal()

            Frm400x.Show()

            Frm400x.Focus()

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
