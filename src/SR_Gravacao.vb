' Two routines record COVID-19 employment measures for the employees selected in
' mselREG(1..ELselREG). The first records unpaid leave and the second cuts salary and hours by the
' percentage in lbl407b. Both run the shared precheck, load every tabcad row into xTabCAD2 and
' scan the selected employees for a measure already open, where data1f is 0. Any hit leaves ERRO =
' "E", so nothing is written. Otherwise they write tabreg records, queue an eSocial event (2230
' for leave, 2206 for reduction), log each employee and finish with Gravacao_BEM_Covid19.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Module SR_Gravacao

    ''' <summary>
    ''' Records, for each selected employee, an unpaid leave with code 21 starting at the date typed
    ''' in lbl406b.
    ''' </summary>
    Sub Gravacao_BEM_COVID19_Afastamento()

        ' ELLocal and LocalPro act as a stack of routine names; the push here is undone at
        ' Final_Final on every exit path.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BEM_COVID19_Afastamento"

        ' The shared precheck reports failure through ERRO = "E", and then nothing is read or
        ' written.
        Call Teste_Gravacao_Suspensao_Reducao_Covid()
        If ERRO = "E" Then
            GoTo Final_Final
        End If

        nTabCAD = 2
        SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D'"
        SQLTEXTO = SQLTEXTO & " ORDER BY registro "
        ' Only this last query runs: every tabcad row, ordered by name and then registration.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY nome, registro "
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")

        db_Flag = 0
        Call EvitaDUP_Aviso_em_Processamento("1", "Afastamento Especial")
        nTabREG = 0
        ERRO = ""

        Call Pbar1_Prepara(xTabCAD2.Rows.Count)
        ' The outer loop walks all employees and the inner loop all selected registrations, so the
        ' work grows as rows times selections.
        For z1 = 0 To xTabCAD2.Rows.Count - 1
            Call Pbar1_Rotina()
            xRow_CAD2 = xTabCAD2.Rows(z1)

            k = 0
            For z2 = 1 To ELselREG
                If mselREG(z2) = xRow_CAD2("registro") Then
                    Call Leitura_TabREG(xRow_CAD2("registro"), "6", "", "", "", "", "", "", "", "", "", "", "")
                    If xTabREG.Rows.Count > 0 Then
                        For z3 = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z3)
                            ' An op-6 record with campotxt24 of 21 and no end date (data1f 0) is
                            ' an open leave. The dialog defaults to No.
                            If Val(xRow_REG("campotxt24")) = 21 And
                        Val(xRow_REG("data1f")) = 0 Then
                                CampoZero = Format(xRow_CAD2("registro"), "000000")
                                Resposta = MsgBox("ATENÇÃO:  Registro = " & CampoZero & " JÁ com REDUÇÃO GRAVADA" & vbNewLine & vbNewLine & "Deseja Continuar Verificando?", vbDefaultButton2 + vbQuestion + vbYesNo, "Mensagem 12776: NENHUMA REDUÇÃO SERÁ GRAVADA")
                                ' ERRO stays "E" whatever the answer, so Yes only lets the scan
                                ' report further employees and the write phase is still skipped.
                                ERRO = "E"
                                If Resposta = vbYes Then
                                Else
                                    ' Exit For leaves only the record loop; k = 1 then ends the
                                    ' employee scan at the check after the selection loop.
                                    k = 1
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            ' k is reset for each employee, so only a No answer in this employee's records stops
            ' the outer loop.
            If k = 1 Then
                Exit For
            End If
        Next

        If ERRO = "E" Then
            GoTo Final_Final
        End If

        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento(1, "Gravando Suspensão Contrato MP1045")
        nTabCAD = 0
        ' The write phase walks the selection directly and reads each registration into xRow_CAD.
        ' The equality check skips any registration the read did not land on.
        For z2 = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(z2))

            If mselREG(z2) = xRow_CAD("registro") Then

                Tamanho = 6
                ' NrandomN, produced here, becomes the record's os and is also passed to the
                ' eSocial record.
                Call Numero_Randomico("")

                wTabReg_OP1 = 6
                wTabReg_OP2 = 1
                wTabReg_Ref1 = 0
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                ' This relies on the string form of Now holding the hour at characters 12-13 and
                ' the minutes at 15-16, so 14:37 becomes "1437".
                wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                wTabReg_Registro = xRow_CAD("registro")

                Call Texto_NumeroTotal(Frm400x.lbl406b.Text)
                ' CampoNumero holds the form date's digits as DDMMYYYY, and they are reordered to
                ' YYYYMMDD for storage.
                wd = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

                wTabReg_data1i = wd
                ' The zero end date is what the check above treats as an open leave.
                wTabReg_data1f = "0"
                wTabReg_data2i = "0"
                wTabReg_data2f = "0"
                wTabReg_campotxt16 = "X"
                wTabReg_Comentario = "21 - Afastamento sem Remuneração - Covid19"

                wTabReg_campotxt24 = "21"
                wTabReg_Motivo = Trim(Frm400x.lbl408b.Text)
                wTabReg_OS = NrandomN
                wTabReg_esocial_lote = "0"
                wTabReg_esocial_recibo = "0"

                ' The values are concatenated into the SQL text. Str gives non-negative numbers a
                ' leading blank, and folha takes the first six characters of FolhaUSU_DataI.
                SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, empresa, esocial_lote, esocial_recibo) VALUES "
                SQLTEXTO = SQLTEXTO & "('" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" & wTabReg_data1i & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & wTabReg_campotxt16 & "','" & wTabReg_campotxt24 & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & wTabReg_Comentario & "','" & Empresa_Codigo & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_recibo & "')"
                Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

                ' ZeroAntes leaves the registration padded to six digits in CampoZero, which
                ' serves as the eSocial key.
                Call ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(12) = CampoZero

                eSocial_Flag1 = "2230"
                wwsNew(20) = eSocial_Flag1 & "=" & wwsNew(12) & "=" & Now
                Call Preenche_eSocial_ID_Inicial(eSocial_Flag1, wwsNew(12))

                Call Texto_NumeroTotal(Frm400x.lbl406b.Text)
                wd = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

                ' The eSocial record carries "I=" with the start date and the hour-minute string,
                ' tied to the same random number as the tabreg row.
                Call Gravacao_TabeSocial(wwsNew(1), "0", eSocial_Flag1, xRow_CAD("registro"), Str(NrandomN), "I=" & wd & "=" & RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2)), "1")
                Call Gravacao_LOG(wwTimer3x, xRow_CAD("registro"), "Suspensão COVID19 - Inicio: " & Frm400x.lbl406b.Text)

            End If

        Next

        ' This runs once, after every selected employee has been written.
        Call Gravacao_BEM_Covid19()

