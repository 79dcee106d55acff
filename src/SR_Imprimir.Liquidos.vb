' Builds the net-pay listing for one bank and one payroll into the shared mLinhas buffer and hands
' it to the print form. Header lines come from Frm400x and Frm200x labels. Employee rows from
' xTabCAD pass a chain of bank, registro, filial, vínculo and cost-center filters, then take their
' net value from TabTotal rows or from one TABMOV row, and each is written as one line with
' optional columns. Running sums feed group subtotals, printed through
' Imprimir_Relato_Liquidos_SubTotal when the group key changes, and a grand total at the end.
' Helpers read and write shared slots (mLinhas, ELmLinhas, wwsNew, ww1, p1, the xRow_* rows), so
' the order of writes and calls must be kept.
Partial Module SR_Imprimir

    Sub Imprimir_Relato_Liquidos()
        ' ELLocal works as a depth counter: the routine's name is pushed into LocalPro on entry,
        ' and at the end it is popped again and held at zero or above.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Liquidos"
        '******************************************************************************************
        '*** Utilizado em:: Form_Banco.vb                 
        '******************************************************************************************

        '420 Relacao de Liquidos
        Dim ww As Integer
        ' Per-group employee counts for bank, cost center, work location and filial. Each rises
        ' once per employee whose net total is positive, is passed to the subtotal routine through
        ' ww1(2), and is then reset to 0.
        Dim Contador_CC As Short = 0
        Dim Contador_LT As Short = 0
        Dim Contador_FL As Short = 0
        Dim Contador_BA As Short = 0
        ' Per-group sums of net values, added to alongside wTotalLiquidos_GERAL and set back to 0
        ' whenever their subtotal is printed.
        Dim wTotal_cc As Long
        Dim wTotal_lt As Long
        Dim wTotal_fl As Long
        Dim wTotal_ba As Long
        ' Starts at 1 or 0 depending on whether the company-account read below returned rows. It
        ' is set to 9 at the first employee that passes the filters, so the company-account block
        ' can appear at most once, before that employee's line.
        Dim Contador As Short = 0
        ' Counts accepted positive net-value rows rather than employees: an employee with two
        ' qualifying TabTotal rows adds 2. The value appears on the grand-total line.
        Dim Contador_Registros As Short
        ' Counts net-value rows that are zero or negative. If it is non-zero, an observation line
        ' follows the grand total.
        Dim ELnao As Short = 0
        Dim Qim As Short
        ' wFL and fFL, together with the module-level uCC and uLT, hold the filial, bank, cost
        ' center and work location of the last processed employee and are compared with the
        ' current row to detect group breaks.
        Dim wFL As String = ""
        Dim fFL As Short = 0
        Dim wTotalLiquidos As Long
        Dim wTotalLiquidos_GERAL As Long
        ' Filter result for the current employee: 1 keeps it and 0 skips it. After the bank test,
        ' every later filter stage runs only while it is still 1.
        Dim ELprint As Short
        ' Holds the answer to the totals-only question. 6 is the MsgBoxResult value for Yes, and
        ' the variable stays 0 when the question is not asked, so every "RespTotais <> 6" test
        ' means employee lines are being written.
        Dim RespTotais As Short = 0
        Dim Emp As Integer
        Dim Emp2 As Integer

        Dim wBC As Short = 0
        Dim wTIPO As String = ""
        Dim wTIPOFolha As String = ""

        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento(1, "Preparando a Relação dos Liquidos")
        ' When chk421 is ticked, this call is paired with Gravacao_TuneldoTempo_HOJE at the end of
        ' the routine.
        If Frm400x.chk421.Checked = True Then Call Gravacao_TuneldoTempo_Data_TabTotal()
        Cabec0 = 0
        ' The title takes up to 30 characters of lbl414b starting at the 5th, and up to 40
        ' characters of the current-payroll label starting at the 15th, then adds the bank label.
        Cabec1 = "Listagem do " & RTrim(Mid(RTrim(Frm400x.lbl414b.Text), 5, 30)) & " - " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40))
        Cabec1 = Cabec1 & "  Banco:" & RTrim(Frm400x.lbl411b.Text)
        ' Caps the title at 112 characters.
        If Len(RTrim(Cabec1)) > 112 Then Cabec1 = Mid(RTrim(Cabec1), 1, 112)

        ' Optional columns are appended in the same order and width as on the employee line:
        ' function 26, cost center 31, work location 31 and CPF 16. After them come the 12-wide
        ' net value and, with chk412, the bank data.
        Cabec2 = "REGISTRO  NOME-------------------------------------"
        ' The first character of lbl419b is taken as a number (a non-digit gives 0) and is passed
        ' to Linhas_Entre_Registros after each listed employee.
        Qim = Val(Mid(Frm400x.lbl419b.Text, 1, 1))

        If Frm400x.chk407.Checked = True Then
            Cabec2 = Cabec2 & "Funcao------------------  "
        End If
        If Frm400x.chk408.Checked = True Then
            Cabec2 = Cabec2 & "Centro de Custo--------------  "
        End If
        If Frm400x.chk409.Checked = True Then
            Cabec2 = Cabec2 & "Local de Trabalho------------  "
        End If
        If Frm400x.chk413.Checked = True Then
            Cabec2 = Cabec2 & "CPF-----------  "
        End If
        Cabec2 = Cabec2 & Space(5) & "LIQUIDO" & Space(2)
        If Frm400x.chk412.Checked = True Then
            '****             "0123456789 0123456789 0123456789 0123456789 0123456789
            Cabec2 = Cabec2 & "  Banco Agencia ---------Conta----------"
        End If
        Cabec3 = "*"
        ' Clears the line buffer and the break keys. uCC is "" and uLT is 0, so the first employee
        ' to pass always opens a group without closing a previous one.
        ELmLinhas = 0
        uCC = ""
        uLT = 0
        fFL = 0
        Contador_BA = 0
        Contador_CC = 0
        Contador_LT = 0

        ' nTabREG selects the table Leitura_TabREG fills. Here 2 is checked through xTabREG2, and
        ' 0 below is read through xTabREG. The "25" read supplies the company account rows used in
        ' the company-account block.
        nTabREG = 2
        Call Leitura_TabREG("0", "25", "", "", "", "", "", "", "", "", "", "", "acesso")
        If xTabREG2.Rows.Count > 0 Then
            Contador = 1
        Else
            Contador = 0
        End If

        nTabREG = 0
        ' The "9" read feeds the aviso-prévio scan inside the loop, which stops at the first
        ' larger registro and therefore expects ascending registro order.
        Call Leitura_TabREG("0", "9", "", "", "", "", "", "", "", "", "", "", "registro")
        ' Loads TabTotal for the current payroll and sequence before any employee is processed.
        Call Leitura_TabTotal(0, FolhaUSU, FolhaUSU_SEQ, "", "")

        ' Each lookup table is loaded only when its column is ticked. This matches the
        ' Leitura_Unica_Encontra_* calls later, which sit under the same checkboxes.
        If Frm400x.chk407.Checked = True Then
            Call Leitura_TabFuncao(0)
        End If
        If Frm400x.chk408.Checked = True Then
            Call Leitura_TabCC("", "", "codigo")
        End If
        If Frm400x.chk409.Checked = True Then
            TabTab = 9
            Acesso_TABTAB = 0
            Call Leitura_TABTAB("", "codigo")
        End If
        '**** New 2022 SQL ****
        Call SQLTexto_Frm400_TabCAD()

        ' The first two characters of lbl401b choose the grouping. 36–39 break by bank, 03/04 and
        ' 38/39 by cost center, 05/06 by work location and 07/08 by filial. Types 01 and 02 get no
        ' subtotals at all.
        wTIPOFolha = Mid(Frm400x.lbl401b.Text, 1, 2)

        '(3) BANCO; (4) FOLHA; (5) CC (5.1 + qCentro de Custo), (6) LT (6.1 + qLocal de Trabalho)
        '(7) Filial(7.1 + qFilial)
        '03    Imprime Totais (Setor e Funcao) (outro Programa)
        '04    Imprime Totais (Setor)          (outro Programa)
        '05    Imprime Totais (Local de Trabalho Setor e Funcao) (outro Programa)
        '06    Imprime Totais (Local de Trabalho Setor)          (outro Programa)
        '07    Imprime Totais (Filial Setor e Funcao) (outro Programa)
        '08    Imprime Totais (Filial Setor)          (outro Programa)

        If wTIPOFolha = "03" Or wTIPOFolha = "04" Then
            ' Only cost-center listings ask this question. Answering Yes (6) suppresses every
            ' employee line, while sums still accumulate and subtotals still print.
            RespTotais = MsgBox("Imprimir Apenas Totais?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 16525:  Sem o nome dos Funcionários")
        End If

        ' With no employees selected, a blank line and a notice are written, and the routine goes
        ' straight to the grand total, which then shows zero.
        If xTabCAD.Rows.Count = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"
        Else
            If ELselREG > 0 Then
                ' Warns that an employee selection and a bank filter are both active; an employee
                ' must pass both to be listed.
                MsgBox("Houve Seleção de Funcionários e de Banco" & vbCrLf & "Se um Funcionário Selecionado NÃO for deste Banco" & vbCrLf & "NÃO será relacionado", MsgBoxStyle.Information, "Aviso 12833:  Verifique Duplo Filtro Selecionado")
            End If
            ' The progress bar is prepared for the row count minus one and advanced once per row.
            ContadorMAX = xTabCAD.Rows.Count
            Call Pbar1_Prepara(ContadorMAX - 1)
            For Emp = 0 To xTabCAD.Rows.Count - 1
                Call Pbar1_Rotina()

                xRow_CAD = xTabCAD.Rows(Emp)

                ELprint = 1
                '*** FORM ****
                w1 = Val(Mid(Frm400x.lbl411b.Text, 1, 3))
                ' Bank filter taken from the first three characters of lbl411b. "000" keeps only
                ' employees whose bank number is 0, 999 keeps every bank, and any other value,
                ' such as "341", keeps only rows whose banco_numerow equals 341.
                If Mid(Frm400x.lbl411b.Text, 1, 3) = "000" Then
                    ELprint = 0
                    If Val(xRow_CAD("banco_numerow")) = 0 Then
                        ELprint = 1
                    End If
                Else
                    If w1 <> 999 Then
                        ELprint = 0
                        If Val(xRow_CAD("banco_numerow")) = w1 Then
                            ELprint = 1
                        End If
                    End If
                End If
                '*** Atencao ***
                If ELprint = 1 And ELselREG > 0 Then
                    ' When employees were selected by registro (mselREG(1..ELselREG)), a row
                    ' passes only if its registro is in that list; the search stops at the first
                    ' match.
                    ELprint = 0
                    For z1 = 1 To ELselREG
                        If xRow_CAD("registro") = mselREG(z1) Then
                            ELprint = 1
                            Exit For
                        End If
                    Next
                End If
                If ELprint = 1 Then
                    ' The filial filter compares the trimmed filialw with the first six characters
                    ' of each selected filial entry.
                    If ELselFilial > 0 Then
                        ELprint = 0
                        For z2 = 1 To ELselFilial
                            If RTrim(xRow_CAD("filialw")) = Mid(mselFILIAL(z2), 1, 6) Then
                                ELprint = 1
                                Exit For
                            End If
                        Next
                    End If
                End If
                If ELprint = 1 Then
                    ' The vínculo filter (chk405) and the cost-center filter (chk410) apply only
                    ' while their checkbox is ticked and a selection exists. The cost-center test
                    ' trims both sides.
                    If Frm400x.chk405.Checked = True Then
                        If ELselVINC > 0 Then
                            ELprint = 0
                            For z2 = 1 To ELselVINC
                                If xRow_CAD("vinculo") = mselVINC(z2) Then
                                    ELprint = 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
                If ELprint = 1 Then
                    If Frm400x.chk410.Checked = True Then
                        If ELselCC > 0 Then
                            ELprint = 0
                            For z2 = 1 To ELselCC
                                If RTrim(xRow_CAD("centrocustow")) = RTrim(mselCC(z2)) Then
                                    ELprint = 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

                '*******************
                wwsNew(39) = "" '*** Obs::  Aviso, Punido, Demitido Mes Posterior
                '*******************
                If ELprint = 1 Then
                    ' Fills wwsNew(101..105) with bank, agency, account type, account and check
                    ' digit. The same slots are filled again before the bank column is written, so
                    ' here they serve only the company-account lines below.
                    If Frm400x.chk412.Checked = True Then
                        If RespTotais <> 6 Then
                            Call ZeroAntes(xRow_CAD("banco_numerow"), 3)
                            wwsNew(101) = CampoZero
                            Call Texto_NumeroTotal(xRow_CAD("banco_agenciaw"))
                            Call ZeroAntes(Val(CampoNumero), 4)
                            wwsNew(102) = CampoZero
                            ' A blank account type is shown as "???" instead of being zero-padded.
                            If Trim(xRow_CAD("banco_tipocontaw")) = "" Then
                                '*** Nao definido
                                wwsNew(103) = "???"
                            Else
                                Call ZeroAntes(xRow_CAD("banco_tipocontaw"), 1)
                                wwsNew(103) = CampoZero
                            End If
                            wwsNew(104) = Trim(xRow_CAD("banco_contaw"))
                            wwsNew(105) = Trim(xRow_CAD("banco_contadacw"))
                            ' Only when F10Cliente is 316 and Contador is still 0 or 1, that is,
                            ' before the first employee that passed the filters, a framed block
                            ' about the company's salary account is written. It is a warning if no
                            ' account rows were read, otherwise one line per matching account.
                            If F10Cliente = 316 Then
                                If Contador = 0 Then
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Linha_Tracos
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = "*** ESTA EMPRESA NÃO TEM CONTA PARA PAGAMENTO DE SALÁRIO CADASTRADA"
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Linha_Tracos
                                ElseIf Contador = 1 Then
                                    '*** Tem CONTA da Empresa Para Salarios
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Linha_Tracos
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = "*** CONTA da EMPRESA ***'"
                                    '*** Passa todos Roteiros
                                    For Emp2 = 0 To xTabREG2.Rows.Count - 1
                                        xRow_REG2 = xTabREG2.Rows(Emp2)
                                        '*** Encontra o Banco ****
                                        If Mid(xRow_REG2("campotxt16"), 1, 3) = Mid(Frm400x.lbl411b.Text, 1, 3) Then

                                            If Mid(xRow_REG2("campotxt16"), 1, 3) = "99104" Then '*** Caixa Economica
                                                wwsNew(1) = RTrim(xRow_REG2("campotxt24"))
                                                If Len(RTrim(wwsNew(1))) > 15 Then
                                                    wwsNew(10) = Mid(xRow_REG2("campotxt24"), 10, 9) '*** Esta Correto
                                                Else
                                                    If Mid(xRow_REG2("campotxt24"), 1, 1) = "1" Then wwsNew(10) = "0001-" Else wwsNew(10) = ""
                                                    If Mid(xRow_REG2("campotxt24"), 1, 1) = "3" Then wwsNew(10) = "0013-"
                                                    wwsNew(10) = wwsNew(10) & LTrim(Mid(xRow_REG2("campotxt24"), 2, 16))
                                                End If
                                                If RespTotais <> 6 Then
                                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "   BANCO = " & Mid(xRow_REG2("campotxt16"), 1, 3) & "   Agencia: " & Mid(xRow_REG2("campotxt16"), 6, 4) & "    Conta: " & wwsNew(10)

                                                End If
                                            Else
                                                If RespTotais <> 6 Then
                                                    ' The agency is characters 6 to 9 of campotxt16, and
                                                    ' the account is characters 10 to 18 of campotxt24.
                                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "   BANCO = " & Mid(xRow_REG2("campotxt16"), 1, 3) & "   Agencia: " & Mid(xRow_REG2("campotxt16"), 6, 4) & "    Conta: " & Mid(xRow_REG2("campotxt24"), 10, 9)
                                                End If
                                            End If
                                            '*** Lista
                                            Call Nova_Linha()
                                            mLinhas(ELmLinhas) = Linha_Tracos
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If

                    ' From here on Contador is neither 0 nor 1, which stops the company-account
                    ' block. The result of Verifica_DEMISSAO is then read from wwsNew(1).
                    Contador = 9
                    '*** Verifica Demissao (Empregado)
                    Call Verifica_DEMISSAO(FolhaUSU)
                    '*** Verifica Aviso Previo (ver rotina)
                    '*** DADOS Util ::    w = data de demissao, referencia, mes e ano
                    If wwsNew(1) <> "DEMITIDO_ANTES" Then
                        ' Employees marked DEMITIDO_ANTES never reach the line, the sums or the
                        ' break-key update. For the others, except DEMITIDO_DEPOIS, the
                        ' aviso-prévio rows are scanned for this registro: a match writes the note
                        ' with the date formatted from data1i, and a larger registro ends the scan
                        ' early.
                        If wwsNew(1) <> "DEMITIDO_DEPOIS" Then
                            If xTabREG.Rows.Count > 0 Then
                                For z2 = 0 To xTabREG.Rows.Count - 1
                                    xRow_REG = xTabREG.Rows(z2)
                                    If xRow_REG("registro") = xRow_CAD("registro") Then
                                        Call BarraData(xRow_REG("data1i"), "I")
                                        wwsNew(39) = "Aviso Prévio em " & wd
                                        Exit For
                                    ElseIf xRow_REG("registro") > xRow_CAD("registro") Then
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        ' Set after the scan, so for a later dismissal this note is the one that
                        ' stands.
                        If wwsNew(1) = "DEMITIDO_DEPOIS" Then wwsNew(39) = "Demitido Mes Posterior"
                        '*********************
                        If wTIPOFolha <> "01" And wTIPOFolha <> "02" Then
                            OK = 0
                            '** Folha NÃO Pagamento ou Provisao
                            If wTIPOFolha = "36" Or wTIPOFolha = "37" Or wTIPOFolha = "38" Or wTIPOFolha = "39" Then
                                ' Bank break: when the bank number differs from the last
                                ' employee's, a positive pending bank sum is printed with its
                                ' count, and both are reset. fFL starts at 0, so the first
                                ' employee finds nothing pending.
                                If fFL <> xRow_CAD("banco_numerow") Then
                                    If wTotal_ba > 0 Then
                                        ww1(1) = wTotal_ba
                                        wTotal_ba = 0
                                        ww1(2) = Contador_BA
                                        Contador_BA = 0
                                        Call Imprimir_Relato_Liquidos_SubTotal(ww, "BANCO")
                                    Else
                                        '*** SubTotal Blanco
                                    End If
                                End If
                            End If

                            ' Cost-center break: when centrocustow differs from the last
                            ' employee's, the previous group is closed and
                            ' Imprimir_Linha_com_CC_LT writes the new group's heading. For the
                            ' first employee uCC is blank, so only the heading is written.
                            If wTIPOFolha = "03" Or wTIPOFolha = "04" _
                                Or wTIPOFolha = "38" Or wTIPOFolha = "39" Then
                                '*** Mudou Centro de Custo e nao é Primeiro Registro
                                If RTrim(uCC) <> RTrim(xRow_CAD("centrocustow")) Then
                                    '***  '*** Imprimir SubTotal ***'
                                    If RTrim(uCC) <> "" Then
                                        ' A positive cost-center sum is printed as a subtotal. For
                                        ' types 38 and 39 the bank subtotal is printed and reset
                                        ' first, so each cost-center group closes its bank total
                                        ' before its own.
                                        If wTotal_cc > 0 Then
                                            If wTIPOFolha = "38" Or wTIPOFolha = "39" Then
                                                '** Imprimir SubTotal do Banco antes de Centro de Custo 
                                                ww1(1) = wTotal_ba
                                                ww1(2) = Contador_BA
                                                Contador_BA = 0
                                                wTotal_ba = 0
                                                fFL = 0
                                                p1 = 7788 '*** Nao Salta Linha...
                                                Call Imprimir_Relato_Liquidos_SubTotal(ww, "BANCO")
                                                p1 = 0
                                            End If
                                            '*** SubTotal de Centro de Custo ==================================
                                            ww1(1) = wTotal_cc
                                            wTotal_cc = 0
                                            ww1(2) = Contador_CC
                                            Contador_CC = 0
                                            p1 = 7788 '*** Nao Salta Linha...
                                            Call Imprimir_Relato_Liquidos_SubTotal(ww, "CENTRO DE CUSTO")
                                            p1 = 0
                                            ' With chk420 ticked and employee lines enabled, the
                                            ' page-line counter is pushed to 999 before Nova_Linha
                                            ' to serve the page-break option.
                                            If Frm400x.chk420.Checked = True Then '*** Quebra de Pagina?
                                                If RespTotais <> 6 Then
                                                    Linha_Atual_Pagina = 999
                                                    Call Nova_Linha()
                                                End If
                                            End If
                                        Else
                                            ' A group whose sum stayed at zero gets no subtotal.
                                            ' The buffer index steps back three entries so that
                                            ' the next writes overwrite them, and it is never
                                            ' allowed below 1.
                                            If RespTotais <> 6 Then
                                                ELmLinhas = ELmLinhas - 3
                                            End If
                                            If ELmLinhas < 0 Then ELmLinhas = 1
                                        End If
                                        '****
                                        Call Imprimir_Linha_com_CC_LT(xRow_CAD("centrocustow"), 0, "", "", "S", "S")
                                    Else
                                        Call Imprimir_Linha_com_CC_LT(xRow_CAD("centrocustow"), 0, "", "", "S", "S")
                                    End If
                                End If
                            End If
                            ' Work-location break, following the same pattern keyed on
                            ' localtrabalhow. Here uLT = 0 stands for "no previous group", so no
                            ' subtotal precedes the first heading.
                            If wTIPOFolha = "05" Or wTIPOFolha = "06" Then
                                If uLT <> xRow_CAD("localtrabalhow") Then
                                    If uLT > 0 Then
                                        If wTotal_lt > 0 Then
                                            '*** SubTotal de Local de Trabalho
                                            ww1(1) = wTotal_lt
                                            wTotal_lt = 0
                                            ww1(2) = Contador_LT
                                            Contador_LT = 0
                                            Call Imprimir_Relato_Liquidos_SubTotal(ww, "LOCAL TRABALHO")
                                            If Frm400x.chk420.Checked = True Then '*** Quebra de Pagina?
                                                If RespTotais <> 6 Then
                                                    Linha_Atual_Pagina = 999
                                                    Call Nova_Linha()
                                                End If
                                            End If
                                        Else
                                            If RespTotais <> 6 Then
                                                ELmLinhas = ELmLinhas - 3
                                            End If
                                            If ELmLinhas < 0 Then ELmLinhas = 1
                                        End If
                                    End If
                                    Call Imprimir_Linha_com_CC_LT("", xRow_CAD("localtrabalhow"), "", "", "S", "S")
                                End If
                            End If
                            ' Filial break, following the same pattern keyed on filialw. An empty
                            ' wFL stands for "no previous group".
                            If wTIPOFolha = "07" Or wTIPOFolha = "08" Then
                                If wFL <> xRow_CAD("filialw") Then
                                    If wFL <> "" Then
                                        '*** SubTotal de Filial
                                        If wTotal_fl > 0 Then
                                            ww1(1) = wTotal_fl
                                            wTotal_fl = 0
                                            ww1(2) = Contador_FL
                                            Contador_FL = 0
                                            Call Imprimir_Relato_Liquidos_SubTotal(ww, "FILIAL")
                                            If Frm400x.chk420.Checked = True Then '*** Quebra de Pagina?
                                                If RespTotais <> 6 Then
                                                    Linha_Atual_Pagina = 999
                                                    Call Nova_Linha()
                                                End If
                                            End If
                                        Else
                                            If RespTotais <> 6 Then
                                                ELmLinhas = ELmLinhas - 3
                                            End If
                                            If ELmLinhas < 0 Then ELmLinhas = 1
                                        End If
                                    End If
                                    Call Imprimir_Linha_com_CC_LT("", 0, xRow_CAD("filialw"), "", "S", "S")
                                End If
                            End If

                            If OK = 1 Then '*** Folha de Pagamento ou Provisao
                            End If
                        End If

                        If ELprint = 1 Then '*** Listed: the employee's line (the columns chosen follow)
                            If RespTotais <> 6 Then
                                Call Nova_Linha()
                            End If
                            ' The line starts with the registro from ZeroAntes (width 6), then a
                            ' flag between dashes, then the name padded to 41 columns. The flag is
                            ' " " by default, "A" when a note was set, and "D" when situacao is D,
                            ' which wins over "A".
                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            wwsNew(11) = " "
                            If wwsNew(39) <> "" Then wwsNew(11) = "A"
                            If xRow_CAD("situacao") = "D" Then wwsNew(11) = "D"
                            If RespTotais <> 6 Then
                                mLinhas(ELmLinhas) =
                                CampoZero & " -" & wwsNew(11) & "-" &
                                RTrim(xRow_CAD("nome")) &
                                Space(41 - Len(RTrim(xRow_CAD("nome"))))
                            End If
                            '*** REGISTRO
                            If Frm400x.chk407.Checked = True Then
                                ' Each lookup is read back through xRow_Funcao, xRow_CC or
                                ' xRow_TABTAB. The function name is padded to 26 with Math.Max, so
                                ' a longer name is kept whole and only pushes the later columns
                                ' right.
                                Call Leitura_Unica_Encontra_FUNCAO()
                                If RespTotais <> 6 Then
                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) &
                                     RTrim(xRow_Funcao("nome")) & Space(Math.Max(0, 26 - Len(RTrim(xRow_Funcao("nome")))))
                                End If
                            End If
                            If Frm400x.chk408.Checked = True Then
                                Call Leitura_Unica_Encontra_CENTROCUSTO()
                                If RespTotais <> 6 Then
                                    ' The cost-center column shows "code-name", cut to 30
                                    ' characters and padded to 31.
                                    w1s = Trim(xRow_CC("codigo")) & "-" & Trim(xRow_CC("nome"))
                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) &
                                     RTrim(Mid(w1s, 1, 30)) & Space(31 - Len(Mid(Trim(w1s), 1, 30)))
                                End If
                            End If
                            If Frm400x.chk409.Checked = True Then
                                ' The work-location lookup needs Acesso_TABTAB set to this
                                ' employee's code before it runs.
                                Acesso_TABTAB = xRow_CAD("localtrabalhow")
                                Call Leitura_Unica_Encontra_LOCALTRABALHO()
                                If RespTotais <> 6 Then
                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) &
                                     RTrim(xRow_TABTAB("nome")) & Space(31 - Len(RTrim(xRow_TABTAB("nome"))))
                                End If
                            End If

                            If Frm400x.chk413.Checked = True Then
                                ' The formatted CPF is taken from wwsNew(1) and padded to 16
                                ' columns.
                                Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
                                If RespTotais <> 6 Then
                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) &
                                     RTrim(wwsNew(1)) & Space(16 - Len(RTrim(wwsNew(1))))

                                End If
                            End If
                        End If
                        '******************************
                        '*** Desprezado   Depois ajustado em 19/1/2022
                        If ww = 0 Then
                            ' Whatever the line length, ww ends at 0, and that 0 is the first
                            ' argument of every subtotal call.
                            ww = Len(mLinhas(ELmLinhas)) - 22
                            If ww < 0 Then ww = 0
                            ww = 0
                        End If
                        '******************************

                        wTotalLiquidos = 0
                        ' Reloads xTabTOTAL with this employee's TabTotal rows for FolhaUSU before
                        ' the net value is summed.
                        Call Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "", "")
                        '*********************
                        OK = 0
                        ' The first character of lbl414b picks the source of the net value. A to D
                        ' read one TABMOV row each; any other character sums matching TabTotal
                        ' rows.
                        If Mid(Frm400x.lbl414b.Text, 1, 1) <> "A" _
                        And Mid(Frm400x.lbl414b.Text, 1, 1) <> "B" _
                        And Mid(Frm400x.lbl414b.Text, 1, 1) <> "C" _
                        And Mid(Frm400x.lbl414b.Text, 1, 1) <> "D" Then
                            If xTabTOTAL.Rows.Count > 0 Then
                                For Emp2 = 0 To xTabTOTAL.Rows.Count - 1
                                    xRow_TOTAL = xTabTOTAL.Rows(Emp2)
                                    ' Only rows for this employee and the current FolhaUSU_SEQ
                                    ' count. "1" accepts folhatipo N, A or 1, but only if it also
                                    ' equals FolhaUSU_Tipo. "2" accepts F, "3" accepts R, and "T"
                                    ' accepts every type.
                                    If xRow_TOTAL("registro") = xRow_CAD("registro") And xRow_TOTAL("folhaseq") = FolhaUSU_SEQ Then
                                        OK = 0
                                        wTIPO = Mid(Frm400x.lbl414b.Text, 1, 1)
                                        '*** FOLHAS
                                        If wTIPO = "1" And (xRow_TOTAL("folhatipo") = "N" Or xRow_TOTAL("folhatipo") = "A" Or xRow_TOTAL("folhatipo") = "1") Then
                                            OK = 1
                                        End If
                                        If wTIPO = "2" And xRow_TOTAL("folhatipo") = "F" Then
                                            OK = 1
                                        End If
                                        If wTIPO = "3" And xRow_TOTAL("folhatipo") = "R" Then
                                            OK = 1
                                        End If

                                        If wTIPO = "T" Then OK = 1

                                        If wTIPO = "1" And xRow_TOTAL("folhatipo") <> FolhaUSU_Tipo Then
                                            OK = 0
                                        End If

                                        '*** Acumula
                                        If OK = 1 Then
                                            ' Each accepted positive value is added to the
                                            ' employee total, the four group sums and the grand
                                            ' total. For example, accepted rows of 150000 and
                                            ' 30000 give wTotalLiquidos 180000 and add 2 to
                                            ' Contador_Registros. A row of 0 only adds to ELnao.
                                            If xRow_TOTAL("valor_liquido") > 0 Then
                                                wTotalLiquidos = wTotalLiquidos + xRow_TOTAL("valor_liquido")
                                                wTotal_cc = wTotal_cc + xRow_TOTAL("valor_liquido")
                                                wTotal_lt = wTotal_lt + xRow_TOTAL("valor_liquido")
                                                wTotal_fl = wTotal_fl + xRow_TOTAL("valor_liquido")
                                                wTotal_ba = wTotal_ba + xRow_TOTAL("valor_liquido")
                                                wTotalLiquidos_GERAL = wTotalLiquidos_GERAL + xRow_TOTAL("valor_liquido")
                                                Contador_Registros = Contador_Registros + 1
                                            Else
                                                ELnao = ELnao + 1
                                            End If
                                        End If
                                    End If
                                Next
                                ' Group counters rise once per employee, and only when the
                                ' employee's total is positive.
                                If wTotalLiquidos > 0 Then
                                    Contador_BA = Contador_BA + 1
                                    Contador_CC = Contador_CC + 1
                                    Contador_LT = Contador_LT + 1
                                    Contador_FL = Contador_FL + 1
                                End If
                            End If

                        Else
                            If Mid(Frm400x.lbl414b.Text, 1, 1) = "A" Then
                                ' Each letter reads TABMOV with its own code, and only the first
                                ' returned row is examined. It is accepted when valor is positive,
                                ' situacao is not D and folhaseq equals FolhaUSU_SEQ; otherwise
                                ' ELnao counts it. When no row comes back, nothing is counted.
                                Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 161, "", 0, "", -1, "registro, acesso")
                            End If
                            If Mid(Frm400x.lbl414b.Text, 1, 1) = "B" Then
                                Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 162, "", 0, "", -1, "registro, acesso")
                            End If
                            If Mid(Frm400x.lbl414b.Text, 1, 1) = "C" Then
                                Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 163, "", 0, "", -1, "registro, acesso")
                            End If
                            If Mid(Frm400x.lbl414b.Text, 1, 1) = "D" Then
                                Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 164, "", 0, "", -1, "registro, acesso")
                            End If

                            If xTabMOV.Rows.Count > 0 Then
                                xRow_MOV = xTabMOV.Rows(0)
                                If xRow_MOV("valor") > 0 And xRow_MOV("situacao") <> "D" And xRow_MOV("folhaseq") = FolhaUSU_SEQ Then
                                    wTotalLiquidos = wTotalLiquidos + xRow_MOV("valor")
                                    wTotal_cc = wTotal_cc + xRow_MOV("valor")
                                    wTotal_lt = wTotal_lt + xRow_MOV("valor")
                                    wTotal_fl = wTotal_fl + xRow_MOV("valor")
                                    wTotal_ba = wTotal_ba + xRow_MOV("valor")
                                    wTotalLiquidos_GERAL = wTotalLiquidos_GERAL + xRow_MOV("valor")
                                    Contador_Registros = Contador_Registros + 1
                                Else
                                    ELnao = ELnao + 1
                                End If
                            End If
                            If wTotalLiquidos > 0 Then
                                Contador_BA = Contador_BA + 1
                                Contador_CC = Contador_CC + 1
                                Contador_LT = Contador_LT + 1
                                Contador_FL = Contador_FL + 1
                            End If
                        End If

                        ' PONTUA's formatted result is read from wwsNew(1) and right-aligned in a
                        ' 12-character column. The dismissal status held in that slot was already
                        ' used above.
                        Call PONTUA(wTotalLiquidos, 2)
                        If ELmLinhas < 0 Then ELmLinhas = 1
                        wBC = Len(RTrim(mLinhas(ELmLinhas)))
                        If RespTotais <> 6 Then
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(12 - Len(wwsNew(1))) & wwsNew(1)
                        End If

                        '*************                   
                        '*** BANCO
                        '*************                   
                        If Frm400x.chk412.Checked = True Then
                            ' Bank column. An agency of 0 is shown as "00000-0", and the account
                            ' type code maps 1→CC, 2→CS, 3→PO (bank 104 gives "Tipo 013"), 4→CxS,
                            ' and anything else to "??".
                            Call ZeroAntes(xRow_CAD("banco_numerow"), 3)
                            wwsNew(21) = CampoZero
                            If Val(xRow_CAD("banco_agenciaw")) <> 0 Then
                                Call ZeroAntes(xRow_CAD("banco_agenciaw"), 5)
                                wwsNew(22) = CampoZero + "-" + xRow_CAD("banco_agenciadvw")
                            Else
                                wwsNew(22) = "00000-0"
                            End If
                            wwsNew(1) = wwsNew(21) & "  " & wwsNew(22) & Space(8 - Len(wwsNew(22)))
                            If xRow_CAD("banco_tipocontaw") = "1" Then
                                wwsNew(1) = wwsNew(1) & "Tipo: CC  "
                                wwsNew(103) = "Tipo CC "
                            ElseIf xRow_CAD("banco_tipocontaw") = "2" Then
                                wwsNew(1) = wwsNew(1) & "Tipo: CS  "
                                wwsNew(103) = "Tipo CS "
                            ElseIf xRow_CAD("banco_tipocontaw") = "3" Then
                                wwsNew(1) = wwsNew(1) & "Tipo: PO  "
                                wwsNew(103) = "Tipo PO "
                                If xRow_CAD("banco_numerow") = 104 Then wwsNew(103) = "Tipo 013"
                            ElseIf xRow_CAD("banco_tipocontaw") = "4" Then
                                wwsNew(1) = wwsNew(1) & "Tipo: CxS "
                                wwsNew(103) = "Tipo CxS"
                            Else
                                wwsNew(1) = wwsNew(1) & "Tipo: ??  "
                                wwsNew(103) = "Tipo ?? "
                            End If

                            Call ZeroAntes(xRow_CAD("banco_numerow"), 3)
                            wwsNew(101) = CampoZero
                            Call Texto_NumeroTotal(xRow_CAD("banco_agenciaw"))
                            Call ZeroAntes(Val(CampoNumero), 4)
                            wwsNew(102) = CampoZero
                            wwsNew(104) = Trim(xRow_CAD("banco_contaw"))
                            wwsNew(105) = Trim(xRow_CAD("banco_contadacw"))
                            '*** Caixa Interno
                            wwsNew(1) = "BANCO=" & wwsNew(101) & " Ag:" & wwsNew(102) & "  Conta:" & wwsNew(103) & "=" & wwsNew(104) & "-" & wwsNew(105)
                            ' Bank number 0 shows a cash-payment message instead of account data.
                            ' When the CPF column is off, the formatted CPF is shown in its place.
                            If Val(xRow_CAD("banco_numerow")) = 0 Then
                                wwsNew(1) = "***   RECEBE NO CAIXA DA EMPRESA"
                                If F10CliN = 1222 Then wwsNew(1) = "Depósito Conta Corrente Bradesco"
                                If Frm400x.chk413.Checked = False Then
                                    Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
                                    wwsNew(1) = "***    CPF = " & wwsNew(1)
                                End If
                            End If
                            If RespTotais <> 6 Then
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "     " & wwsNew(1)
                            End If
                        End If
                        ' With a zero total, the Nova_Linha done for this employee is undone by
                        ' stepping ELmLinhas and Linha_Atual_Pagina back one, so the next line
                        ' overwrites it. Like that Nova_Linha, this is skipped in totals-only
                        ' mode.
                        If wTotalLiquidos = 0 Then
                            If RespTotais <> 6 Then
                                ELmLinhas = ELmLinhas - 1
                            End If
                            If RespTotais <> 6 Then
                                Linha_Atual_Pagina = Linha_Atual_Pagina - 1
                            End If
                        Else
                            If RespTotais <> 6 Then
                                ' Listed employees with a positive total are followed by the
                                ' spacing set through Qim.
                                Call Linhas_Entre_Registros(Qim)
                            End If
                        End If

                        '******************************
                        '*** Peso Final Para Quebras 
                        '******************************
                        uCC = xRow_CAD("centrocustow")
                        ' The break keys are updated for every employee not dismissed before the
                        ' payroll, including those dropped for a zero total, so a group whose
                        ' members all had zero still counts as seen.
                        uLT = xRow_CAD("localtrabalhow")
                        wFL = xRow_CAD("filialw")
                        fFL = xRow_CAD("banco_numerow")
                    End If
                End If
            Next Emp
        End If
        '*******************
        If ELmLinhas < 0 Then ELmLinhas = 1

        ' After the loop, the last open groups are closed under the same rules. For 36–39 the bank
        ' subtotal comes first, and for 38 and 39 the cost-center subtotal follows it.
        If wTIPOFolha <> "01" And wTIPOFolha <> "02" Then
            If wTIPOFolha = "36" Or wTIPOFolha = "37" Or wTIPOFolha = "38" Or wTIPOFolha = "39" Then
                If wTotal_ba > 0 Then
                    '*** SubTotal Banco =============================
                    ww1(1) = wTotal_ba
                    ww1(2) = Contador_BA
                    Contador_BA = 0
                    Call Imprimir_Relato_Liquidos_SubTotal(ww, "BANCO")
                End If
                If wTotal_cc > 0 And (wTIPOFolha = "38" Or wTIPOFolha = "39") Then
                    ww1(1) = wTotal_cc
                    ww1(2) = Contador_CC
                    Contador_CC = 0
                    Call Imprimir_Relato_Liquidos_SubTotal(ww, "CENTRO DE CUSTO")
                End If
            End If
            If wTIPOFolha = "03" Or wTIPOFolha = "04" Then
                If wTotal_cc > 0 Then
                    '*** SubTotal de Centro de Custo
                    ww1(1) = wTotal_cc
                    ww1(2) = Contador_CC
                    Contador_CC = 0
                    p1 = 7788 '*** Nao Salta Linha...
                    Call Imprimir_Relato_Liquidos_SubTotal(ww, "CENTRO DE CUSTO")
                    p1 = 0
                End If
            End If
            If wTIPOFolha = "05" Or wTIPOFolha = "06" Then
                If wTotal_lt > 0 Then
                    '*** SubTotal de Local de Trabalho
                    ww1(1) = wTotal_lt
                    ww1(2) = Contador_LT
                    Contador_LT = 0
                    Call Imprimir_Relato_Liquidos_SubTotal(ww, "LOCAL TRABALHO")
                End If
            End If
            If wTIPOFolha = "07" Or wTIPOFolha = "08" Then
                '*** SubTotal de Filial
                If wTotal_fl > 0 Then
                    ww1(1) = wTotal_fl
                    ww1(2) = Contador_FL
                    Contador_FL = 0
                    Call Imprimir_Relato_Liquidos_SubTotal(ww, "FILIAL")
                End If
            End If
        End If
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        ' Grand-total line with the record count and the sum formatted by PONTUA, right-aligned to
        ' 15 characters after "R$".
        mLinhas(ELmLinhas) = Space(10) & ">>  TOTAL FINAL:  "
        Call PONTUA(wTotalLiquidos_GERAL, 2)
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "     Registros = " & Str(Contador_Registros) & "    R$ " & Space(15 - Len(wwsNew(1))) & wwsNew(1)

        ' Reports how many zero-value rows were skipped, counted as described for ELnao.
        If ELnao > 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(10) & "Observação: Encontramos " & Str(ELnao) & " funcionários com Valor Liquido = Zero e não foram Listados Acima"
        End If

        ' Closes the pair started at the top when chk421 is ticked.
        If Frm400x.chk421.Checked = True Then Call Gravacao_TuneldoTempo_HOJE("")
        '*** Fecha Banco
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        ' After the databases are closed, the processing notice opened at the start is ended (mode
        ' 2), and the print preferences and FrmPrint calls receive the finished buffer.
        Call BANCODADOS_FECHAR_2022("S", "S", "N")
        Call EvitaDUP_Aviso_em_Processamento(2, "")
        Call Imprimir_Frm400_Menu_Preferencias()
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        '******************************************************************************************
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
