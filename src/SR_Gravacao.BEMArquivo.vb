' Exports the selected employees to a semicolon-separated CSV for the BEM Covid-19 agreements and
' records each exported agreement as a tabreg row. Gravacao_BEM_Covid19 opens file channel 30 in
' C:\LANNELOR_Covid19 and writes a header once. Then, for each selected employee who is not in
' situacao "D", it builds columns 101 to 122 of wwsNew and calls Gravacao_BEM_Registro before
' printing the line. Both routines read the agreement from the same Frm400x labels and the same
' current employee row, xRow_CAD. lbl405b gives the type (0 or 1), lbl406b the date, lbl407b the
' percent and lbl408b the days.
Partial Module SR_Gravacao
    Public Sub Gravacao_BEM_Covid19()
        Dim A00 As Short
        Dim A01 As Short
        Dim A02 As Integer
        Dim A03 As String
        Dim A04 As Short

        ' Pushes this routine's name onto the LocalPro stack. The matching pop at the end keeps
        ' ELLocal from going below zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BEM_Covid19"

        A00 = 0
        A01 = 0
        A02 = 0
        A04 = 0

        ERRO = ""
        If ERRO = "E" Then GoTo Saida2

        ZeroAntes(F10CliN, 6)
        wwsNew(100) = Trim(Frm400x.lbl431b.Text)
        wwsNew(100) = "C:\LANNELOR_Covid19\"
        ' The folder is created only when missing, so FileOpen below always has an existing
        ' directory.
        If System.IO.Directory.Exists(RTrim(wwsNew(100))) = False Then
            wwsNew(2) = RTrim(wwsNew(100))
            MkDir(wwsNew(2))
        End If

        ' db_Flag stays at 1 for the whole export and is reset in the Finally block, even when the
        ' loop throws.
        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento(1, "Gravação Arquivo para BEM Benefício Extraordinários Mensal")

        wwsNew(1) = "COVID19_"
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "0" Then wwsNew(1) = wwsNew(1) & "SUSPENSAO_"
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "1" Then wwsNew(1) = wwsNew(1) & "REDUCAO_"
        ' The name joins the folder, the type prefix, the company code, the first 15 characters of
        ' razaosocial, HOJE and the time. The time is characters 1-2, 4-5 and 7-8 of TimeOfDay, so
        ' 14:05:09 gives 140509 and each run gets its own file.
        Arquivo = wwsNew(100) & wwsNew(1) & "Empresa_" & Empresa_Codigo & "_" & Trim(Mid(xRow_EMP("razaosocial"), 1, 15)) & "_" & HOJE & "_as_" & Mid(TimeOfDay, 1, 2) & Mid(TimeOfDay, 4, 2) & Mid(TimeOfDay, 7, 2) & ".CSV"
        Try
        ' Releases channel 30 in case an earlier run left it open, so the FileOpen on the same
        ' number can succeed.
        FileClose(30)
        FileOpen(30, Arquivo, OpenMode.Output)
        nTabCAD = 0

        ' The progress bar is sized to the count of selected employees and advanced once per
        ' employee inside the loop.
        Call Pbar1_Prepara(ELselREG)

        ' The employees are those chosen (lines 2 and 3); none chosen writes no line.
        If ELselREG > 0 Then
            For A00 = 1 To ELselREG

                Call Pbar1_Rotina()

                OK = 1
                ' Loads the employee with key mselREG(A00) into xRow_CAD. An employee in situacao
                ' "D" gets OK = 0, so it gets neither a data line nor a tabreg row.
                Call Leitura_TABCAD_1REG(mselREG(A00))
                If xRow_CAD("situacao") = "D" Then OK = 0
                Acesso_TabCAD = xRow_CAD("registro")

                ' A01 is 0 only before anything has been written, so the header is printed once,
                ' on the first pass. The header comes even if every employee turns out to be
                ' skipped.
                If A01 = 0 Then
                    wwsNew(101) = "Tipo Inscricao"
                    wwsNew(102) = "CNPJ/CEI"
                    wwsNew(103) = "CNO"
                    wwsNew(104) = "Data Admissao"
                    wwsNew(105) = "CPF Trabalhador"
                    wwsNew(106) = "PIS/PASEP Trabalhador"
                    wwsNew(107) = "Nome Trabalhador"
                    wwsNew(108) = "Nome Mae Trabalhador"
                    wwsNew(109) = "Data Nascimento Trabalhador"
                    wwsNew(110) = "Tipo Adesao"
                    wwsNew(111) = "Data Acordo"
                    wwsNew(112) = "Percentual Reducao Carga Horaria"
                    wwsNew(113) = "Dias Duracao"
                    wwsNew(114) = "Codigo Banco"
                    wwsNew(115) = "Agencia Bancaria"
                    wwsNew(116) = "DV Agencia Bancaria"
                    wwsNew(117) = "Conta Bancaria"
                    wwsNew(118) = "DV Conta Bancaria"
                    wwsNew(119) = "Tipo Conta"
                    wwsNew(120) = "Ultimo Salario"
                    wwsNew(121) = "Penultimo Salario"
                    wwsNew(122) = "Antepenultimo Salario"

                    A03 = ""
                    For Z1 = 101 To 122 - 1
                        A03 = A03 & wwsNew(Z1) & ";"
                    Next Z1
                    A03 = A03 & wwsNew(122)
                    A01 = A01 + 1
                    ' Print adds no line break, so the header ends without one and each data line
                    ' starts with its own vbCrLf (see below).
                    Print(30, A03)
                End If

                If OK = 1 Then
                    If A04 = 0 Then
                        A04 = 1
                    End If
                    ' Clears columns 101 to 199 so that no value from the previous employee
                    ' carries over. This matters for the salary columns, which the loops below may
                    ' fill only in part.
                    For Z1 = 101 To 199
                        wwsNew(Z1) = ""
                    Next Z1
                    wwsNew(101) = xRow_EMP("cnpj_tipo")
                    wwsNew(102) = xRow_EMP("cnpj")
                    wwsNew(103) = ""
                    ' Rearranges characters 7-8, 5-6 and 1-4 of the stored date, so "20190315"
                    ' becomes '15/03/2019' inside quotes. The birth date below uses the same
                    ' pattern.
                    wwsNew(104) = "'" & Mid(xRow_CAD("dataadmissao"), 7, 2) & "/" & Mid(xRow_CAD("dataadmissao"), 5, 2) & "/" & Mid(xRow_CAD("dataadmissao"), 1, 4) & "'"
                    wwsNew(105) = xRow_CAD("cpf")
                    wwsNew(106) = xRow_CAD("pis")
                    wwsNew(107) = "'"c + xRow_CAD("nome") + "'"c
                    wwsNew(108) = "'"c + xRow_CAD("nomemae") + "'"c
                    wwsNew(109) = "'" & Mid(xRow_CAD("datanascimento"), 7, 2) & "/" & Mid(xRow_CAD("datanascimento"), 5, 2) & "/" & Mid(xRow_CAD("datanascimento"), 1, 4) & "'"
                    wwsNew(110) = Mid(Frm400x.lbl405b.Text, 1, 1)
                    Call Texto_NumeroTotal(Trim(Frm400x.lbl406b.Text))

                    ' CampoNumero from lbl406b is cut into characters 1-2, 3-4 and 5-8: "15042021"
                    ' gives '15/04/2021'.
                    wwsNew(111) = "'" & Mid(CampoNumero, 1, 2) & "/" & Mid(CampoNumero, 3, 2) & "/" & Mid(CampoNumero, 5, 4) & "'"
                    wwsNew(112) = Trim(Frm400x.lbl407b.Text)
                    If wwsNew(112) = "" Then wwsNew(112) = ""
                    wwsNew(113) = Trim(Frm400x.lbl408b.Text)
                    ' A duration code of 1, 2 or 3 becomes 30, 60 or 90 days. Any other text in
                    ' lbl408b is written as it stands.
                    If Frm400x.lbl408b.Text = "1" Then wwsNew(113) = "30"
                    If Frm400x.lbl408b.Text = "2" Then wwsNew(113) = "60"
                    If Frm400x.lbl408b.Text = "3" Then wwsNew(113) = "90"

                    ' Bank columns are filled only when the account is non-blank and numerically
                    ' non-zero; otherwise all six stay empty. Bank, agency and account go through
                    ' ZeroAntes with widths 3, 4 and 12, and each call's result is read from
                    ' CampoZero.
                    If Trim(xRow_CAD("banco_contaw")) <> "" And Val(Trim(xRow_CAD("banco_contaw"))) <> 0 Then
                        Call ZeroAntes(xRow_CAD("banco_numerow"), 3)
                        wwsNew(114) = CampoZero
                        Call ZeroAntes(xRow_CAD("banco_agenciaw"), 4)
                        wwsNew(115) = CampoZero
                        wwsNew(116) = " "
                        Call Texto_NumeroTotal(xRow_CAD("banco_contaw"))
                        Call ZeroAntes(Val(CampoNumero), 12)
                        wwsNew(117) = CampoZero
                        wwsNew(118) = xRow_CAD("banco_contadacw")
                        wwsNew(119) = xRow_CAD("banco_tipocontaw")
                    Else
                        wwsNew(114) = ""
                        wwsNew(115) = ""
                        wwsNew(116) = ""
                        wwsNew(117) = ""
                        wwsNew(118) = ""
                        wwsNew(119) = ""
                    End If
                    ' The account type is remapped by this chain of tests: 1 and 4 become 0, 2 and
                    ' 3 become 1. The tests run in order, so 2 becomes 1 and is not touched again.
                    If wwsNew(114) = "0" Then wwsNew(114) = ""
                    If wwsNew(119) = "1" Then wwsNew(119) = "0"
                    If wwsNew(119) = "2" Then wwsNew(119) = "1"
                    If wwsNew(119) = "3" Then wwsNew(119) = "1"
                    If wwsNew(119) = "4" Then wwsNew(119) = "0"

                    ' Rows come in descending folha order. Rows above 202103 are skipped, and
                    ' folha 202103, 202102 and 202101 go to columns 120, 121 and 122. Other folhas
                    ' take the next position by count, and the loop stops once position 3 is
                    ' filled. For example, rows 202104, 202103 and 202101 fill columns 120 and 122
                    ' and then stop.
                    Call Leitura_TabTotal(xRow_CAD("registro"), 0, 0, "", "folha DESC")
                    If xTabTOTAL.Rows.Count > 0 Then
                        x = 0
                        For Z1 = 0 To xTabTOTAL.Rows.Count - 1
                            xRow_TOTAL = xTabTOTAL.Rows(Z1)
                            If xRow_TOTAL("folha") > 202103 Then Continue For
                            x = x + 1
                            If xRow_TOTAL("folha") = 202103 Then x = 1
                            If xRow_TOTAL("folha") = 202102 Then x = 2
                            If xRow_TOTAL("folha") = 202101 Then x = 3

                            ' Str puts a leading space before non-negative numbers; the Val calls
                            ' below read through it.
                            wwsNew(119 + x) = Str(xRow_TOTAL("valor_salario"))

                            If x = 3 Then Exit For
                        Next Z1
                    End If

                    ' For client 616, TABMOV values of verbas 31, 1159, 1012 and 1273 in the three
                    ' folhas are summed per folha. Each sum is added to the salary already taken
                    ' from TabTotal, and only when TABMOV returns rows.
                    If F10Cliente = 616 Then
                        ww1(120) = 0
                        ww1(121) = 0
                        ww1(122) = 0

                        Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), 0, 0, 0, "", 0, "", -1, "folha DESC")
                        If xTabMOV.Rows.Count > 0 Then
                            For Z2 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(Z2)
                                x = 0

                                If xRow_MOV("folha") = 202103 Then x = 1
                                If xRow_MOV("folha") = 202102 Then x = 2
                                If xRow_MOV("folha") = 202101 Then x = 3
                                k = xRow_MOV("verba")
                                If x > 0 Then
                                    If k = 31 Or k = 1159 Or k = 1012 Or k = 1273 Then
                                        ww1(119 + x) = ww1(119 + x) + xRow_MOV("valor")
                                    End If
                                End If
                            Next Z2

                            wwsNew(120) = Trim(Str(Val(wwsNew(120)) + ww1(120)))
                            wwsNew(121) = Trim(Str(Val(wwsNew(121)) + ww1(121)))
                            wwsNew(122) = Trim(Str(Val(wwsNew(122)) + ww1(122)))
                        End If

                    ElseIf F10Cliente = 694 Then

                        ww1(120) = 0
                        ww1(121) = 0
                        ww1(122) = 0
                        wwsNew(120) = ""
                        wwsNew(121) = ""
                        wwsNew(122) = ""

                        Call Leitura_TabTotal(xRow_CAD("registro"), 0, 0, "N", "folha DESC")
                        If xTabTOTAL.Rows.Count > 0 Then
                            For Z2 = 0 To xTabTOTAL.Rows.Count - 1
                                xRow_TOTAL = xTabTOTAL.Rows(Z2)
                                x = 0
                                If xRow_TOTAL("folha") = 202103 Then x = 1
                                If xRow_TOTAL("folha") = 202102 Then x = 2
                                If xRow_TOTAL("folha") = 202101 Then x = 3

                                If x > 0 Then
                                    ww1(119 + x) = ww1(119 + x) + xRow_TOTAL("valor_base_inss2")
                                End If
                            Next Z2

                            wwsNew(120) = Trim(Str(Val(wwsNew(120)) + ww1(120)))
                            wwsNew(121) = Trim(Str(Val(wwsNew(121)) + ww1(121)))
                            wwsNew(122) = Trim(Str(Val(wwsNew(122)) + ww1(122)))
                        End If

                    ElseIf F10Cliente = 1800 Then
                        ww1(120) = 0
                        ww1(121) = 0
                        ww1(122) = 0

                        Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), 0, 0, 0, "", 0, "", -1, "folha DESC")
                        If xTabMOV.Rows.Count > 0 Then
                            For Z2 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(Z2)
                                x = 0

                                If xRow_MOV("folha") = 202103 Then x = 1
                                If xRow_MOV("folha") = 202102 Then x = 2
                                If xRow_MOV("folha") = 202101 Then x = 3
                                k = xRow_MOV("verba")
                                If x > 0 Then
                                    If k = 30 Or k = 303 Or k = 1112 Then
                                        ww1(119 + x) = ww1(119 + x) + xRow_MOV("valor")
                                    End If
                                End If
                            Next Z2

                            wwsNew(120) = Trim(Str(Val(wwsNew(120)) + ww1(120)))
                            wwsNew(121) = Trim(Str(Val(wwsNew(121)) + ww1(121)))
                            wwsNew(122) = Trim(Str(Val(wwsNew(122)) + ww1(122)))
                        End If
                    Else
                        ww1(120) = 0
                        ww1(121) = 0
                        ww1(122) = 0

                        Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), 0, 0, 0, "N", 0, "", -1, "folha DESC")
                        If xTabMOV.Rows.Count > 0 Then
                            For Z2 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(Z2)
                                x = 0

                                If xRow_MOV("folha") = 202103 Then x = 1
                                If xRow_MOV("folha") = 202102 Then x = 2
                                If xRow_MOV("folha") = 202101 Then x = 3
                                k = xRow_MOV("verba")
                                If x > 0 Then
                                    If k = 31 Or k = 32 Then
                                        ww1(119 + x) = ww1(119 + x) + xRow_MOV("valor")
                                    End If
                                End If
                            Next Z2

                            wwsNew(120) = Trim(Str(Val(wwsNew(120)) + ww1(120)))
                            wwsNew(121) = Trim(Str(Val(wwsNew(121)) + ww1(121)))
                            wwsNew(122) = Trim(Str(Val(wwsNew(122)) + ww1(122)))
                        End If
                    End If

                    ' Any month that ends up zero or empty falls back to the registered salary
                    ' salariow. So a new employee with no payroll rows still gets three equal
                    ' values.
                    If Val(wwsNew(120)) = 0 Then wwsNew(120) = Trim(Str(xRow_CAD("salariow")))
                    If Val(wwsNew(121)) = 0 Then wwsNew(121) = Trim(Str(xRow_CAD("salariow")))
                    If Val(wwsNew(122)) = 0 Then wwsNew(122) = Trim(Str(xRow_CAD("salariow")))

                    ' The salaries in reais ("2500,00"), as the other money columns of the layout.
                    For Z1 = 120 To 122
                        Call PONTUA(Val(wwsNew(Z1)), 2)
                        wwsNew(Z1) = Replace(wwsNew(1), ".", "")
                    Next Z1
                    ' The tabreg row is inserted before the line is printed. Gravacao_BEM_Registro
                    ' uses only wwsNew(131) and (132), which lie outside the columns 101 to 122
                    ' written here.
                    Call Gravacao_BEM_Registro()

                    ' Starting the line with vbCrLf separates it from the header or the previous
                    ' line, because Print writes no line break. The file therefore ends without a
                    ' trailing newline.
                    A03 = vbCrLf
                    For Z1 = 101 To 122 - 1
                        A03 = A03 & wwsNew(Z1) & ";"
                    Next Z1
                    A03 = A03 & RTrim(wwsNew(122))
                    ' A01 counts the header and the data lines. A value above zero at the end
                    ' picks the success message.
                    A01 = A01 + 1
                    Print(30, RTrim(A03))
                End If
            Next A00
        End If
        Finally
        ' The flag reset, the file close and the clearing of the processing notice happen even
        ' when an exception leaves the loop.
        db_Flag = 0
        FileClose(30)
        Call EvitaDUP_Aviso_em_Processamento(0, "")
        End Try
        ' The database access is closed after channel 30 has been closed.
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
Saida2:
        ' Message 0090 names the folder when anything was written; otherwise message 0900 is
        ' shown.
        If A01 > 0 Then
            Call MSGBOX_ROTINA("0090", "Arquivo BEM - Covid19" & vbLf & vbLf & "Arquivo foi Gravado na pasta C:\Lannelor_Covid19")
        Else
            Call MSGBOX_ROTINA("0900", "Arquivo BEM - Covid19")
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' The agreement of the employee in xRow_CAD as the BEM listing, Interromper, Cancelar and the
    ''' calculation read it: a reduction is TABREG 19 (op2 and motivo = the percent, ref1 = the salary), a
    ''' suspension TABREG 6 with campotxt16 X (motivo = the months); data1i is the agreement's date
    ''' and data1f the first day after its days.
    ''' </summary>
    Private Sub Gravacao_BEM_Registro()
        ' The agreement date digits from lbl406b are reordered as characters 5-8, 3-4 and 1-2, so
        ' "15042021" becomes "20210415" for data1i.
        Call Texto_NumeroTotal(Trim(Frm400x.lbl406b.Text))
        wwsNew(131) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        wwsNew(132) = "0"
        ' data1f stays "0" when lbl408b is zero or not numeric. Otherwise Data_Xdias_Data adds the
        ' days to data1i and its result is read from wd.
        If Val(Frm400x.lbl408b.Text) > 0 Then
            Call Data_Xdias_Data(wwsNew(131), Val(Frm400x.lbl408b.Text), "I")
            wwsNew(132) = wd
        End If
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "0" Then
            SQLTEXTO = "INSERT INTO tabreg (datagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, campotxt16, motivo, os, empresa, comentario) VALUES (?, ?, ?, ?, 6, 1, ?, ?, '0', '0', 'X', ?, ?, ?, 'BEM - SUSPENSAO DO CONTRATO')"
            ' For a suspension, motivo is the whole number of 30-day months: 60 days gives 2, 90
            ' gives 3 and 45 gives 1.
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, AcessoFixo_TabUSU, xRow_CAD("registro"), FolhaUSU, wwsNew(131), wwsNew(132), Int(Val(Frm400x.lbl408b.Text) / 30), nOS, Empresa_Codigo)
        Else
            SQLTEXTO = "INSERT INTO tabreg (datagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, motivo, os, empresa, comentario) VALUES (?, ?, ?, ?, 19, ?, ?, ?, '0', '0', ?, ?, ?, ?, 'BEM - REDUCAO')"
            ' For a reduction, the percent from lbl407b fills both op2 and motivo, and ref1 takes
            ' the employee's salariow.
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, AcessoFixo_TabUSU, xRow_CAD("registro"), FolhaUSU, Val(Frm400x.lbl407b.Text), wwsNew(131), wwsNew(132), xRow_CAD("salariow"), Val(Frm400x.lbl407b.Text), nOS, Empresa_Codigo)
        End If
        ' One log entry per inserted agreement records the employee and the type and date labels.
        Call Gravacao_LOG(wwTimer3x, xRow_CAD("registro"), "BEM: " & Frm400x.lbl405b.Text & " em " & Frm400x.lbl406b.Text)
    End Sub

End Module