' Final_Ok is reached only by falling through. Early exits jump to Final_Final and skip the
' closing notice and message.
Final_Ok:

        db_Flag = 0
        Call EvitaDUP_Aviso_em_Processamento("0", "")

        MsgBox("Final da Informação de Afastamento", vbInformation, "Mensagem 13777: Final da Informação de Afastamento")

Final_Final:

        ELLocal = ELLocal - 1
        ' The clamp keeps the stack index from going negative.
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Reduces salary and hours of each selected employee by the percentage in lbl407b from the
    ''' date in lbl406b, keeping the old values in the tabreg record.
    ''' </summary>
    Sub Gravacao_BEM_COVID19_Reducao_Salario()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BEM_COVID19_Reducao_Salario"

        w1 = Val(Trim(Frm400x.lbl407b.Text))
        ERRO = ""

        Dim wPercent As Short

        ' Val of a non-numeric label gives 0, which leaves salary and hours unchanged.
        wPercent = Val(Frm400x.lbl407b.Text)

        Call Teste_Gravacao_Suspensao_Reducao_Covid()
        If ERRO = "E" Then
            GoTo Final_Final
        End If

        Call Texto_NumeroTotal(Frm400x.lbl406b.Text)
        Dim wDataInicio As String = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

        w1s = CampoNumero

        nTabCAD = 2
        SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D'"
        SQLTEXTO = SQLTEXTO & " ORDER BY registro "
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY nome, registro "
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")

        db_Flag = 0
        Call EvitaDUP_Aviso_em_Processamento("1", "Redução de Salário/Carga Horário")
        nTabREG = 0
        ERRO = ""

        Call Pbar1_Prepara(xTabCAD2.Rows.Count)

        For z1 = 0 To xTabCAD2.Rows.Count - 1
            Call Pbar1_Rotina()
            xRow_CAD2 = xTabCAD2.Rows(z1)

            k = 0
            For z2 = 1 To ELselREG
                If mselREG(z2) = xRow_CAD2("registro") Then
                    ' Op-19 records come newest first by data1i, so row 0 is the latest reduction;
                    ' a zero data1f there means it is still open.
                    Call Leitura_TabREG(xRow_CAD2("registro"), "19", "", "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If xTabREG.Rows.Count > 0 Then
                        xRow_REG = xTabREG.Rows(0)
                        If Val(xRow_REG("data1f")) = 0 Then
                            CampoZero = Format(xRow_CAD2("registro"), "000000")
                            Resposta = MsgBox("ATENÇÃO:  Registro = " & CampoZero & " JÁ com REDUÇÃO GRAVADA SEM RETORNO" & vbNewLine & vbNewLine & "Deseja Continuar Verificando?", vbDefaultButton2 + vbQuestion + vbYesNo, "Mensagem 12776: NENHUMA REDUÇÃO SERÁ GRAVADA")
                            ERRO = "E"
                            If Resposta = vbYes Then
                            Else
                                ' Only row 0 is examined, so no inner loop needs leaving; k alone
                                ' ends the employee scan.
                                k = 1
                            End If
                        End If
                    End If
                End If
            Next
            If k = 1 Then
                Exit For
            End If
        Next

        If ERRO = "E" Then
            GoTo Final_Final
        End If

        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento(1, "Gravação Redução/Suspensão 2021 MP 1045/2021")

        ' The write phase rescans all loaded employees and matches them against the selection
        ' again.
        Call Pbar1_Prepara(xTabCAD2.Rows.Count)
        For z1 = 0 To xTabCAD2.Rows.Count - 1
            Call Pbar1_Rotina()
            xRow_CAD2 = xTabCAD2.Rows(z1)

            For z2 = 1 To ELselREG
                If mselREG(z2) = xRow_CAD2("registro") Then

                    ' Rounding adds 0.5 before Int. A salary of 3000 at 25% becomes Int(2250.5) =
                    ' 2250, and 220 hours become 165.
                    Dim wrSalario As Integer = Int(xRow_CAD2("salario") * (1 - (wPercent / 100)) + 0.5)
                    w2 = Int(xRow_CAD2("horastrab") * (1 - (wPercent / 100)) + 0.5)

                    ' nTabCAD is set to 0 around the update and restored to 2 afterwards. Both the
                    ' working and base columns receive the reduced values.
                    nTabCAD = 0
                    SQLTEXTO = "UPDATE tabcad SET salario = " & Str(wrSalario) & " , salariow = " & Str(wrSalario) & " , horastrab = " & Str(w2) & " , horastrabw = " & Str(w2) & " WHERE registro = " & Str(xRow_CAD2("registro"))
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                    nTabCAD = 2

                    wTabReg_Registro = Str(xRow_CAD2("registro"))
                    wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))

                    Call Texto_NumeroTotal(Frm400x.lbl406b.Text)
                    wd = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

                    wTabReg_data1i = wd
                    wTabReg_data1f = "0"
                    wTabReg_data2i = "0"
                    wTabReg_data2f = "0"
                    wTabReg_Motivo = Val(Frm400x.lbl407b.Text)
                    wTabReg_Ref1 = 0
                    wTabReg_Ref2 = 0
                    wTabReg_Ref3 = 0
                    wTabReg_Ref1 = 0
                    wTabReg_Ref2 = 0
                    wTabReg_Ref3 = 0
                    wTabReg_campotxt16 = "0"
                    wTabReg_campotxt24 = "0"
                    wTabReg_OP1 = 19
                    wTabReg_OP2 = Val(Frm400x.lbl407b.Text)
                    ' xRow_CAD2 was read before the UPDATE, so Ref1 and Ref2 keep the salary and
                    ' hours from before the reduction, while OP2 and Motivo hold the percentage.
                    wTabReg_Ref1 = xRow_CAD2("salario")
                    wTabReg_Ref2 = xRow_CAD2("horastrab")
                    Call Gravacao_TabREG()

                    Call ZeroAntes(xRow_CAD2("registro"), 6)
                    wwsNew(12) = CampoZero

                    eSocial_Flag1 = "2206"
                    wwsNew(20) = eSocial_Flag1 & "=" & wwsNew(12) & "=" & Now
                    Call Preenche_eSocial_ID_Inicial(eSocial_Flag1, wwsNew(12))

                    Call Texto_NumeroTotal(Frm400x.lbl406b.Text)
                    w1s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

                    Call Data_Xdias_Data(w1s, 2, "I")
                    Call Texto_NumeroTotal(Frm400x.lbl406b.Text)

                    w1s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    ' Unlike the leave path, the OS passed here is nOS and the last argument is
                    ' "0".
                    Call Gravacao_TabeSocial(wwsNew(1), "0", eSocial_Flag1, xRow_CAD2("registro"), Str(nOS), "I=" & w1s & "=" & RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2)), "0")

                    ' PONTUA leaves the formatted amount in wwsNew(1), so each result is copied
                    ' out before the next call overwrites it.
                    Call PONTUA(xRow_CAD2("salario"), 2)
                    wwsNew(21) = wwsNew(1)
                    Call PONTUA(wrSalario, 2)
                    wwsNew(22) = wwsNew(1)

                    Call Gravacao_LOG(wwTimer3x, xRow_CAD2("registro"), "Redução Salario COVID19 - Inicio: " & Frm400x.lbl406b.Text & " Salario Original = " & wwsNew(21) & "  Salário Reduzido = " & wwsNew(22) & " Percentual =" & Str(wPercent) & "%")

                End If
            Next

        Next

        Call Gravacao_BEM_Covid19()

Final_Ok:

        db_Flag = 0
        Call EvitaDUP_Aviso_em_Processamento("0", "")
        ' Only this routine closes the Access database before its final message.
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        MsgBox("Final da Redução de Salários", vbInformation, "Mensagem 13777: Final da Redução de Salários")

Final_Final:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
