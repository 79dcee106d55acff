' Builds the Seguro-Desemprego data for each chosen employee whose situacao is D, and either
' prints it as a requerimento or writes it to a fixed-width random-access file. For each employee,
' Gravacao_Seguro_Desemprego reads the record, works out three salaries and the months worked, and
' fills a TypeSegReg01. In web mode the file gets one header, one record 01 per employee and one
' trailer 99 whose count matches the records written. Otherwise the lines go to the shared mLinhas
' buffer for the print form. The shared scratch array wwsNew carries results between helper calls,
' so each value is copied out before the next call.
Partial Module SR_Rescisao

    ''' <summary>
    ''' Seguro-Desemprego of each dismissed employee chosen in Frm400 (lines 2 and 3): 2-3-8 prints
    ''' the requerimento's data on the form (line 5 the blank lines and line 6 the spaces before
    ''' it), 2-3-W writes the file for the Empregador Web (SEGURO_DESEMPREGO.SD in line 12's folder:
    ''' header, a record 01 a employee, trailer 99). The three last salaries are lines 8 to 10 when
    ''' typed, else the earnings of the three payrolls before the dismissal's (tabtotal N); the
    ''' months worked are those of the last 36 up to the dismissal; line 7 says whether the last six
    ''' were paid; the notice is indemnified as the termination reckons it.
    ''' </summary>
    Public Sub Gravacao_Seguro_Desemprego()

        ' Pushes this routine onto the LocalPro trace stack; every exit passes Final_SD, where it
        ' is popped.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Gravacao_Seguro_Desemprego"

        Dim wWeb As Boolean = (Opcao = "RESCISAO_SEGURO_DESEMPREGO_WEB")
        Dim wReg As TypeSegReg01
        Dim wFim As TypeSegReg99
        Dim wFile As String = ""
        Dim wSalarios(3) As Long
        Dim wFolha As Long
        Dim iR As Integer
        Dim iSal As Integer
        Dim wQtd As Integer = 0
        Dim wMargem As String = Space(Math.Max(0, Val(Frm400x.lbl406b.Text)))

        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha os Funcionários na Linha 2 ou 3")
            GoTo Final_SD
        End If
        If wWeb Then
            If Not System.IO.Directory.Exists(RTrim(Frm400x.lbl412b.Text)) Then
                wwsNew(1) = Frm400x.lbl412b.Text
                Call MSGBOX_ROTINA("0032", "GRAVAÇÃO DO ARQUIVO DO SEGURO-DESEMPREGO") : ERRO = "E"
                GoTo Final_SD
            End If
            wFile = RTrim(Frm400x.lbl412b.Text) & "SEGURO_DESEMPREGO.SD"
            ' Closing unit 31 first lets the old file be deleted; a fresh file keeps records from
            ' an earlier, longer run from staying past the new trailer.
            FileClose(31) : If System.IO.File.Exists(wFile) Then Kill(wFile)
            FileOpen(31, wFile, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(SegDH))
            SegDH.TipoReg = "00"
            ' Only the first digit of cnpj_tipo is kept and a 0 becomes 1, so an empty field also
            ' ends up as "1".
            SegDH.TipoI = Left(Rescisao_Num(xRow_EMP("cnpj_tipo") & "", 1).Replace("0", "1"), 1)
            SegDH.CNPJ = Rescisao_Num(xRow_EMP("cnpj") & "", 14)
            SegDH.Versao_Layout = "001"
            SegDH.Brancos280 = Space(280)
            SegDH.Final = vbCrLf
            ' FilePut without a record number writes at the next position, so records follow in
            ' call order.
            FilePut(31, SegDH)
        Else
            Cabec0 = 999
            ' Starts the print buffer empty before any employee's lines are added.
            ELmLinhas = 0
        End If

        ' Loads xtabFuncao once for the CBO lookup done for every employee.
        Call Leitura_TabFuncao(0)
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            ' A failed read skips only this employee; the cleared flag lets the rest go on.
            If ERRO = "E" Then ERRO = "" : Continue For
            If Rescisao_Campo("situacao") <> "D" Then Continue For
            ' Only employees that pass both checks are counted, and this count becomes the trailer
            ' total.
            wQtd += 1

            ' The salaries: typed in lines 8 (3 months before), 9 and 10 (the last), else read.
            wFolha = Val(Mid(Rescisao_Campo("datademissao"), 1, 6))
            For iSal = 1 To 3
                ' Steps back one payroll per pass; for a January value AAAA01, subtracting 89
                ' gives (AAAA−1)12, since −100 + 11 = −89.
                wFolha = IIf(wFolha Mod 100 = 1, wFolha - 89, wFolha - 1)
                If iSal = 1 Then Call Texto_Numero(Frm400x.lbl410b.Text)
                If iSal = 2 Then Call Texto_Numero(Frm400x.lbl409b.Text)
                If iSal = 3 Then Call Texto_Numero(Frm400x.lbl408b.Text)
                wSalarios(iSal) = Val(CampoNumero)
                ' A zero or blank typed salary is read from that payroll's normal total; with no
                ' row it stays 0.
                If wSalarios(iSal) = 0 Then
                    Call ACCESS_DATASET("SELECT * FROM tabtotal WHERE registro = ? AND folha = ? AND folhatipo = 'N'", "tabtotal", "FOLHAnnn", xRow_CAD("registro"), wFolha)
                    If xTabTotal.Rows.Count > 0 Then wSalarios(iSal) = Val(xTabTotal.Rows(0)("valor_proventos") & "")
                End If
            Next

            ' Fills wwsNew with the address parts, which are read at once because Rescisao_Alfa
            ' also overwrites wwsNew(1).
            Call Linha_Endereco_Tabreg(1)
            wReg.TipoReg = "01"
            wReg.CPF = Rescisao_Num(Rescisao_Campo("cpf"), 11)
            wReg.Nome = Rescisao_Alfa(Rescisao_Campo("nome"), 40)
            wReg.Logradouro = Rescisao_Alfa(RTrim(wwsNew(91)) & " " & RTrim(wwsNew(2)), 40)
            wReg.Complemento = Rescisao_Alfa(wwsNew(3), 16)
            wReg.CEP = Rescisao_Num(wwsNew(6), 8)
            wReg.UF = Rescisao_Alfa(wwsNew(7), 2)
            wReg.DDD = Rescisao_Num(Mid(wwsNew(10), 1, 2), 2)
            ' wwsNew(10) holds DDD then number; Rescisao_Num keeps the rightmost 8 digits, so
            ' "11987654321" gives "87654321".
            wReg.Telefone = Rescisao_Num(Mid(wwsNew(10), 3), 8)
            wReg.NomeMae = Rescisao_Alfa(Rescisao_Campo("nomemae"), 40)
            wReg.PIS = Rescisao_Num(Rescisao_Campo("pis"), 11)
            wReg.CTPS_NUMERO = Rescisao_Num(Rescisao_Campo("ctps_numero"), 8)
            wReg.CTPS_SERIE = Rescisao_Num(Rescisao_Campo("ctps_serie"), 5)
            wReg.CTPS_UF = Rescisao_Alfa(Rescisao_Campo("ctps_uf"), 2)
            ' Zeros stay when no function matches; if several match, the last one wins.
            wReg.CBO = New String("0"c, 6)
            For Each wRowF As DataRow In xtabFuncao.Rows
                If Val(wRowF("acesso") & "") = Val(Rescisao_Campo("funcaow")) Then wReg.CBO = Rescisao_Num(wRowF("cbo") & "", 6)
            Next
            wReg.DataAdmissao = Rescisao_Data(Rescisao_Campo("dataadmissao"))
            wReg.DataDemissao = Rescisao_Data(Rescisao_Campo("datademissao"))
            ' Only a value starting with F gives "2"; anything else, including blank, gives "1".
            wReg.Sexo = IIf(UCase(Left(Rescisao_Campo("sexo"), 1)) = "F", "2", "1")
            wReg.GrauInstrucao = Rescisao_Num(Rescisao_Campo("grauinstrucao"), 2)
            wReg.DataNascimento = Rescisao_Data(Rescisao_Campo("datanascimento"))
            ' Int drops fractional hours, so 44.5 becomes 44.
            wReg.HorasTrabalhada = Rescisao_Num(Int(Val(Rescisao_Campo("horastrabsemanaw"))), 2)
            ' iSal 3 is the payroll furthest back, so it is the antepenúltimo.
            wReg.Salario_AntePenultimo = Rescisao_Num(wSalarios(3), 10)
            wReg.Salario_Penultimo = Rescisao_Num(wSalarios(2), 10)
            wReg.Salario_Ultimo = Rescisao_Num(wSalarios(1), 10)
            Call Data_Qtd_AnoMes_Entre_2Datas(Rescisao_Campo("dataadmissao"), Rescisao_Campo("datademissao"), "II", "S")
            ' Years, months and days come back in wwsNew(1..3); 15 days or more count as a month.
            ' Example: 2 years, 5 months, 20 days gives 24 + 5 + 1 = 30, and anything above 36 is
            ' capped at 36.
            wReg.QtdMesesTrab = Rescisao_Num(Math.Min(36, Val(wwsNew(1)) * 12 + Val(wwsNew(2)) + IIf(Val(wwsNew(3)) >= 15, 1, 0)), 2)
            wReg.Recebeu6Ultimos = IIf(Mid(UCase(Frm400x.lbl407b.Text), 1, 1) = "N", "2", "1")
            wReg.AvisoPrevIndenizado = IIf(Rescisao_Aviso_Indenizado(), "1", "2")
            wReg.Banco = Rescisao_Num(Rescisao_Campo("banco_numerow"), 3)
            wReg.Agencia = Rescisao_Num(Rescisao_Campo("banco_agenciaw"), 4)
            wReg.AgenciaDV = Rescisao_Alfa(Rescisao_Campo("banco_agenciadvw"), 1)
            wReg.Brancos28 = Space(28)
            wReg.Final = vbCrLf

            If wWeb Then
                ' In web mode the record goes to the file and the printed lines are skipped.
                FilePut(31, wReg)
                Continue For
            End If
            ' Every employee after the first starts on a new page.
            If wQtd > 1 Then ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            For iSal = 1 To Val(Frm400x.lbl405b.Text)
                ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Next
            ELmLinhas += 1 : mLinhas(ELmLinhas) = wMargem & "REQUERIMENTO DO SEGURO-DESEMPREGO - " & RTrim(xRow_EMP("razaosocial"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = wMargem & "Nome: " & RTrim(wReg.Nome) & "   Mãe: " & RTrim(wReg.NomeMae)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = wMargem & "Endereço: " & RTrim(wReg.Logradouro) & " " & RTrim(wReg.Complemento) & "   CEP: " & wReg.CEP & "   UF: " & wReg.UF & "   Fone: " & wReg.DDD & " " & wReg.Telefone
            ELmLinhas += 1 : mLinhas(ELmLinhas) = wMargem & "PIS: " & wReg.PIS & "   CPF: " & wReg.CPF & "   CTPS: " & wReg.CTPS_NUMERO & " " & wReg.CTPS_SERIE & " " & wReg.CTPS_UF & "   CBO: " & wReg.CBO
            ELmLinhas += 1 : mLinhas(ELmLinhas) = wMargem & "Sexo: " & wReg.Sexo & "   Instrução: " & wReg.GrauInstrucao & "   Nascimento: " & Rescisao_Barras(wReg.DataNascimento) & "   Horas Semanais: " & wReg.HorasTrabalhada
            ELmLinhas += 1 : mLinhas(ELmLinhas) = wMargem & "Admissão: " & Rescisao_Barras(wReg.DataAdmissao) & "   Dispensa: " & Rescisao_Barras(wReg.DataDemissao) & "   Meses Trabalhados (36): " & wReg.QtdMesesTrab
            ' PONTUA leaves its text in wwsNew(1), so each result is copied to slots 21 to 24
            ' before the next call overwrites it.
            Call PONTUA(wSalarios(3), 2) : wwsNew(21) = wwsNew(1)
            Call PONTUA(wSalarios(2), 2) : wwsNew(22) = wwsNew(1)
            Call PONTUA(wSalarios(1), 2) : wwsNew(23) = wwsNew(1)
            Call PONTUA(wSalarios(1) + wSalarios(2) + wSalarios(3), 2) : wwsNew(24) = wwsNew(1)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = wMargem & "Salários: Antepenúltimo " & wwsNew(21) & "   Penúltimo " & wwsNew(22) & "   Último " & wwsNew(23) & "   Soma " & wwsNew(24)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = wMargem & "Recebeu os 6 Últimos Salários: " & IIf(wReg.Recebeu6Ultimos = "1", "SIM", "NÃO") & "   Aviso Prévio Indenizado: " & IIf(wReg.AvisoPrevIndenizado = "1", "SIM", "NÃO") & "   Banco: " & wReg.Banco & " Agência: " & wReg.Agencia & "-" & wReg.AgenciaDV
        Next

        If wWeb Then
            wFim.TipoReg = "99"
            ' wQtd counts only the records 01 written, so the trailer matches the file.
            wFim.QtdTotalReg01 = Rescisao_Num(wQtd, 5)
            wFim.Brancos293 = Space(293)
            wFim.Final = vbLf
            FilePut(31, wFim)
            FileClose(31)
            Call MSGBOX_ROTINA("0090", "Arquivo do Seguro-Desemprego gravado: " & wFile & "  (" & CStr(wQtd) & " Funcionário(s))")
        ElseIf wQtd = 0 Then
            ' Nothing was printed because no chosen employee was dismissed.
            Call MSGBOX_ROTINA("0500", "Rescisão dos Funcionários escolhidos")
        Else
            Cabec1 = "SEGURO-DESEMPREGO"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Seguro-Desemprego"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

Final_SD:
        ' Clamped at zero so an extra pop cannot make the stack index negative.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Digits only, zeros on the left, cut to the size.
    Private Function Rescisao_Num(ByVal wValor As Object, ByVal wTamanho As Integer) As String
        ' Appending "" turns Nothing into an empty string before all non-digits are stripped, so
        ' "123.456.789-09" gives "12345678909".
        Dim wT As String = System.Text.RegularExpressions.Regex.Replace(CStr(wValor & ""), "[^0-9]", "")
        ' Extra digits are cut from the left, keeping the rightmost ones.
        If Len(wT) > wTamanho Then wT = Right(wT, wTamanho)
        ' An empty input comes back as all zeros of the given size.
        Return wT.PadLeft(wTamanho, "0"c)
    End Function

    ' Upper case without accents, blanks on the right, cut to the size.
    Private Function Rescisao_Alfa(ByVal wTexto As String, ByVal wTamanho As Integer) As String
        ' Troca_Cedilha_Acento returns its result in wwsNew(1), which the next line reads.
        Call Troca_Cedilha_Acento(RTrim(wTexto & ""))
        ' Padding with the full size before cutting makes short and empty text exactly wTamanho
        ' long.
        Return Left(UCase(Trim(wwsNew(1) & "")) & Space(wTamanho), wTamanho)
    End Function

    ' AAAAMMDD -> DDMMAAAA.
    Private Function Rescisao_Data(ByVal wData As String) As String
        ' A zero or empty date gives eight zeros instead of reordered zeros; otherwise 12345678
        ' becomes 78563412.
        Dim wD As String = Rescisao_Num(wData, 8)
        If Val(wD) = 0 Then Return New String("0"c, 8)
        Return Mid(wD, 7, 2) & Mid(wD, 5, 2) & Mid(wD, 1, 4)
    End Function

    ' DDMMAAAA -> DD/MM/AAAA.
    Private Function Rescisao_Barras(ByVal wData As String) As String
        ' Expects the DDMMAAAA text from Rescisao_Data, so 78563412 becomes 78/56/3412.
        Return Mid(wData, 1, 2) & "/" & Mid(wData, 3, 2) & "/" & Mid(wData, 5, 4)
    End Function

End Module
