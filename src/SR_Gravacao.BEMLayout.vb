' Builds a semicolon-separated CSV for the BEM Covid-19 program from values typed on Frm400x and
' the employee table. The routine first checks the form fields, showing one message per failure
' and collecting them in ERRO, and returns before opening any file if any check failed. It then
' reads tabcad and writes one header line plus one line per selected active employee to file
' number 30. The three salary columns come from TabTotal, adjusted by client-specific sums, with
' the registered salary as fallback. Module-level state (wwsNew, ww1, CampoNumero, CampoZero,
' Resultado, the xTab/xRow pairs) passes values between helpers and this routine, so each helper
' call must run before its output is read.
Partial Module SR_Gravacao

    Public Sub Gravacao_BEM_Covid19_Layout1()
        ' ELLocal and LocalPro work as a stack of running routine names; both normal exits below
        ' pop it again, never letting it drop under zero.
        ELLocal += 1
        LocalPro(ELLocal) = "Gravacao_BEM_Covid19_Layout1"

        Dim I2 As Int16 = 0
        Dim i1 As Int16 = 0
        Dim sg As Int16
        Dim Linha As String
        Dim r1 As Int16 = 0

        ERRO = ""


        ' Checks do not stop at the first failure: each one sets ERRO and shows its own message,
        ' and the decision to abort is taken once after all of them.
        If Trim(Frm400x.lbl405b.Text) = "" Then
            ERRO = "E"
            MsgBox("Linha 5 - Tipo Adesão NÃO INFORMADO", vbInformation, "Mensagem 12771: DEM  NÃO  SERÁ GRAVADO")

        End If

        ' Only when the adhesion type starts with 1 must the percentage be exactly 25, 50 or 70;
        ' type 0 skips this check.
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "1" Then
            w1 = Val(Trim(Frm400x.lbl407b.Text))
            If w1 <> 25 And w1 <> 50 And w1 <> 70 Then
                ERRO = "E"
                MsgBox("Linha 7 - % DIFERENTE DE 25/50/70", vbInformation, "Mensagem 12771: DEM  NÃO  SERÁ GRAVADO")

            End If
        End If

        ' Both type 0 and type 1 reject more than 120 days; a type starting with anything else
        ' skips the day check entirely.
        w1 = Val(Trim(Frm400x.lbl408b.Text))
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "0" Then
            If w1 > 120 Then
                ERRO = "E"
                MsgBox("Linha 8 - MAIOR que  120 dias", vbInformation, "Mensagem 12771: DEM  NÃO  SERÁ GRAVADO")
            End If
        End If
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "1" Then
            If w1 > 120 Then
                ERRO = "E"
                MsgBox("Linha 8 - MAIOR que 120 DIAS", vbInformation, "Mensagem 12771: DEM  NÃO  SERÁ GRAVADO")
            End If
        End If

        Texto_NumeroTotal(Trim(Frm400x.lbl406b.Text))

        ' Resultado is preset so that a DENTRO left by an earlier call cannot pass the range check
        ' if EntreDatas does not overwrite it.
        Resultado = "NII"

        EntreDatas(CampoNumero, "20200401", "20200731")

        If Resultado <> "DENTRO" Then
            ERRO = "E"
            MsgBox("Linha 7 - Data Acordo deve ser 04 ou 07/2020", vbInformation, "Mensagem 12771: DEM  NÃO  SERÁ GRAVADO")
        End If

        ' CampoNumero holds the agreement date as ddmmyyyy, so this reorders it to yyyymmdd for a
        ' numeric comparison; 15072020 becomes 20200715, which passes, while 10072020 becomes
        ' 20200710 and fails.
        w1s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        If w1s < 20200714 Then
            ERRO = "E"
            MsgBox("Linha 7 - Data Acordo deve ser Igual ou Maior 14/07/2020", vbInformation, "Mensagem 12771: DEM  NÃO  SERÁ GRAVADO")
        End If

        ' Any failed check aborts here, after popping the routine name, so no folder, file or
        ' database work happens.
        If ERRO = "E" Then
            ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If


        ' Loads every tabcad row ordered by registro into xTabCAD, which the main loop walks.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro" : Leitura_TABCAD()
        Call ZeroAntes(F10CliN, 6)


        'ARQUIVO COVID19 - PROVISORIO
        '----------------------------
        wwsNew(100) = Trim(Frm400x.lbl431b.Text)
        wwsNew(100) = "C:\LANNELOR_Covid19\"
        ' Creates the output folder on first use; later runs reuse it.
        If System.IO.Directory.Exists(RTrim(wwsNew(100))) = False Then
            wwsNew(2) = RTrim(wwsNew(100)) : MkDir(wwsNew(2))
        End If

        ' The busy flag and processing notice are undone in the Finally block, so they are cleared
        ' even if writing fails.
        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento(1, "Gravação Arquivo para BEM Benefício Extraordinários Mensal")

        wwsNew(1) = "COVID19_"
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "0" Then wwsNew(1) += "SUSPENSAO_"
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "1" Then wwsNew(1) += "REDUCAO_"

        ' The name holds the adhesion type, company code, first 15 characters of the company name,
        ' HOJE and the time; with time text 09:05:30, characters 1-2, 4-5 and 7-8 give
        ' _as_090530.CSV.
        Arquivo = wwsNew(100) & wwsNew(1) & "Empresa_" & Empresa_Codigo & "_" & Trim(Mid(xRow_EMP("razaosocial"), 1, 15)) & "_" & HOJE & "_as_" _
            & Mid(TimeOfDay, 1, 2) & Mid(TimeOfDay, 4, 2) & Mid(TimeOfDay, 7, 2) & ".CSV"

        Try
        ' Closing file number 30 first releases any handle left on that number; Output mode then
        ' truncates a file of the same name.
        FileClose(30)
        FileOpen(30, Arquivo, OpenMode.Output)

        Call Pbar1_Prepara(xTabCAD.Rows.Count - 1)


        If xTabCAD.Rows.Count > 0 Then

            Call Pbar1_Prepara(xTabCAD.Rows.Count)

            For I2 = 0 To xTabCAD.Rows.Count - 1

                Call Pbar1_Rotina()

                ' Each row starts selected; a situacao of D drops it.
                OK = 1
                xRow_CAD = xTabCAD.Rows(I2)

                If xRow_CAD("situacao") = "D" Then OK = 0

                Acesso_TabCAD = xRow_CAD("registro")

                ' When a selection list exists, a row is kept only if its registro equals the
                ' number in the first six characters of some mselREG entry.
                If OK = 1 And ELselREG > 0 Then
                    OK = 0
                    For i1 = 1 To ELselREG
                        If xRow_CAD("registro") = Val(RTrim(Mid(mselREG(i1), 1, 6))) Then
                            OK = 1
                            Exit For
                        End If
                    Next
                End If

                ' The header is written on the first pass only; sg then counts the header as well
                ' as employee lines.
                If sg = 0 Then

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

                    ' Fields 101 to 122 are joined with semicolons and no trailing separator,
                    ' giving 22 columns.
                    Linha = ""
                    For z1 = 101 To 121
                        Linha = Linha & wwsNew(z1) & ";"
                    Next
                    Linha = Linha & wwsNew(122)
                    sg += 1
                    PrintLine(30, Linha)


                End If


                If OK = 1 Then

                    If r1 = 0 Then r1 = 1

                    ' Clears every work slot so no value from the previous employee leaks into
                    ' this line.
                    For z1 = 101 To 199 : wwsNew(z1) = "" : Next

                    wwsNew(101) = xRow_EMP("cnpj_tipo") ''Tipo Inscricao
                    wwsNew(102) = xRow_EMP("cnpj") ''CNPJ/CEI
                    wwsNew(103) = "" ''CNO
                    ' Dates are stored as yyyymmdd and written as quoted dd/mm/yyyy, so 20190315
                    ' becomes '15/03/2019'.
                    wwsNew(104) = "'" & Mid(xRow_CAD("dataadmissao"), 7, 2) & "/" & Mid(xRow_CAD("dataadmissao"), 5, 2) & "/" & Mid(xRow_CAD("dataadmissao"), 1, 4) & "'" 'DATA ADMISSAO
                    wwsNew(105) = xRow_CAD("cpf") 'CPF
                    wwsNew(106) = xRow_CAD("pis") 'PIS
                    wwsNew(107) = "'"c + xRow_CAD("nome") + "'"c 'NOME
                    wwsNew(108) = "'"c + xRow_CAD("nomemae") + "'"c 'MAE
                    wwsNew(109) = "'" & Mid(xRow_CAD("datanascimento"), 7, 2) & "/" & Mid(xRow_CAD("datanascimento"), 5, 2) & "/" & Mid(xRow_CAD("datanascimento"), 1, 4) & "'"

                    wwsNew(110) = Mid(Frm400x.lbl405b.Text, 1, 1) ''Tipo Adesao
                    ' Recomputed for each employee because the account conversion further down
                    ' overwrites CampoNumero.
                    Texto_NumeroTotal(Trim(Frm400x.lbl406b.Text))
                    wwsNew(111) = "'" & Mid(CampoNumero, 1, 2) & "/" & Mid(CampoNumero, 3, 2) & "/" & Mid(CampoNumero, 5, 4) & "'" 'data acordo
                    wwsNew(112) = Trim(Frm400x.lbl407b.Text) ''percentual
                    If wwsNew(112) = "" Then wwsNew(112) = ""
                    ' A lbl408b value of 1, 2 or 3 sets 30, 60 or 90 days; any other value leaves
                    ' the column empty from the reset.
                    If Frm400x.lbl408b.Text = "1" Then wwsNew(113) = "30"
                    If Frm400x.lbl408b.Text = "2" Then wwsNew(113) = "60"
                    If Frm400x.lbl408b.Text = "3" Then wwsNew(113) = "90"

                    'conta bb
                    If Trim(xRow_CAD("banco_contaw")) <> "" And Val(Trim(xRow_CAD("banco_contaw"))) <> 0 Then
                        ' Bank number is zero-padded to 3 digits and agency to 4; the account
                        ' keeps only its digits and is padded to 12, so 12345-6 becomes
                        ' 000000123456.
                        Call ZeroAntes(xRow_CAD("banco_numerow"), 3) : wwsNew(114) = CampoZero
                        Call ZeroAntes(xRow_CAD("banco_agenciaw"), 4) : wwsNew(115) = CampoZero
                        wwsNew(116) = " "
                        Texto_NumeroTotal((xRow_CAD("banco_contaw"))) : Call ZeroAntes(Val(CampoNumero), 12) : wwsNew(117) = CampoZero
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

                    If wwsNew(114) = "0" Then wwsNew(114) = ""

                    ' Maps account types 1 and 4 to 0 and 2 and 3 to 1; this order matters, since
                    ' checking 2 before 1 would turn a 2 into 1 and then into 0.
                    If wwsNew(119) = "1" Then wwsNew(119) = "0"
                    If wwsNew(119) = "2" Then wwsNew(119) = "1"
                    If wwsNew(119) = "3" Then wwsNew(119) = "1"
                    If wwsNew(119) = "4" Then wwsNew(119) = "0"


                    ' Totals are read newest first. March, February and January 2020 always land
                    ' in columns 120, 121 and 122. Months after March 2020 are skipped, and any
                    ' other month takes its position in the sequence. The loop stops once column
                    ' 122 is filled.
                    Leitura_TabTotal(xRow_CAD("registro"), 0, 0, "", "folha DESC")

                    If xTabTOTAL.Rows.Count > 0 Then

                        x = 0

                        For z1 = 0 To xTabTOTAL.Rows.Count - 1

                            xRow_TOTAL = xTabTOTAL.Rows(z1)

                            If xRow_TOTAL("folha") > 202003 Then Continue For

                            x += 1

                            If xRow_TOTAL("folha") = 202003 Then x = 1
                            If xRow_TOTAL("folha") = 202002 Then x = 2
                            If xRow_TOTAL("folha") = 202001 Then x = 3

                            ' Str puts a leading blank before non-negative values; the
                            ' Trim(Str(Val(...))) lines below remove it when they rebuild a
                            ' column.
                            wwsNew(119 + x) = Str(xRow_TOTAL("valor_salario"))

                            If x = 3 Then Exit For

                        Next

                    End If







                    'ATENCAO BB - AQUI ATENCAO BB NO ARQUIVO

                    '956.548               SUBST. DE SALARIO MATERNIDADE              1159
                    '956.564               DSR SOBRE SUBST. DE SALARIO MATERNIDADE    1112
                    '956.580               SEGURO DE PESSOAL                          1012
                    '956.580               SEGURO DE PESSOAL                            31
                    '956.650               PAGTO FALTAS EM ATRASO                       41
                    '956.880               MULTA CCT.                                 1273

                    If F10Cliente = 616 Then
                        ' Adds the listed verbas from movements of 202003, 202002 and 202001 onto
                        ' columns 120 to 122; a column holding 1500 plus 200.5 in ww1 becomes
                        ' 1700.5.
                        ww1(120) = 0 : ww1(121) = 0 : ww1(122) = 0
                        Leitura_TABMOV(0, 0, xRow_CAD("registro"), 0, 0, 0, "", 0, "", -1, "folha DESC")
                        If xTabMOV.Rows.Count > 0 Then
                            For z2 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(z2)
                                x = 0
                                If xRow_MOV("folha") = 202003 Then x = 1
                                If xRow_MOV("folha") = 202002 Then x = 2
                                If xRow_MOV("folha") = 202001 Then x = 3
                                k = xRow_MOV("verba")
                                If x > 0 Then
                                    If k = 31 Or k = 1159 Or k = 1012 Or k = 1273 Then
                                        ww1(119 + x) += xRow_MOV("valor")
                                    End If
                                End If
                            Next
                            wwsNew(120) = Trim(Str(Val(wwsNew(120)) + ww1(120)))
                            wwsNew(121) = Trim(Str(Val(wwsNew(121)) + ww1(121)))
                            wwsNew(122) = Trim(Str(Val(wwsNew(122)) + ww1(122)))
                        End If

                    ElseIf F10Cliente = 694 Then
                        ww1(120) = 0 : ww1(121) = 0 : ww1(122) = 0
                        ' This branch replaces the salary columns instead of adding to them:
                        ' clearing them makes Val return 0, so each column ends as the month's
                        ' valor_base_inss2 sum alone.
                        wwsNew(120) = "" : wwsNew(121) = "" : wwsNew(122) = ""
                        Leitura_TabTotal(xRow_CAD("registro"), 0, 0, "N", "folha DESC")
                        If xTabTOTAL.Rows.Count > 0 Then
                            For z2 = 0 To xTabTOTAL.Rows.Count - 1
                                xRow_TOTAL = xTabTOTAL.Rows(z2)
                                x = 0
                                If xRow_TOTAL("folha") = 202003 Then x = 1
                                If xRow_TOTAL("folha") = 202002 Then x = 2
                                If xRow_TOTAL("folha") = 202001 Then x = 3
                                If x > 0 Then ww1(119 + x) += xRow_TOTAL("valor_base_inss2")
                            Next
                            wwsNew(120) = Trim(Str(Val(wwsNew(120)) + ww1(120)))
                            wwsNew(121) = Trim(Str(Val(wwsNew(121)) + ww1(121)))
                            wwsNew(122) = Trim(Str(Val(wwsNew(122)) + ww1(122)))
                        End If

                    ElseIf F10Cliente = 1800 Then
                        ' Same accumulation as the first branch, but over verbas 30, 303 and 1112.
                        ww1(120) = 0 : ww1(121) = 0 : ww1(122) = 0
                        Leitura_TABMOV(0, 0, xRow_CAD("registro"), 0, 0, 0, "", 0, "", -1, "folha DESC")
                        If xTabMOV.Rows.Count > 0 Then
                            For z2 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(z2)
                                x = 0
                                If xRow_MOV("folha") = 202003 Then x = 1
                                If xRow_MOV("folha") = 202002 Then x = 2
                                If xRow_MOV("folha") = 202001 Then x = 3
                                k = xRow_MOV("verba")
                                If x > 0 Then
                                    If k = 30 Or k = 303 Or k = 1112 Then
                                        ww1(119 + x) += xRow_MOV("valor")
                                    End If
                                End If
                            Next
                            wwsNew(120) = Trim(Str(Val(wwsNew(120)) + ww1(120)))
                            wwsNew(121) = Trim(Str(Val(wwsNew(121)) + ww1(121)))
                            wwsNew(122) = Trim(Str(Val(wwsNew(122)) + ww1(122)))
                        End If

                    Else
                        ' Default branch: reads movements with the N filter and adds verbas 31 and
                        ' 32 per month.
                        ww1(120) = 0 : ww1(121) = 0 : ww1(122) = 0

                        Leitura_TABMOV(0, 0, xRow_CAD("registro"), 0, 0, 0, "N", 0, "", -1, "folha DESC")

                        If xTabMOV.Rows.Count > 0 Then

                            For z2 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(z2)
                                x = 0
                                If xRow_MOV("folha") = 202003 Then x = 1
                                If xRow_MOV("folha") = 202002 Then x = 2
                                If xRow_MOV("folha") = 202001 Then x = 3
                                k = xRow_MOV("verba")
                                If x > 0 Then
                                    If k = 31 Or k = 32 Then
                                        ww1(119 + x) += xRow_MOV("valor")
                                    End If
                                End If
                            Next

                            wwsNew(120) = Trim(Str(Val(wwsNew(120)) + ww1(120)))
                            wwsNew(121) = Trim(Str(Val(wwsNew(121)) + ww1(121)))
                            wwsNew(122) = Trim(Str(Val(wwsNew(122)) + ww1(122)))

                        End If

                    End If

                    ' Any month still at zero, from missing totals and movements, falls back to
                    ' the employee's registered salary.
                    If Val(wwsNew(120)) = 0 Then wwsNew(120) = Trim(Str(xRow_CAD("salariow")))
                    If Val(wwsNew(121)) = 0 Then wwsNew(121) = Trim(Str(xRow_CAD("salariow")))
                    If Val(wwsNew(122)) = 0 Then wwsNew(122) = Trim(Str(xRow_CAD("salariow")))

                    Linha = ""
                    For z1 = 101 To 121
                        Linha = Linha & wwsNew(z1) & ";"
                    Next
                    Linha = Linha & wwsNew(122)
                    sg += 1
                    PrintLine(30, Linha)

                End If

            Next


        End If

        Finally
        ' Runs whether or not writing failed, so the busy flag, file handle and processing notice
        ' never stay open.
        db_Flag = 0
        FileClose(30)
        Call EvitaDUP_Aviso_em_Processamento(0, "")
        End Try
        ' The database is closed only after the Try block; an exception escaping it skips this and
        ' the name pop below.
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        ' Because sg counts the header, the saved-file message appears whenever xTabCAD had any
        ' row, even if no employee was selected.
        If sg > 0 Then
            MSGBOX_ROTINA("0090", "Arquivo BEM - Covid19" & vbLf & vbLf & "Arquivo foi Gravado na pasta C:\Lannelor_Covid19")
        Else
            MSGBOX_ROTINA("0900", "Arquivo BEM - Covid19")
        End If

        ' Pops this routine's name on the normal exit, mirroring the push at entry.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
