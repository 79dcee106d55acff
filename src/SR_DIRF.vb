' Writes a company's DIRF export as pipe-delimited text records to file number 30, in two runs:
' first for employees, then for individual contributors. Each run opens its own file through
' Grava_DIRF_DIRF and then appends RESPO, DECPJ and IDREC header records before the detail
' routines. State passes between routines through shared globals such as Flag_Compras, wwsNew,
' CampoZero, w2s, the xRow_* rows and the RescFlagGravada flags. The order is therefore fixed:
' Flag_Compras must be set before Grava_DIRF_DIRF opens the file, and FileClose(30) must follow
' each run. Before writing, the entry points can check every dependent's CPF and stop the
' application if an active employee's dependent has none.
Partial Module SR_DIRF
    Dim ValorIR_Dependente_CI_2017 As Integer = 18959

    Dim Qtd_DEPS As Short = 0
    Dim Registro1_PSE As Short = CShort("0")
    Dim Registro1_OPSE As Short = CShort("0")
    Dim Registro_PSE_CPF As Short = CShort("0")
    Dim wGRAVA As String = ""
    ''' <summary>
    ''' Declared with upper bound 99, so the array holds 100 slots, indices 0 through 99.
    ''' </summary>
    Dim mPS_CNPJ(99) As String
    Dim elPS_CNPJ As Short = 0
    Dim ok_CNPJ As Short = 0
    Dim mPS_Verbas(99) As String
    Dim elPS_Verbas As Short = 0
    Dim ok_Verba As Short = 0
    Dim Acesso_PLANO As String = ""
    Dim ValorAnual_Plano As Integer = 0
    Dim Ultima_ANS As String = ""
    Dim Ultimo_CPF As String = ""

    ''' <summary>
    ''' Validates dependents when AnoDirf is "2024", then runs the employee export and the
    ''' contributor export one after the other. Afterwards it deletes any output whose
    ''' RescFlagGravada flag stayed 0, reports the result, and offers the per-employee report.
    ''' </summary>
    Public Sub Grava_DIRF()
        Dim N1 As String
        Dim wMesI As String = ""
        Dim wMesF As String = ""
        Dim wD1 As String = ""
        Dim wD2 As String = ""
        Dim wFlag_Erro As String = ""
        Dim wErro_Geral As String = ""
        '
        If AnoDirf = "2024" Then
            ' Fills xTabREG, and the loop below visits each of its rows.
            SR_Leitura.Leitura_TabREG("0", "33", "", "", "", "", "", "", "", "", "", "", "acesso")
            '
            For z1 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z1)
                Acesso_TabREG = xRow_REG.Item("acesso")
                ' A nonzero campotxt24 means the padded CPF was already stored there by the UPDATE
                ' below, so rows handled in an earlier run are skipped.
                If Val(xRow_REG.Item("campotxt24")) = 0 Then
                    wFlag_Erro = ""

                    ' Leaves the dependent referenced by ref1 in xRow_DEP, which the null and zero
                    ' checks below read.
                    SR_Leitura.Leitura_TabDEP(xRow_REG.Item("ref1"), 0, "")
                    nTabREG = 6
                    If xRow_DEP.IsNull("cpf") Then
                        wFlag_Erro = "E"
                    Else
                        If Val(xRow_DEP.Item("cpf")) = 0 Then
                            wFlag_Erro = "E"
                        Else
                            ' ZeroAntes leaves the left-padded text in CampoZero. For example, a
                            ' CPF stored as 1234567890 becomes "01234567890".
                            SubRot.ZeroAntes(xRow_DEP.Item("cpf"), 11)
                            ' The CPF is quoted with Chr(34). Str adds a leading space before a
                            ' positive acesso, which the SQL tolerates.
                            SQLTEXTO = "UPDATE tabreg SET campotxt24 = " & Chr(34) & CampoZero & Chr(34) & " WHERE acesso = " & Str(Acesso_TabREG)
                            SR_Leitura.ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                        End If

                    End If

                    If wFlag_Erro = "E" Then
                        ' A missing CPF only counts as an error when the owning employee exists
                        ' and is not in situation "D"; dismissed employees clear the flag.
                        SR_Leitura.Leitura_TABCAD_1REG(xRow_DEP.Item("registro"))
                        If xTabCAD.Rows.Count > 0 Then
                            If xRow_CAD.Item("situacao") <> "D" Then
                                SubRot.ZeroAntes(xRow_CAD.Item("registro"), 6)
                                MsgBox("Matricula=" + CampoZero + " Dependente:" + xRow_DEP.Item("nome"), MsgBoxStyle.Information, "CPF DEPENDENTE ERRADO")
                            Else
                                wFlag_Erro = ""
                            End If
                        End If

                    End If
                    ' Errors accumulate in wErro_Geral so that every bad dependent is shown before
                    ' the check after the loop ends the whole application with End, before any
                    ' file is written.
                    If wFlag_Erro = "E" Then wErro_Geral = "E"
                    nTabREG = 0

                End If
            Next
            '
        End If
        '
        If wErro_Geral = "E" Then
            End
        End If
        '
        db_Flag = 1
        wMesI = AnoBase + "01"
        wMesF = AnoBase + "12"
        ELmLinhas = 0
        Cabec0 = 0
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Gravação DIRF dos Funcionários")
        ' A value of 0 makes Grava_DIRF_DIRF build the employee file name
        ' "DIRF_CNPJ_<cnpj>_<name>.TXT".
        Flag_Compras = 0
        '
        Grava_DIRF_DIRF()
        '
        Grava_DIRF_RESPO()
        '
        Grava_DIRF_DECPJ()
        '
        wwsNew(100) = ""
        '
        Grava_DIRF_IDREC()
        '
        Grava_DIRF_Funcionarios()
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "DIRF - Gravando os Planos de Saude")
        '
        If FrmListx.ListList.Items.Count > 0 Then
            Linha_Atual_Pagina = 999
            ' Client 690 uses its own health-plan routine. Client 801 in year 2024 writes plans
            ' even when ListList is empty.
            If F10CliN = 690 Then
                Grava_DIRF_PlanoSaude_000690()
            Else
                Grava_DIRF_PlanoSaude()
            End If
        Else
            If F10CliN = 801 And AnoDirf = "2024" Then
                Grava_DIRF_PlanoSaude()
            End If
        End If
        '
        If RescFlagGravada <> 0 Then Grava_DIRF_FIM()
        '
        FileClose(30)
        '
        If RescFlagGravada = 0 Then
            ' The rebuilt name matches the one Grava_DIRF_DIRF opened with Flag_Compras = 0. On
            ' Error Resume Next keeps a failed delete from stopping the run.
            N1 = Frm400x.lbl414b.Text + "DIRF_CNPJ_" + xRow_EMP.Item("cnpj") + "_" + RTrim(xRow_EMP.Item("nomefantasia")) + ".TXT"
            On Error Resume Next
            Kill(N1)
            On Error GoTo 0
        End If
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "GRAVANDO a DIRF dos CONTRIBUINTES INDIVIDUAIS")
        ' The second run reuses the same header routines. Only the file name (through
        ' Flag_Compras) and wwsNew(100) differ before Grava_DIRF_IDREC.
        Flag_Compras = 1
        '
        Grava_DIRF_DIRF()
        '
        Grava_DIRF_RESPO()
        '
        Grava_DIRF_DECPJ()
        '
        wwsNew(100) = "0588"
        '
        Grava_DIRF_IDREC()
        '
        Grava_DIRF_CI()
        ' 99 matches neither branch of Grava_DIRF_DIRF, so the file-name choice there applies only
        ' while one of the two runs is active.
        Flag_Compras = 99
        '
        SR_Leitura.ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        '
        FileClose(30)
        '
        If RescFlagGravada1 = 0 Then
            N1 = Frm400x.lbl414b.Text + "DIRF_CI_CNPJ_" + xRow_EMP.Item("cnpj") + "_" + RTrim(xRow_EMP.Item("nomefantasia")) + ".TXT"
            ' Same name pattern as the Flag_Compras = 1 branch of Grava_DIRF_DIRF.
            Kill(N1)
        End If
        '
        If RescFlagGravada = 1 And RescFlagGravada1 = 1 Then
            ' The message depends on the flag pair. With both flags 0, neither inner message
            ' appears and only the import prompt below is shown.
            MsgBox("DIRF dos FUNCIONÁRIOS e CONTRIBUINTES INDIVIDUAIS gravadas em Arquivos SEPARADOS", MsgBoxStyle.Information, "Mensagem 10299:  GRAVAÇÃO DA DIRF " + AnoDirf)
            SubRot.MSGBOX_ROTINA("0090", "2 Arquivos para a DIRF foram gravados em " + Frm400x.lbl414b.Text + vbLf + vbLf + "No programa DIRF faça 2 importações separadas")
        Else
            If RescFlagGravada = 1 And RescFlagGravada1 = 0 Then
                MsgBox("DIRF gravada Apenas para FUNCIONÁRIOS pois NÃO encontrei CONTRIBUINTES INDIVIDUAIS", MsgBoxStyle.Information, "Mensagem 10299:  GRAVAÇÃO DA DIRF " + AnoDirf)
            End If
            If RescFlagGravada = 0 And RescFlagGravada1 = 1 Then
                MsgBox("DIRF gravada Apenas para CONTRIBUINTES INDIVIDUAIS pois NÃO encontrei FUNCIONÁRIOS", MsgBoxStyle.Information, "Mensagem 10299:  GRAVAÇÃO DA DIRF " + AnoDirf)
            End If
            ' The If selects the contributor file name when the employee file was not recorded,
            ' and the employee file name otherwise.
            SubRot.MSGBOX_ROTINA("0090", "IMPORTE para DIRF o arquivo que gravamos na pasta  " + Frm400x.lbl414b.Text + vbCrLf + vbCrLf + "Nome do Arquivo:" + vbCrLf + vbCrLf + If(RescFlagGravada = 0, "DIRF_CI_CNPJ_", "DIRF_CNPJ_") + xRow_EMP.Item("cnpj") + "_" + RTrim(xRow_EMP.Item("nomefantasia")) + ".TXT")
        End If
        '
        MsgBox("Quantidade de Funcionários Gravados =" + Str(Qtd_Qtd), MsgBoxStyle.Information, "Lannelor - DIRF - Final da Gravação")
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Preparando o Relatório com Valores da DIRF por Funcionário")
        ' Resposta 6 is the Yes button.
        Resposta = MsgBox("Deseja Relatorio analítico por Funcionário com Valores DIRF", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 14522:  Relatório? ")
        If Resposta = 6 Then SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(0, "")
        '
        db_Flag = 0
        SR_Leitura.ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        '
        FrmPRINTx.Text = "Lannelor - Memória de Cálculo da DIRF"
        ' After the report the method returns early, so Load_Frm200 runs only when the report was
        ' declined.
        If Resposta = 6 Then Exit Sub
        SR_LOAD.Load_Frm200()
        '
    End Sub

    ''' <summary>
    ''' Performs the same validation and two-run export when AnoDirf is "2022". It differs from
    ''' Grava_DIRF in three ways: plans are written only when ListList has items, the final prompt
    ''' names the file through w2s, and Frm200 is not reloaded at the end.
    ''' </summary>
    Public Sub Grava_DIRF_2022()
        Dim N1 As String
        Dim wMesI As String = ""
        Dim wMesF As String = ""
        Dim wD1 As String = ""
        Dim wD2 As String = ""
        Dim wFlag_Erro As String = ""
        Dim wErro_Geral As String = ""
        '
        If AnoDirf = "2022" Then
            SR_Leitura.Leitura_TabREG("0", "33", "", "", "", "", "", "", "", "", "", "", "acesso")
            '
            For z1 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z1)
                Acesso_TabREG = xRow_REG.Item("acesso")
                ' Skips rows whose campotxt24 already holds a CPF written by the UPDATE below.
                If Val(xRow_REG.Item("campotxt24")) = 0 Then
                    wFlag_Erro = ""

                    SR_Leitura.Leitura_TabDEP(xRow_REG.Item("ref1"), 0, "")
                    nTabREG = 6
                    If xRow_DEP.IsNull("cpf") Then
                        wFlag_Erro = "E"
                    Else
                        If Val(xRow_DEP.Item("cpf")) = 0 Then
                            wFlag_Erro = "E"
                        Else
                            SubRot.ZeroAntes(xRow_DEP.Item("cpf"), 11)
                            ' Records the 11-digit padded CPF in campotxt24, so the next run skips
                            ' this row.
                            SQLTEXTO = "UPDATE tabreg SET campotxt24 = " & Chr(34) & CampoZero & Chr(34) & " WHERE acesso = " & Str(Acesso_TabREG)
                            SR_Leitura.ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                        End If

                    End If

                    If wFlag_Erro = "E" Then
                        SR_Leitura.Leitura_TABCAD_1REG(xRow_DEP.Item("registro"))
                        If xTabCAD.Rows.Count > 0 Then
                            ' Employees in situation "D" are excused, and only active ones raise
                            ' the error that later stops the application.
                            If xRow_CAD.Item("situacao") <> "D" Then
                                SubRot.ZeroAntes(xRow_CAD.Item("registro"), 6)
                                MsgBox("Matricula=" + CampoZero + " Dependente:" + xRow_DEP.Item("nome"), MsgBoxStyle.Information, "CPF DEPENDENTE ERRADO")
                            Else
                                wFlag_Erro = ""
                            End If
                        End If

                    End If
                    ' Errors collect here so that all offending dependents are listed before End
                    ' stops the program.
                    If wFlag_Erro = "E" Then wErro_Geral = "E"
                    nTabREG = 0

                End If
            Next
            '
        End If
        '
        If wErro_Geral = "E" Then
            End
        End If
        '
        db_Flag = 1
        wMesI = AnoBase + "01"
        wMesF = AnoBase + "12"
        ELmLinhas = 0
        Cabec0 = 0
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Gravação DIRF dos Funcionários")
        Flag_Compras = 0
        '
        Grava_DIRF_DIRF()
        '
        Grava_DIRF_RESPO()
        '
        Grava_DIRF_DECPJ()
        '
        wwsNew(100) = ""
        '
        Grava_DIRF_IDREC()
        '
        Grava_DIRF_Funcionarios()
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "DIRF - Gravando os Planos de Saude")
        '
        If FrmListx.ListList.Items.Count > 0 Then
            Linha_Atual_Pagina = 999
            ' Unlike Grava_DIRF, there is no client-specific branch here.
            Grava_DIRF_PlanoSaude()
        End If
        '
        If RescFlagGravada <> 0 Then Grava_DIRF_FIM()
        '
        FileClose(30)
        '
        If RescFlagGravada = 0 Then
            ' Removes the employee file that Grava_DIRF_DIRF opened when the flag shows nothing
            ' was recorded in it.
            N1 = Frm400x.lbl414b.Text + "DIRF_CNPJ_" + xRow_EMP.Item("cnpj") + "_" + RTrim(xRow_EMP.Item("nomefantasia")) + ".TXT"
            On Error Resume Next
            Kill(N1)
            On Error GoTo 0
        End If
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "GRAVANDO a DIRF dos CONTRIBUINTES INDIVIDUAIS")
        ' Switches Grava_DIRF_DIRF to the "DIRF_CI_CNPJ_" file name for the contributor run.
        Flag_Compras = 1
        '
        Grava_DIRF_DIRF()
        '
        Grava_DIRF_RESPO()
        '
        Grava_DIRF_DECPJ()
        '
        wwsNew(100) = "0588"
        '
        Grava_DIRF_IDREC()
        '
        Grava_DIRF_CI()
        Flag_Compras = 99
        '
        SR_Leitura.ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        '
        FileClose(30)
        '
        If RescFlagGravada1 = 0 Then
            ' Same name pattern used by Grava_DIRF_DIRF when Flag_Compras = 1.
            N1 = Frm400x.lbl414b.Text + "DIRF_CI_CNPJ_" + xRow_EMP.Item("cnpj") + "_" + RTrim(xRow_EMP.Item("nomefantasia")) + ".TXT"
            Kill(N1)
        End If
        '
        If RescFlagGravada = 1 And RescFlagGravada1 = 1 Then
            MsgBox("DIRF dos FUNCIONÁRIOS e CONTRIBUINTES INDIVIDUAIS gravadas em Arquivos SEPARADOS", MsgBoxStyle.Information, "Mensagem 10299:  GRAVAÇÃO DA DIRF " + AnoDirf)
            SubRot.MSGBOX_ROTINA("0090", "2 Arquivos para a DIRF foram gravados em " + Frm400x.lbl414b.Text + vbLf + vbLf + "No programa DIRF faça 2 importações separadas")
        Else
            If RescFlagGravada = 1 And RescFlagGravada1 = 0 Then
                MsgBox("DIRF gravada Apenas para FUNCIONÁRIOS pois NÃO encontrei CONTRIBUINTES INDIVIDUAIS", MsgBoxStyle.Information, "Mensagem 10299:  GRAVAÇÃO DA DIRF " + AnoDirf)
            End If
            If RescFlagGravada = 0 And RescFlagGravada1 = 1 Then
                MsgBox("DIRF gravada Apenas para CONTRIBUINTES INDIVIDUAIS pois NÃO encontrei FUNCIONÁRIOS", MsgBoxStyle.Information, "Mensagem 10299:  GRAVAÇÃO DA DIRF " + AnoDirf)
            End If
            ' w2s holds the last path opened by Grava_DIRF_DIRF, here the contributor file; it is
            ' shown only when the employee file was deleted.
            SubRot.MSGBOX_ROTINA("0090", If(RescFlagGravada = 0, w2s, Frm400x.lbl414b.Text + "DIRF_CNPJ_" + xRow_EMP.Item("cnpj") + "_" + RTrim(xRow_EMP.Item("nomefantasia")) + ".TXT") + "1 Arquivo para a DIRF foi gravado em " + Frm400x.lbl414b.Text)
        End If
        '
        MsgBox("Quantidade de Funcionários Gravados =" + Str(Qtd_Qtd), MsgBoxStyle.Information, "Lannelor - DIRF - Final da Gravação")
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Preparando o Relatório com Valores da DIRF por Funcionário")
        Resposta = MsgBox("Deseja Relatorio analítico por Funcionário com Valores DIRF", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 14522:  Relatório? ")
        If Resposta = 6 Then SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(0, "")
        '
        db_Flag = 0
        SR_Leitura.ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        '
        FrmPRINTx.Text = "Lannelor - Memória de Cálculo da DIRF"
        '
    End Sub

    ''' <summary>
    ''' Opens file 30 for output, named from the company's cnpj and trimmed nomefantasia under the
    ''' folder in lbl414b, and writes the first record. LocalPro(ELLocal) holds the name of the
    ''' routine being run, pushed on entry and popped on exit.
    ''' </summary>
    Public Sub Grava_DIRF_DIRF()
        '
        ELLocal += 1
        LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_DIRF"
        '
        Dim NomeDestino As String = ""
        Dim N As String = ""
        '
        If Flag_Compras = 0 Then
            ' Flag_Compras chooses the file, 0 for employees and 1 for contributors. Any other
            ' value leaves NomeDestino empty.
            NomeDestino = Frm400x.lbl414b.Text + "DIRF_CNPJ_" + xRow_EMP.Item("cnpj") + "_" + RTrim(xRow_EMP.Item("nomefantasia")) + ".TXT"
        ElseIf Flag_Compras = 1 Then
            NomeDestino = Frm400x.lbl414b.Text + "DIRF_CI_CNPJ_" + xRow_EMP.Item("cnpj") + "_" + RTrim(xRow_EMP.Item("nomefantasia")) + ".TXT"
        End If
        '
        FileOpen(30, NomeDestino, OpenMode.Output) 'output file
        ' With AnoDirf "2024" and AnoBase "2023", the record is "Dirf|2024|2023|N||B3VH8RQ|". The
        ' doubled pipe comes from "|N|" being followed by a literal that starts with "|".
        N = "Dirf|" + AnoDirf + "|" + AnoBase + "|N|" + "|B3VH8RQ|"
        ' w2s keeps the opened path so Grava_DIRF_2022 can show it in its final prompt.
        w2s = NomeDestino
        PrintLine(30, N)
        '
        ELLocal -= 1
        ' The clamp keeps ELLocal from going negative when pops outnumber pushes.
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub

    ''' <summary>
    ''' Writes one INFPA record for the alimony beneficiary in xRow_Pensao. xRow_CAD is read only
    ''' for the warning, so the caller must have set both rows and opened file 30.
    ''' </summary>
    Public Sub Grava_DIRF_PENSIONISTA()
        '
        ELLocal += 1
        LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_PENSIONISTA"
        '
        Dim wLinhaS As String = ""
        '
        '
        '-------- Dados de TITULARES que recebem pensão alimentícia:
        '
        wLinhaS = ""
        '
        If Val(xRow_Pensao.Item("cpf")) = 0 Then
            SubRot.ZeroAntes(xRow_CAD.Item("registro"), 6)
            MsgBox("Registro: " + CampoZero + " Pensionista com CPF = 0", MsgBoxStyle.Information, "Mensagem 10469:  DIRF vai mostrar ERRO")
        End If
        wwsNew(1) = "INFPA"
        wwsNew(2) = RTrim(xRow_Pensao.Item("cpf"))
        wwsNew(3) = xRow_Pensao.Item("datanascimento")
        wwsNew(4) = Trim(xRow_Pensao.Item("nome"))
        ' Pads the relationship code to two digits, for example 1 becomes "01".
        SubRot.ZeroAntes(xRow_Pensao.Item("relacionamento"), 2)
        wwsNew(5) = CampoZero         'Relacionamento com o banefiárioíindice' 11=F 12=M  31=ex-conjuge 
        '
        For z = 1 To 5
            wLinhaS += wwsNew(z) + "|"
        Next
        PrintLine(30, wLinhaS)

        '
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub

    ''' <summary>
    ''' Builds the RESPO record from the text in Frm400x labels 409 through 412 and writes it to
    ''' file 30, which Grava_DIRF_DIRF must already have opened.
    ''' </summary>
    Public Sub Grava_DIRF_RESPO()
        '
        ELLocal += 1
        LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_RESPO"
        '
        Dim wLinhaS As String = ""
        '
        '
        '-------- Dados do RESPONSAVEL pelas INFORMações
        '
        wLinhaS = ""
        '
        wwsNew(1) = "RESPO"
        w1s = RTrim(Frm400x.lbl409b.Text)
        ' Texto_NumeroTotal leaves its result in CampoNumero, which supplies the second field.
        SubRot.Texto_NumeroTotal(w1s)
        wwsNew(2) = RTrim(CampoNumero)
        wwsNew(3) = RTrim(Frm400x.lbl410b.Text)
        ' lbl411b is split by position, taking characters 1 and 2 for this field and characters 4
        ' through 12 for the next. For example, "11 12345678" gives "11" and "12345678".
        wwsNew(4) = RTrim(Mid(Frm400x.lbl411b.Text, 1, 2))
        wwsNew(5) = RTrim(Mid(Frm400x.lbl411b.Text, 4, 9))
        ' Fields 6 and 7 stay empty but still take their slots, producing "||" in the record.
        wwsNew(6) = ""
        wwsNew(7) = ""
        wwsNew(8) = RTrim(Frm400x.lbl412b.Text)
        '
        For z = 1 To 8
            wLinhaS += wwsNew(z) + "|"
        Next
        PrintLine(30, wLinhaS)

        '
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub

End Module
