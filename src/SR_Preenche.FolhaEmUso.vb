' Preenche_LBLFOLHA settles which payroll (year-month, type, sequence) is current on this computer
' and makes the main form match it. On the first call it may take the payroll from the 9-byte
' AnoMes.TXT record, and it rewrites that record whenever FolhaUSU no longer matches the local
' copy. It then looks the payroll up with Leitura_TabFolhas. A payroll that is found gets its
' period dates and labels, and is written back to tabempresas unless Folha_Temporaria is set. If
' it is not found, the last payroll is taken and the sub calls itself; if there are no payrolls at
' all, the first-payroll flow starts. State is shared through module globals (FolhaUSU*,
' Folha_Temporaria, MesAno_Lido, Opcao, the ELLocal/LocalPro trace stack).
Option Strict Off
Option Explicit On

Partial Module SR_Preenche
    ' 1-1-3 Apenas Neste Computador: from its choice until 1-1-4 or 1-1-1 the payroll changes on
    ' this computer only (AnoMes.TXT); tabempresas stays and the label says "Uso TEMPORÁRIO".
    Public Folha_Temporaria As Boolean

    ''' <summary>
    ''' Reads and writes globals only and takes no arguments. In the not-found case it calls itself
    ''' once; after FolhaUSU is replaced by an existing row, that inner call goes through the found
    ''' branch.
    ''' </summary>
    Public Sub Preenche_LBLFOLHA()
        Dim wDATAxx As String
        ' Pushes a trace entry onto LocalPro; the matching pop at the end clamps ELLocal at 0, and
        ' the recursive call pushes and pops its own entry.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_LBLFOLHA"
        wDATAxx = ""
        ' Cleared before the file is read, so a payroll chosen through the new-month option counts
        ' as the company's and not as temporary use.
        If Opcao = "CAD_FOLHA_NOVOMES" Then Folha_Temporaria = False

        If MesAno_Lido = 0 Then
            If My.Computer.FileSystem.FileExists("C:\LANNELOR\AnoMes.TXT") Then
                ' Record length 9 fits the layout written below: 6 digits of year-month, 1 type
                ' character and vbCrLf.
                FileOpen(99, "C:\LANNELOR\AnoMes.TXT", OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, 9)
                FileGet(99, YM_Folha, 1)
                ERRO = ""
                ' Year and month are checked as strings, which orders correctly for fixed-width
                ' digits. For example, "203105N" fails because "2031" > "2030", and "202413N"
                ' fails because "13" > "12".
                If Mid(RTrim(YM_Folha.AnoMes_Folha), 1, 4) > "2030" Then ERRO = "E"
                If Mid(RTrim(YM_Folha.AnoMes_Folha), 1, 4) < "1980" Then ERRO = "E"
                If Mid(RTrim(YM_Folha.AnoMes_Folha), 5, 2) = "00" Or Mid(RTrim(YM_Folha.AnoMes_Folha), 5, 2) > "12" Then ERRO = "E"
                If ERRO <> "E" Then
                    ' This computer on a payroll other than the company's (1-1-3) goes on in
                    ' temporary use.
                    If FolhaUSU <> CLng(Mid(RTrim(YM_Folha.AnoMes_Folha), 1, 6)) Or FolhaUSU_Tipo <> Mid(RTrim(YM_Folha.AnoMes_Folha), 7, 1) Then Folha_Temporaria = True
                    FolhaUSU = CLng(Mid(RTrim(YM_Folha.AnoMes_Folha), 1, 6))
                    FolhaUSU_Tipo = Mid(RTrim(YM_Folha.AnoMes_Folha), 7, 1)
                    Folhausu_Local = FolhaUSU
                    Folhausu_Tipo_Local = FolhaUSU_Tipo
                Else
                    ' An invalid record is ignored and ERRO is cleared so the "E" does not reach
                    ' later code; FolhaUSU keeps its value.
                    ERRO = ""
                End If
                FileClose(99)
            End If
            ' Set even when the record was invalid or there was no file (the login's call), so
            ' the file is read at most once while the flag stays at 1.
            MesAno_Lido = 1
        End If

        ' True after FolhaUSU or its type changed since the local copy was recorded, e.g. by the
        ' last-payroll fallback below or by a caller changing FolhaUSU between calls.
        If Folhausu_Local <> FolhaUSU Or Folhausu_Tipo_Local <> FolhaUSU_Tipo Then
            Folhausu_Local = FolhaUSU
            ' Handle 99 is closed first so that Kill does not hit a file still open here, and
            ' FileOpen can reuse the number.
            FileClose(99)
            If My.Computer.FileSystem.FileExists("C:\LANNELOR\AnoMes.TXT") Then
                Kill("C:\LANNELOR\AnoMes.TXT")
            End If
            ' Builds the 9-byte record from the 6-character CampoZero, the type and vbCrLf,
            ' matching the record length used when reading.
            ZeroAntes(Folhausu_Local, 6)
            YM_Folha.AnoMes_Folha = CampoZero & FolhaUSU_Tipo & vbCrLf & ""
            FileOpen(99, "C:\LANNELOR\AnoMes.TXT", OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, 9)
            FilePut(99, YM_Folha)
            FileClose(99)
        End If

        On Error GoTo 0

        ' Types "1" and "A" are the ones labelled "13.Salário FINAL" and "13.Salário ADIANTAMENTO"
        ' below; they hide all twelve month buttons, and any other type shows them.
        If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
            Frm200x.cmdJANEIRO.Visible = False
            Frm200x.cmdFEVEREIRO.Visible = False
            Frm200x.cmdMARCO.Visible = False
            Frm200x.cmdABRIL.Visible = False
            Frm200x.cmdMAIO.Visible = False
            Frm200x.cmdJUNHO.Visible = False
            Frm200x.cmdJULHO.Visible = False
            Frm200x.cmdAGOSTO.Visible = False
            Frm200x.cmdSETEMBRO.Visible = False
            Frm200x.cmdOUTUBRO.Visible = False
            Frm200x.cmdNOVEMBRO.Visible = False
            Frm200x.cmdDEZEMBRO.Visible = False
        Else
            Frm200x.cmdJANEIRO.Visible = True
            Frm200x.cmdFEVEREIRO.Visible = True
            Frm200x.cmdMARCO.Visible = True
            Frm200x.cmdABRIL.Visible = True
            Frm200x.cmdMAIO.Visible = True
            Frm200x.cmdJUNHO.Visible = True
            Frm200x.cmdJULHO.Visible = True
            Frm200x.cmdAGOSTO.Visible = True
            Frm200x.cmdSETEMBRO.Visible = True
            Frm200x.cmdOUTUBRO.Visible = True
            Frm200x.cmdNOVEMBRO.Visible = True
            Frm200x.cmdDEZEMBRO.Visible = True
        End If

        Acesso_TabFolha = 0
        ' The rows left in xTabFolhas decide the case: at least one means the current payroll
        ' exists, and row 0 is used.
        Leitura_TabFolhas(FolhaUSU, FolhaUSU_Tipo, FolhaUSU_SEQ, "folha", "")
        If xTabFolhas.Rows.Count = 0 Then
            ' Retried with empty key arguments. Zero rows here starts the first-payroll flow;
            ' otherwise the last row returned is taken as the latest payroll.
            Leitura_TabFolhas(0, "", 0, "", "")
            If xTabFolhas.Rows.Count = 0 Then
                'FAZER A PRIMEIRA FOLHA
                Flag(2) = 7
                Frm200x.LBLMENSAG.Visible = False
                MsgBox("EMPRESA NOVA:  Vamos selecionar o MES e ANO da 1a. Folha." & Space(20), MsgBoxStyle.Information, "Aviso 10086 - Próxima Etapa:  Definir o Mes/Ano da 1a. Folha")
                ' The next call of this sub sees this Opcao and clears Folha_Temporaria, and the
                ' Frm200_Botao_Folha_Mes step keeps it.
                Opcao = "CAD_FOLHA_NOVOMES"
                Preenche_Help_MENU()
                Timer3x = 1
                wwTimer3x = "1-1-1"
                Unload_Menu_Principal()
                FrmFolhax.cmdVoltar.Text = "&Saida do" & vbLf & "Lannelor"
                FrmFolhax.chkFolhaComplementar.Visible = False
                FrmFolhax.Show()
                FrmListx.Visible = True
                FrmListx.Activate()
                FrmListx.Show()
                FrmListx.Focus()
                ' These mParaForm slots are filled before LOAD_FrmLIST so the list form opens with
                ' these titles and the MESES list.
                mParaForm(11) = "Lannelor - Escolha MES/ANO para Nova Folha"
                mParaForm(12) = "Mes/Ano da 1a. Folha"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "MESES"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                LOAD_FrmLIST()
                LOAD_FrmLIST()
            Else
                ' Str puts a leading space before a positive number, so the year starts at
                ' position 2. For FolhaUSU = 202403, Str gives " 202403", and the result is
                ' "03/2024".
                wDATAxx = Mid(Str(FolhaUSU), 6, 2) & "/" & Mid(Str(FolhaUSU), 2, 4)
                MsgBox("Folha Registrada como Atual  (" & wDATAxx & ")  NÃO foi encontrada" & vbCrLf & "" & vbCrLf & "Vou Deixar a ULTIMA Folha Registrada como sendo a ATUAL", MsgBoxStyle.Information, "Mensagem 10088 - Folha (Mes/Ano) NÃO foi encontrada")
                xRow_Folha = xTabFolhas.Rows(xTabFolhas.Rows.Count - 1)
                FolhaUSU = xRow_Folha("folha")
                FolhaUSU_SEQ = xRow_Folha("folhaseq")
                FolhaUSU_Tipo = xRow_Folha("folhatipo")
                FolhaUSU_Situacao = xRow_Folha("situacao")
                ' Single quotes in the type are doubled for the SQL literal; the numbers go in
                ' through Str, so they carry a leading space.
                SQLTEXTO = "UPDATE tabempresas SET folhaatual = " & Str(FolhaUSU) & " ,folhatipo = '" & Replace(FolhaUSU_Tipo, "'", "''") & "' ,folhaseq = " & Str(FolhaUSU_SEQ) & " WHERE codigo = " & Str(Empresa_Codigo)
                If Not Folha_Temporaria Then Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")
                If FolhaUSU_Situacao = "X" Then wDATAxx = "Aberta Total  "
                If FolhaUSU_Situacao = "A" Then wDATAxx = "Aberta Parcial"
                If FolhaUSU_Situacao = "C" Then wDATAxx = "Calculada     "
                If FolhaUSU_Situacao = "L" Then wDATAxx = "FECHADA       "
                ' MesesNomes is indexed by the month digits; e.g. 202403 gives "2024 Mes " plus
                ' MesesNomes(3).
                wwsNew(1) = Mid(Str(xRow_Folha("folha")), 2, 4) & " Mes " & MesesNomes(CInt(Val(Mid(Str(xRow_Folha("folha")), 6, 2))))
                ' A sequence above 1 marks a complementary payroll, numbered from 1; e.g. folhaseq
                ' 3 appends " Complementar  2" (Str adds the space).
                If FolhaUSU_SEQ > 1 Then wwsNew(1) = wwsNew(1) & " Complementar " & Str(FolhaUSU_SEQ - 1)
                Frm200x.LBLFolhaAtual.Text = "Folha Atual:  " & wwsNew(1)
                Frm200x.LBLFolhaAtual_Situacao.Text = wDATAxx
                Frm200x.LBLFolhaAtual.Refresh()
                ' The period (FolhaUSU_DataI/DataF, the days of the month ...) is set as for a
                ' payroll found: the last one, now the current, is.
                Call Preenche_LBLFOLHA()
            End If
        Else
            FrmFolhax.chkFolhaComplementar.Visible = True
            xRow_Folha = xTabFolhas.Rows(0)
            FolhaUSU = xRow_Folha("folha")
            FolhaUSU_SEQ = xRow_Folha("folhaseq")
            FolhaUSU_Tipo = xRow_Folha("folhatipo")
            FolhaUSU_Situacao = xRow_Folha("situacao")
            ' A folha da empresa (a de todos os computadores) não é uso temporário.
            If Folha_Temporaria Then
                Call Leitura_TabEmpresas(Val(Empresa_Codigo), "codigo")
                ' All three of folhaatual, folhatipo and folhaseq in the first xTabEmpresas row
                ' must match for use to stop counting as temporary.
                If xTabEmpresas.Rows(0)("folhaatual") = FolhaUSU And xTabEmpresas.Rows(0)("folhatipo") = FolhaUSU_Tipo And xTabEmpresas.Rows(0)("folhaseq") = FolhaUSU_SEQ Then Folha_Temporaria = False
            End If
            SQLTEXTO = "UPDATE tabempresas SET folhaatual = " & Str(FolhaUSU) & " ,folhatipo = '" & Replace(FolhaUSU_Tipo, "'", "''") & "' ,folhaseq = " & Str(FolhaUSU_SEQ) & " WHERE codigo = " & Str(Empresa_Codigo)
            ' In temporary use (1-1-3) the payroll changes on this computer only: tabempresas stays.
            If Not Folha_Temporaria Then Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")
            If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
                ' Types "1" and "A" start on January 1 of the year and other types on the first of
                ' the month. E.g. 202403 gives "20240101" for type "1" and "20240301" for type
                ' "N".
                FolhaUSU_DataI = Mid(Str(xRow_Folha("folha")), 2, 4) & "0101"
            Else
                FolhaUSU_DataI = Mid(Str(xRow_Folha("folha")), 2, 6) & "01"
            End If
            BarraData(FolhaUSU_DataI, "I")
            FolhaUSU_DataI_Barras = wd
            ' Takes positions 1-2, 4-5 and 7-10 of the slashed date in wd and joins them with
            ' dashes, so wd must have separators at positions 3 and 6.
            FolhaUSU_DataI_Traco = Mid(wd, 1, 2) & "-" & Mid(wd, 4, 2) & "-" & Mid(wd, 7, 4)
            ' CStr adds no leading space, unlike Str, so the month sits at positions 5-6: 202402
            ' gives "02".
            wDATAxx = Mid(CStr(xRow_Folha("folha")), 5, 2)
            If wDATAxx = "04" Or wDATAxx = "06" Or wDATAxx = "09" Or wDATAxx = "11" Then
                FolhaUSU_DataF = Mid(Str(xRow_Folha("folha")), 2, 6) & "30"
            Else
                If wDATAxx = "01" Or wDATAxx = "03" Or wDATAxx = "05" Or wDATAxx = "07" Or wDATAxx = "08" Or wDATAxx = "10" Or wDATAxx = "12" Then
                    FolhaUSU_DataF = Mid(Str(xRow_Folha("folha")), 2, 6) & "31"
                Else
                    If wDATAxx = "02" Then
                        ' Divisible-by-4 is the only leap test, which agrees with the calendar for
                        ' every year the file check accepts (1980-2030). 2024 ends on the 29th and
                        ' 2023 on the 28th. A month outside 01-12 leaves FolhaUSU_DataF unchanged.
                        If Val(Mid(Str(xRow_Folha("folha")), 2, 4)) Mod 4 = 0 Then
                            FolhaUSU_DataF = Mid(Str(xRow_Folha("folha")), 2, 6) & "29"
                        Else
                            FolhaUSU_DataF = Mid(Str(xRow_Folha("folha")), 2, 6) & "28"
                        End If
                    End If
                End If
            End If
            BarraData(FolhaUSU_DataF, "I")
            FolhaUSU_DataF_Barras = wd
            FolhaUSU_DataF_Traco = Mid(wd, 1, 2) & "-" & Mid(wd, 4, 2) & "-" & Mid(wd, 7, 4)
            FolhaUSU_Tipo = xRow_Folha("folhatipo")
            FolhaUSU_Situacao = xRow_Folha("situacao")
            ' These three run only after the period fields and their formatted forms are set.
            EvitaDUP_Periodo_Apuracao_Faltas_Suspensoes()
            Calculo_Qtd_Dias_Base_Mes()
            Frm200_FOLHA_CALCULADA()
            wDATAxx = ""
            If FolhaUSU_Situacao = "X" Then wDATAxx = "Aberta Total  "
            If FolhaUSU_Situacao = "A" Then wDATAxx = "Aberta Parcial"
            If FolhaUSU_Situacao = "C" Then wDATAxx = "Calculada     "
            If FolhaUSU_Situacao = "L" Then wDATAxx = "FECHADA       "
            ' A type other than "N", "1" or "A" leaves wwsNew(1) as it was, so the label keeps
            ' older text.
            If FolhaUSU_Tipo = "N" Then
                wwsNew(1) = Mid(Str(xRow_Folha("folha")), 2, 4) & " Mes " & MesesNomes(CInt(Val(Mid(Str(xRow_Folha("folha")), 6, 2))))
            Else
                If FolhaUSU_Tipo = "1" Then
                    wwsNew(1) = Mid(Str(xRow_Folha("folha")), 2, 4) & " 13.Salário FINAL"
                Else
                    If FolhaUSU_Tipo = "A" Then
                        wwsNew(1) = Mid(Str(xRow_Folha("folha")), 2, 4) & " 13.Salário ADIANTAMENTO"
                    End If
                End If
            End If
            If FolhaUSU_SEQ > 1 Then wwsNew(1) = wwsNew(1) & " Complementar " & Str(FolhaUSU_SEQ - 1)
            Frm200x.LBLFolhaAtual.Text = "Folha Atual:  " & wwsNew(1)
            ' Temporary use shows white on red with the suffix; otherwise the colours are
            ' reversed. The not-found branch sets neither.
            If Folha_Temporaria Then
                Frm200x.LBLFolhaAtual.Text = Frm200x.LBLFolhaAtual.Text & "  Uso TEMPORÁRIO"
                Frm200x.LBLFolhaAtual.BackColor = Color.Red
                Frm200x.LBLFolhaAtual.ForeColor = Color.White
            Else
                Frm200x.LBLFolhaAtual.BackColor = Color.White
                Frm200x.LBLFolhaAtual.ForeColor = Color.Red
            End If
            Frm200x.LBLFolhaAtual_Situacao.Text = wDATAxx
            Frm200x.LBLFolhaAtual.Refresh()
        End If

        ' Only a monthly ("N") payroll enables the advance calculation menu.
        If FolhaUSU_Tipo <> "N" Then
            Frm200x.Menu_Calculo_Adiantamento.Enabled = False
        Else
            Frm200x.Menu_Calculo_Adiantamento.Enabled = True
        End If

        ' X and A show green, C yellow and L red; any other situation leaves the label's colours
        ' as they were.
        If FolhaUSU_Situacao = "X" Then
            Frm200x.LBLFolhaAtual_Situacao.BackColor = System.Drawing.Color.Green
            Frm200x.LBLFolhaAtual_Situacao.ForeColor = System.Drawing.Color.White
        End If
        If FolhaUSU_Situacao = "A" Then
            Frm200x.LBLFolhaAtual_Situacao.BackColor = System.Drawing.Color.Green
            Frm200x.LBLFolhaAtual_Situacao.ForeColor = System.Drawing.Color.White
        End If
        If FolhaUSU_Situacao = "C" Then
            Frm200x.LBLFolhaAtual_Situacao.BackColor = System.Drawing.Color.Yellow
            Frm200x.LBLFolhaAtual_Situacao.ForeColor = System.Drawing.Color.Black
        End If
        If FolhaUSU_Situacao = "L" Then
            Frm200x.LBLFolhaAtual_Situacao.BackColor = System.Drawing.Color.Red
            Frm200x.LBLFolhaAtual_Situacao.ForeColor = System.Drawing.Color.White
        End If
        ' For "A" and "1", Menu_Eventuais stays enabled while the submenus listed here are
        ' disabled; other types enable the listed menus.
        If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
            Frm200x.Menu_Cadastro_Funcionarios.Enabled = False
            Frm200x.Menu_Cadastro_Dependentes.Enabled = False
            Frm200x.Menu_Cadastro_Pensao.Enabled = False
            Frm200x.Menu_Cadastro_CI.Enabled = False
            Frm200x.Menu_Cadastro_TabAuxiliares.Enabled = False
            Frm200x.Menu_Cadastro_Usuarios.Enabled = False
            Frm200x.Menu_Cadastro_Empresas.Enabled = False
            Frm200x.Menu_MovFixo.Enabled = False
            Frm200x.Menu_Eventuais.Enabled = True
            Frm200x.Menu_Eventuais_AdicionalTempoServico.Enabled = False
            Frm200x.Menu_Eventuais_ASO.Enabled = False
            Frm200x.Menu_Eventuais_Afasta.Enabled = False
            Frm200x.Menu_Eventuais_Cipa.Enabled = False
            Frm200x.Menu_Eventuais_CONDICOES.Enabled = False
            Frm200x.Menu_Eventuais_Diversos.Enabled = False
            Frm200x.Menu_Eventuais_Advertencias.Enabled = False
            Frm200x.Menu_Eventuais_Esocial_Processos.Enabled = False
            Frm200x.Menu_Eventuais_Estabilidade.Enabled = False
            Frm200x.Menu_Eventuais_Faltas.Enabled = False
            Frm200x.Menu_Eventuais_FERIAS.Enabled = False
            Frm200x.Menu_Eventuais_NF_SEFIP.Enabled = False
            Frm200x.Menu_Eventuais_Rescisao.Enabled = False
            Frm200x.Menu_Eventuais_RotinasAnuais.Enabled = False
            Frm200x.Menu_Eventuais_PPP.Enabled = False
            Frm200x.Menu_Eventuais_Salarios.Enabled = False
            Frm200x.Menu_Eventuais_Selecao.Enabled = False
            Frm200x.Menu_Eventuais_Suspensoes.Enabled = False
            Frm200x.Menu_Eventuais_Texto.Enabled = False
            Frm200x.Menu_Eventuais_Trab_Intermitente.Enabled = False
            Frm200x.Menu_Eventuais_Transferencia.Enabled = False
        Else
            Frm200x.Menu_Cadastro_Funcionarios.Enabled = True
            Frm200x.Menu_Cadastro_Dependentes.Enabled = True
            Frm200x.Menu_Cadastro_Pensao.Enabled = True
            Frm200x.Menu_Cadastro_CI.Enabled = True
            Frm200x.Menu_Cadastro_Verbas.Enabled = True
            Frm200x.Menu_Cadastro_TabAuxiliares.Enabled = True
            Frm200x.Menu_Cadastro_Usuarios.Enabled = True
            Frm200x.Menu_Cadastro_Empresas.Enabled = True
            Frm200x.Menu_Eventuais.Enabled = True
            Frm200x.Menu_MovFixo.Enabled = True
            Frm200x.Menu_Eventuais_ASO.Enabled = True
            Frm200x.Menu_Eventuais_Afasta.Enabled = True
            Frm200x.Menu_Eventuais_Cipa.Enabled = True
            Frm200x.Menu_Eventuais_CONDICOES.Enabled = True
            Frm200x.Menu_Eventuais_Diversos.Enabled = True
            Frm200x.Menu_Eventuais_Advertencias.Enabled = True
            Frm200x.Menu_Eventuais_Esocial_Processos.Enabled = True
            Frm200x.Menu_Eventuais_Estabilidade.Enabled = True
            Frm200x.Menu_Eventuais_Faltas.Enabled = True
            Frm200x.Menu_Eventuais_FERIAS.Enabled = True
            Frm200x.Menu_Eventuais_NF_SEFIP.Enabled = True
            Frm200x.Menu_Eventuais_Rescisao.Enabled = True
            Frm200x.Menu_Eventuais_RotinasAnuais.Enabled = True
            Frm200x.Menu_Eventuais_PPP.Enabled = True
            Frm200x.Menu_Eventuais_Salarios.Enabled = True
            Frm200x.Menu_Eventuais_Selecao.Enabled = True
            Frm200x.Menu_Eventuais_Suspensoes.Enabled = True
            Frm200x.Menu_Eventuais_Texto.Enabled = True
            Frm200x.Menu_Eventuais_Trab_Intermitente.Enabled = True
            ' Transfer is offered only when QtdReg1_Empresas is not 1.
            Frm200x.Menu_Eventuais_Transferencia.Enabled = (QtdReg1_Empresas <> 1)
        End If

        If FolhaUSU_Tipo = "A" Then Frm200x.Menu_Conexoes_FGTSINSS.Enabled = False
        If FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then
            ' HojeInvertido starts with the year and month; e.g. "20240315" gives 202403. When
            ' that equals FolhaUSU the warning hides; other types than "N" leave lblOutroMes as it
            ' was.
            If Val(Mid(HojeInvertido, 1, 6)) = FolhaUSU Then
                Frm200x.gbMenu.BackColor = Color.Silver
                Frm200x.lblOutroMes.Visible = False
            Else
                If FolhaUSU_Tipo = "N" Then
                    ' HOJE is read day-month-year (month at 3-4, year at 5-8), while
                    ' FolhaUSU_DataF is year-month-day.
                    Frm200x.lblOutroMes.Text = "Aviso:  Hoje, estamos no mês de " & MesesNomes(CInt(Val(Mid(HOJE, 3, 2)))) & "/" & Mid(HOJE, 5, 4) & " mas você esta na Folha do mes " & MesesNomes(CInt(Val(Mid(FolhaUSU_DataF, 5, 2)))) & "/" & Mid(FolhaUSU_DataF, 1, 4)
                    Frm200x.lblOutroMes.Visible = True
                End If
            End If
        End If

        If FolhaUSU_Tipo = "N" Then
            Mes = CShort(Val(Mid(FolhaUSU_DataI, 5, 2)))
            ' k records whether Opcao was CAD_FOLHA_NOVOMES, so that value is put back after
            ' Frm200_Botao_Folha_Mes, whatever that call leaves in Opcao.
            k = 0
            If Opcao = "CAD_FOLHA_NOVOMES" Then k = 2
            Frm200_Botao_Folha_Mes()
            If k = 2 Then Opcao = "CAD_FOLHA_NOVOMES"
            Ano = CShort(Val(Mid(FolhaUSU_DataI, 1, 4)))
            Frm200x.lblANO.Text = Mid(FolhaUSU_DataI, 1, 4)
            ' The year label turns white on red when the payroll's year is not the current one.
            If Ano = Val(Mid(HojeInvertido, 1, 4)) Then
                Frm200x.lblANO.BackColor = Color.Gainsboro
                Frm200x.lblANO.ForeColor = Color.Black
            Else
                Frm200x.lblANO.BackColor = Color.Red
                Frm200x.lblANO.ForeColor = Color.White
            End If
        Else
            If FolhaUSU_Tipo = "1" Then
                ' Types "1" and "A" show "13/" or "13a/" before the year instead of the plain
                ' year; the month buttons are already hidden.
                Frm200x.lblANO.Text = "13/" & Mid(FolhaUSU_DataI, 1, 4)
            Else
                If FolhaUSU_Tipo = "A" Then
                    Frm200x.lblANO.Text = "13a/" & Mid(FolhaUSU_DataI, 1, 4)
                End If
            End If
        End If

        ' Month and year come from the period's end date; e.g. "20240331" passes 3 and 2024. For
        ' "1" and "A" they come from the payroll's month.
        Preenche_INSS_IRRF(CInt(Val(Mid(FolhaUSU_DataF, 5, 2))), CInt(Val(Mid(FolhaUSU_DataF, 1, 4))))

        ' Pops the trace entry pushed at the start; the clamp keeps ELLocal from going negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub
End Module
