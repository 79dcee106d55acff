''' <summary>
''' Builds three fixed-width text files: a registration file, a credit file and a pay-slip file.
''' Each family has a header routine that opens the module-level writer `file`, record routines the
''' caller repeats per company or employee, and a trailer that writes the last record without a line
''' break, closes the file and calls Load_Frm200. Every record is built by filling wRS(1..EL) and
''' joining the pieces into w1s, so the caller must keep the order header, records, trailer. NumSeq
''' numbers each record, Total sums credit amounts, and ww1(21), ww1(31), ww1(32) and ww1(33) count
''' record types for TrailerL. Detalhe1 loads xRow_REG, which Detalhe2 and Detalhe3 read.
''' </summary>
Module SR_BancoMentore

    ''' <summary>
    ''' Ends the credit file with a "31" record that holds the detail count, Total and its own
    ''' sequence number, then puts the total line on the report and closes the file.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Credito_Trailer()

        ' Each routine pushes its name onto LocalPro at ELLocal on entry and pops it on exit, and
        ' the pop is clamped at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_Trailer"

        wRS(1) = "31"
        ' Credito_Header sets NumSeq to 1 and each written detail adds 1, so NumSeq - 1 is the
        ' detail count. With three details NumSeq is 4 and this field gets 3, and the trailer then
        ' takes sequence 5.
        ZeroAntes(NumSeq - 1, 8)
        wRS(2) = CampoZero

        ' Total is the sum of Valor from every written detail, placed in a 10-wide field.
        ZeroAntes(Total, 10)
        wRS(3) = CampoZero
        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 8)
        wRS(4) = CampoZero

        EL = 4
        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        ' PONTUA leaves its text in wwsNew(1). The 53 blanks match the detail report line (6 for
        ' registro, 5 for " - ", 42 for the name), so the total lines up under the VALOR column.
        PONTUA(Total, 2)
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(53) + Space(15 - Len(wwsNew(1))) + wwsNew(1)

        Imprimir_Frm400_Menu_Preferencias()

        file.Flush()
        ' Write is used instead of WriteLine, so the file ends without a line break after the
        ' trailer.
        file.Write(w1s)
        file.Close()

        Load_Frm200()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes one "21" credit record for the current xRow_CAD employee, but only when the amount
    ''' found is positive. It also adds that amount to Total and a line to the report.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Credito_Detalhe()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BancoMentore_Credito_Detalhe"

        wRS(1) = "21"
        wRS(2) = CStr(xRow_CAD("cpf"))

        ' The first character of lbl409b picks the source. 1, 2 and 6 take valor_liquido from the
        ' totals of type "N", "F" and "R". 4 and 5 take the movement value of verba 161 or 162,
        ' trying type "A" before "N". Any other character leaves Valor at 0.
        y = Val(Mid(Frm400x.lbl409b.Text, 1, 1))
        ' Valor is an Integer, so the amount read is converted to a whole number when assigned.
        Dim Valor As Integer = 0
        If y = 1 Then
            Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "N", "")
            If xTabTOTAL.Rows.Count > 0 Then
                xRow_TOTAL = xTabTOTAL.Rows(0)
                Valor = xRow_TOTAL("valor_liquido")
            End If
        ElseIf y = 2 Then
            Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "F", "")
            If xTabTOTAL.Rows.Count > 0 Then
                xRow_TOTAL = xTabTOTAL.Rows(0)
                Valor = xRow_TOTAL("valor_liquido")
            End If
        ElseIf y = 4 Then
            Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 161, "A", 0, "", -1, "")
            If xTabMOV.Rows.Count > 0 Then
                xRow_MOV = xTabMOV.Rows(0)
                Valor = xRow_MOV("valor")
            Else
                Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 161, "N", 0, "", -1, "")
                If xTabMOV.Rows.Count > 0 Then
                    xRow_MOV = xTabMOV.Rows(0)
                    Valor = xRow_MOV("valor")
                End If

            End If
        ElseIf y = 5 Then
            Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 162, "A", 0, "", -1, "")
            If xTabMOV.Rows.Count > 0 Then
                xRow_MOV = xTabMOV.Rows(0)
                Valor = xRow_MOV("valor")
            Else

                Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 162, "N", 0, "", -1, "")
                If xTabMOV.Rows.Count > 0 Then
                    xRow_MOV = xTabMOV.Rows(0)
                    Valor = xRow_MOV("valor")
                End If

            End If
        ElseIf y = 6 Then
            Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "R", "")
            If xTabTOTAL.Rows.Count > 0 Then
                xRow_TOTAL = xTabTOTAL.Rows(0)
                Valor = xRow_TOTAL("valor_liquido")
            End If

        End If

        ' When chk410 is checked, every employee gets amount 1 whatever the source held, including
        ' employees with no rows.
        If Frm400x.chk410.Checked = True Then
            Valor = 1
        End If

        ' A zero or negative amount writes nothing and leaves NumSeq and Total alone, so sequence
        ' numbers stay contiguous.
        If Valor > 0 Then

            ZeroAntes(Valor, 10)
            wRS(3) = CampoZero
            Total = Total + Valor

            wRS(4) = Space(7)
            wRS(5) = Space(50)
            wRS(6) = Space(40)

            NumSeq = NumSeq + 1
            ZeroAntes(NumSeq, 8)
            wRS(7) = CampoZero

            EL = 7
            w1s = ""
            For z1 = 1 To EL
                w1s = w1s + wRS(z1)
            Next

            file.WriteLine(w1s)

            PONTUA(Valor, 2)

            ' The report line is registro in 6 columns, "  -  ", the name padded to 42 and the
            ' amount right-aligned in 15. The name and the amount text must fit those widths,
            ' because Space raises an error for a negative count.
            ZeroAntes(xRow_CAD("registro"), 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = CampoZero + "  -  " + RTrim(xRow_CAD("nome")) + Space(42 - Len(RTrim(xRow_CAD("nome")))) + Space(15 - Len(wwsNew(1))) + wwsNew(1)
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Starts the registration file at the path already in Arquivo, replacing any existing file,
    ''' and writes the "11" header with today's date, the time and sequence 1.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Cadastro_Header()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_Header"

        ERRO = ""

        NumSeq = 0

        ' cria arquivo
        If Not System.IO.File.Exists(Arquivo) Then
        Else
            Kill(Arquivo)
        End If

        'Usar New System.Text.UTF8Encoding(False)
        file = My.Computer.FileSystem.OpenTextFileWriter(Arquivo, False, New System.Text.UTF8Encoding(False))

        wRS(1) = "11"
        wRS(2) = "002"
        wRS(3) = "00000"
        wRS(4) = HOJE
        ' Takes characters 1-2, 4-5 and 7-8 of the time text. A value shaped like 14:05:09 gives
        ' 140509.
        wRS(5) = Mid(TimeOfDay, 1, 2) + Mid(TimeOfDay, 4, 2) + Mid(TimeOfDay, 7, 2)
        wRS(6) = "0000000"
        wRS(7) = Space(10)

        ' Sequence numbers in this file are 5 wide; in the credit file they are 8 wide.
        NumSeq = 1
        ZeroAntes(NumSeq, 5)
        wRS(8) = CampoZero
        wRS(9) = "00"

        EL = 9
        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0


    End Sub

    ''' <summary>
    ''' Writes the company "21" record from xRow_EMP's cnpj and counts it in ww1(21).
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Cadastro_HeaderL()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_HeaderL"

        wRS(1) = "21"
        wRS(2) = "00000"
        ' Characters 9 to 12 of cnpj are prefixed with "0". A 14-character value 12345678000195
        ' gives "00001".
        wRS(3) = "0" + Mid(xRow_EMP("cnpj"), 9, 4)
        wRS(4) = "J"
        wRS(5) = CStr(xRow_EMP("cnpj"))
        wRS(6) = "00001"

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        wRS(7) = CampoZero
        wRS(8) = "00"
        EL = 8

        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ww1(21) = ww1(21) + 1

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes the "31" personal-data record for xRow_CAD. It also leaves the employee's address row
    ''' in xRow_REG, so it must run before Detalhe2 and Detalhe3 for the same employee.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Cadastro_Detalhe1()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_Detalhe1"

        wRS(1) = "31"
        wRS(2) = "F"
        wRS(3) = "000" + xRow_CAD("cpf")
        'Necessario para igualdade CAD x REG
        ZeroAntes(xRow_CAD("registro"), 6)
        ' registro takes 6 columns followed by 8 blanks, making a 14-wide field.
        wRS(4) = CampoZero + Space(8)
        ' Text fields are trimmed and right-padded to fixed widths. Trimmed values longer than the
        ' width make Space's count negative, which raises an error.
        wRS(5) = Trim(xRow_CAD("nome")) + Space(50 - Len(Trim(xRow_CAD("nome"))))
        wRS(6) = StrDup(15, "0") 'Não tem memória destes campos
        ' A stored date of the form yyyymmdd is reordered to ddmmyyyy.
        wRS(7) = Mid(xRow_CAD("datanascimento"), 7, 2) + Mid(xRow_CAD("datanascimento"), 5, 2) + Mid(xRow_CAD("datanascimento"), 1, 4)
        wRS(8) = Trim(xRow_CAD("nomemae")) + Space(50 - Len(Trim(xRow_CAD("nomemae"))))
        wRS(9) = xRow_CAD("sexo")

        nTabREG = 0
        ' Rows are ordered by acesso descending, so row 0 is the one with the highest acesso. Its
        ' comentario holds fields at fixed character positions, and this record uses positions 108
        ' to 157.
        Leitura_TabREG(CStr(xRow_CAD("registro")), 1, 61, "", "", "", "", "", "", "", "", "", "acesso DESC")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            wRS(10) = Trim(Mid(xRow_REG("comentario"), 108, 50)) + Space(50 - Len(Trim(Mid(xRow_REG("comentario"), 108, 50))))
        Else
            wRS(10) = Space(50)
            ' Without an address record the address fields of Detalhe2 and Detalhe3 go blank.
            xRow_REG = xTabREG.NewRow() : xRow_REG("comentario") = ""
        End If

        wRS(11) = Space(50)

        wRS(12) = Space(2)

        ' Only nationality code 10 gets a name; every other code gives "????". Both are then
        ' padded to 20.
        If xRow_CAD("nacionalidade") = 10 Then
            wRS(13) = "Brasileira"
        Else
            wRS(13) = "????"
        End If
        wRS(13) = Trim(wRS(13)) + Space(20 - Len(Trim(wRS(13))))

        w1s = xRow_CAD("estadocivil")
        ' Codes 3 and 5 both end up as "3", and anything outside 1 to 4 (including blank) becomes
        ' "5". For example, "5" gives "3" and "7" gives "5".
        If w1s = "5" Then w1s = "3"

        If w1s <> "1" And
            w1s <> "2" And
            w1s <> "3" And
            w1s <> "4" Then
            w1s = "5"
        End If

        wRS(14) = w1s
        wRS(15) = Mid(xRow_CAD("id_data"), 7, 2) + Mid(xRow_CAD("id_data"), 5, 2) + Mid(xRow_CAD("id_data"), 1, 4)
        wRS(16) = Trim(xRow_CAD("id_orgao")) + Space(20 - Len(Trim(xRow_CAD("id_orgao"))))
        wRS(17) = "PE"
        wRS(18) = Mid(xRow_CAD("dataadmissao"), 7, 2) + Mid(xRow_CAD("dataadmissao"), 5, 2) + Mid(xRow_CAD("dataadmissao"), 1, 4)
        wRS(19) = Space(16)

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        ' ww1(31) counts these records for the company trailer.
        ww1(31) = ww1(31) + 1
        wRS(20) = CampoZero
        wRS(21) = "00"
        EL = 21

        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes the "32" address record from fixed positions in xRow_REG's comentario: 79-86, 1-40
    ''' (padded to 50), 41-45, 47-66 (padded to 30), the two lookup keys at 67-72 and 73-78, and
    ''' 87-88.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Cadastro_Detalhe2()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_Detalhe2"

        wRS(1) = "32"
        wRS(2) = "F"
        wRS(3) = "000" + xRow_CAD("cpf")
        ZeroAntes(xRow_CAD("registro"), 6)
        wRS(4) = CampoZero + Space(8)
        wRS(5) = "01"
        wRS(6) = Trim(Mid(xRow_REG("comentario"), 79, 8)) + Space(8 - Len(Trim(Mid(xRow_REG("comentario"), 79, 8))))
        wRS(7) = Trim(Mid(xRow_REG("comentario"), 1, 40)) + Space(50 - Len(Trim(Mid(xRow_REG("comentario"), 1, 40))))
        wRS(8) = Trim(Mid(xRow_REG("comentario"), 41, 5)) + Space(5 - Len(Trim(Mid(xRow_REG("comentario"), 41, 5))))
        wRS(9) = Trim(Mid(xRow_REG("comentario"), 47, 20)) + Space(30 - Len(Trim(Mid(xRow_REG("comentario"), 47, 20))))
        ' The neighbourhood and the city by their tabtab key; none (no address) goes blank.
        Acesso_TABTAB = Val(Mid(xRow_REG("comentario"), 67, 6))
        ' The key goes through the global Acesso_TABTAB, so it must be set before each
        ' Leitura_TABTAB call.
        Leitura_TABTAB("", "")
        wRS(10) = Space(40)
        ' Val gives 0 for a blank or non-numeric slice, and a zero key keeps the field blank even
        ' when the lookup returned rows.
        If Acesso_TABTAB > 0 And xTabTab.Rows.Count > 0 Then xRow_TABTAB = xTabTab.Rows(0) : wRS(10) = Trim(xRow_TABTAB("nome")) + Space(40 - Len(Trim(xRow_TABTAB("nome"))))
        Acesso_TABTAB = Val(Mid(xRow_REG("comentario"), 73, 6))
        Leitura_TABTAB("", "")
        wRS(11) = Space(40)
        If Acesso_TABTAB > 0 And xTabTab.Rows.Count > 0 Then xRow_TABTAB = xTabTab.Rows(0) : wRS(11) = Trim(xRow_TABTAB("nome")) + Space(40 - Len(Trim(xRow_TABTAB("nome"))))

        wRS(12) = Trim(Mid(xRow_REG("comentario"), 87, 2)) + Space(2 - Len(Trim(Mid(xRow_REG("comentario"), 87, 2))))

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        wRS(13) = CampoZero
        wRS(14) = "00"
        EL = 14

        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ww1(32) = ww1(32) + 1

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes the "33" record with two characters from position 89 of comentario and the number at
    ''' positions 99-107 in a 10-wide field.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Cadastro_Detalhe3()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_Detalhe3"

        wRS(1) = "33"
        wRS(2) = "F"
        wRS(3) = "000" + xRow_CAD("cpf")
        ZeroAntes(xRow_CAD("registro"), 6)
        wRS(4) = CampoZero + Space(8)
        wRS(5) = "01"
        wRS(6) = Trim(Mid(xRow_REG("comentario"), 89, 2)) + Space(2 - Len(Trim(Mid(xRow_REG("comentario"), 89, 2))))
        ' Val reads leading digits only and gives 0 when there are none, so "123AB" becomes 123.
        ZeroAntes(Val(Trim(Mid(xRow_REG("comentario"), 99, 9))), 10)
        wRS(7) = CampoZero

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        wRS(8) = CampoZero
        wRS(9) = "00"

        EL = 9
        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ww1(33) = ww1(33) + 1

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes the company "29" trailer with the counts of "31", "32" and "33" records taken from
    ''' ww1.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Cadastro_TrailerL()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_TrailerL"

        wRS(1) = "29"
        wRS(2) = "00000"
        ZeroAntes(xRow_CAD("registro"), 6)
        wRS(3) = "0" + Mid(xRow_EMP("cnpj"), 9, 4)
        wRS(4) = "J"
        wRS(5) = CStr(xRow_EMP("cnpj"))
        wRS(6) = "00001"
        ' The counters accumulate in ww1 across calls, and this record uses them as they stand.
        ZeroAntes(ww1(31), 5)
        wRS(7) = CampoZero
        ZeroAntes(ww1(32), 5)
        wRS(8) = CampoZero
        ZeroAntes(ww1(33), 5)
        wRS(9) = CampoZero

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        wRS(10) = CampoZero
        wRS(11) = "00"
        EL = 11

        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Ends the registration file with a "19" record and the final sequence number. It writes
    ''' without a trailing line break, closes the writer and calls Load_Frm200.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Cadastro_Trailer()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_Trailer"

        wRS(1) = "19"
        wRS(2) = "00000"
        ZeroAntes(ELselREG, 6)
        wRS(3) = "00001"

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        wRS(4) = CampoZero
        wRS(5) = "00"
        EL = 5

        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.Flush()
        file.Write(w1s)
        file.Close()

        Load_Frm200()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Opens the credit file in the lbl407b folder and resets Total. It also sets the report
    ''' headings and writes the "11" header with the company cnpj, a credit type code, the date, the
    ''' time and sequence 1.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_Credito_Header()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mentore_Credito_Header"

        ERRO = ""

        Total = 0

        Cabec1 = "Relação dos Créditos MENTORE.   Fonte:  Crédito para " + RTrim(Frm400x.lbl406b.Text)
        Cabec2 = "Registro   NOME                                             VALOR"
        Cabec3 = "*"

        If System.IO.Directory.Exists(Frm400x.lbl407b.Text) = False Then
            System.IO.Directory.CreateDirectory(Frm400x.lbl407b.Text)
        End If

        ' The folder text is joined directly to the file name, so lbl407b must end with a path
        ' separator. A time of 14:05:09 gives "14h05s09" in the name.
        Arquivo = Frm400x.lbl407b.Text + "BancoMentore_CREDITO_Empresa = " +
       Empresa_Codigo + " em " +
       HOJE + " as " + Mid(TimeOfDay, 1, 2) +
       "h" + Mid(TimeOfDay, 4, 2) + "s" +
       Mid(TimeOfDay, 7, 2) + ".TXT"

        ' cria arquivo
        If Not System.IO.File.Exists(Arquivo) Then
        Else
            Kill(Arquivo)
        End If

        file = My.Computer.FileSystem.OpenTextFileWriter(Arquivo, False, New System.Text.UTF8Encoding(False))

        wRS(1) = "11"
        wRS(2) = "002"
        wRS(3) = xRow_EMP("cnpj")

        y = Val(Mid(Frm400x.lbl409b.Text, 1, 1))

        ' The type code follows lbl409b: 1, 4 and 5 give "01", 2 gives "04" and 6 gives "09".
        ' FolhaUSU_Tipo "A" or "1" then overrides the code with "02" or "03".
        If y = 1 Then wRS(4) = "01"
        If y = 2 Then wRS(4) = "04"
        If y = 4 Then wRS(4) = "01"
        If y = 5 Then wRS(4) = "01"
        If y = 6 Then wRS(4) = "09"
        If FolhaUSU_Tipo = "A" Then wRS(4) = "02"
        If FolhaUSU_Tipo = "1" Then wRS(4) = "03"
        Texto_Numero(Trim(Frm400x.lbl405b.Text))

        wRS(5) = HOJE
        wRS(6) = Mid(TimeOfDay, 1, 2) + Mid(TimeOfDay, 4, 2) + Mid(TimeOfDay, 7, 2)
        wRS(7) = Space(20)

        ' Sequence numbers in this file are 8 wide.
        NumSeq = 1
        ZeroAntes(NumSeq, 8)
        wRS(8) = CampoZero

        EL = 8
        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Opens the pay-slip file in a fixed folder on drive C, creating the folder if needed. It
    ''' resets Total and writes the "0" header with the company cnpj, today's date and sequence 1.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_CC_Header0()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BancoMentore_CC_Header0"

        ERRO = ""

        Total = 0

        If System.IO.Directory.Exists("C:\BANCO_MENTORE-Lannelor") = False Then
            System.IO.Directory.CreateDirectory("C:\BANCO_MENTORE-Lannelor")
        End If

        Arquivo = "C:\BANCO_MENTORE-Lannelor\BancoMentore_CONTRACHEQUE_Empresa = " +
    Empresa_Codigo + " em " +
    HOJE + " as " + Mid(TimeOfDay, 1, 2) +
    "h" + Mid(TimeOfDay, 4, 2) + "s" + Mid(TimeOfDay, 7, 2) + ".TXT"

        ' cria arquivo
        If Not System.IO.File.Exists(Arquivo) Then
        Else
            Kill(Arquivo)
        End If

        file = My.Computer.FileSystem.OpenTextFileWriter(Arquivo, False, New System.Text.UTF8Encoding(False))

        'NOVO LAYOUT - 15-08-2018
        wRS(1) = "0"
        wRS(2) = "REMESSA HPAG EMPRESA"
        wRS(3) = "000000000"
        wRS(4) = "000000001"
        wRS(5) = "0" + xRow_EMP("cnpj")
        ' Empty pieces add nothing to the line, so they take no columns.
        wRS(6) = ""
        wRS(7) = ""
        wRS(8) = HOJE
        wRS(9) = "I"
        wRS(10) = "00777"
        wRS(11) = Space(155)
        wRS(12) = " "
        wRS(13) = Space(8)
        wRS(14) = Space(13)

        NumSeq = 1
        ZeroAntes(NumSeq, 5)
        wRS(15) = CampoZero

        EL = 15
        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes the "1" employee record: a payroll type code, the period, cpf, name, registro,
    ''' function name and admission date. It continues the NumSeq count started by Header0.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_CC_Header1()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BancoMentore_CC_Header1"

        ERRO = ""

        wRS(1) = "1"
        wRS(2) = "I"
        'CASE
        wRS(3) = "001"
        If FolhaUSU_Tipo = "1" Then wRS(3) = "005"
        If FolhaUSU_Tipo = "A" Then wRS(3) = "018"
        'END CASE

        'CONVERSÃO DE DATAS - 15-08-2018
        wRS(4) = Mid(FolhaUSU_DataF, 5, 2) + Mid(FolhaUSU_DataF, 1, 4)

        wRS(5) = HOJE
        wRS(6) = "0000"
        wRS(7) = "00000"
        wRS(8) = "0000000000000"
        wRS(9) = "00"
        wRS(10) = xRow_CAD("cpf")
        'NOVO LAYOUT - 15-08-2018
        wRS(11) = ""
        wRS(12) = Space(14)
        wRS(13) = Space(13)
        wRS(14) = Space(9)
        'ini
        wRS(15) = Trim(Mid(xRow_CAD("nome"), 1, 30)) + Space(30 - Len(Trim(Mid(xRow_CAD("nome"), 1, 30))))
        'END
        ZeroAntes(xRow_CAD("registro"), 6)
        wRS(16) = CampoZero + Space(6)
        Leitura_TabFuncao(xRow_CAD("funcaow"))
        wRS(17) = Space(40)

        ' With no function row found, the field stays as 40 blanks.
        If xtabFuncao.Rows.Count > 0 Then 'Alteração realizada 24/12/2018
            xRow_Funcao = xtabFuncao.Rows(0)
            wRS(17) = Trim(xRow_Funcao("nome")) + Space(40 - Len(Trim(xRow_Funcao("nome"))))
        End If

        wd = xRow_CAD("dataadmissao")
        ' A date of the form yyyymmdd becomes ddmmyyyy.
        wRS(18) = Mid(wd, 7, 2) + Mid(wd, 5, 2) + Mid(wd, 1, 4)
        wRS(19) = Space(54)
        wRS(20) = Space(11)

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        wRS(21) = CampoZero
        EL = 21

        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.WriteLine(w1s)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes the employee's pay-slip lines in this order: earning verbas (kind "1") with total
    ''' 9991, deduction verbas (kind "3") with total 9992, net value 9993, then one "4" record of
    ''' bases and taxes. The movement rows are walked twice, once for each sign.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_CC_Detalhe2()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BancoMentore_CC_Detalhe2"

        ERRO = ""

        'Verbas ------------------------------------------------------------------------------------------
        If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()

        'CC
        Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 0, "", -1, "verba")
        ' mVerbas is filled once, when ELselVerbas is 0, and is indexed by verba number.
        If xTabMOV.Rows.Count > 0 Then
            For z = 0 To xTabMOV.Rows.Count - 1
                xRow_MOV = xTabMOV.Rows(z)

                ' Character 66 of the verba's mVerbas entry is its sign. Verbas with neither "+"
                ' nor "-" there appear in neither pass.
                If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                    wRS(1) = "2"
                    ZeroAntes(xRow_MOV("verba"), 4)
                    wRS(2) = CampoZero

                    Leitura_TABVERBA_1VERBA(xRow_MOV("verba"))
                    wRS(3) = Trim(xRow_Verba("nomer")) + Space(20 - Len(Trim(xRow_Verba("nomer"))))

                    ZeroAntes(xRow_MOV("valor"), 12)
                    ' With chk410 checked, only earning amounts are replaced by 1. Deductions and
                    ' totals keep their stored values.
                    If Frm400x.chk410.Checked = True Then
                        ZeroAntes(1, 12)
                    End If
                    wRS(4) = CampoZero
                    wRS(5) = "1"
                    wRS(6) = Space(198)
                    wRS(7) = Space(9)

                    NumSeq = NumSeq + 1
                    ZeroAntes(NumSeq, 5)
                    wRS(8) = CampoZero

                    EL = 8
                    w1s = ""
                    For z1 = 1 To EL
                        w1s = w1s + wRS(z1)
                    Next

                    file.WriteLine(w1s)
                End If

            Next

        End If

        ' When no totals row exists, the 9991, 9992, 9993 and "4" records are all skipped.
        Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, FolhaUSU_Tipo, "")

        If xTabTOTAL.Rows.Count > 0 Then
            xRow_TOTAL = xTabTOTAL.Rows(0)

            wRS(1) = "2"
            wRS(2) = "9991"
            wRS(3) = "Total dos Proventos "
            ZeroAntes(xRow_TOTAL("valor_proventos"), 12)
            wRS(4) = CampoZero
            wRS(5) = "2"
            wRS(6) = Space(198)
            wRS(7) = Space(9)

            NumSeq = NumSeq + 1
            ZeroAntes(NumSeq, 5)
            wRS(8) = CampoZero

            EL = 8
            w1s = ""
            For z1 = 1 To EL
                w1s = w1s + wRS(z1)
            Next

            file.WriteLine(w1s)

        End If

        '------------------------------------------- desconto ----------

        If xTabMOV.Rows.Count > 0 Then
            For z = 0 To xTabMOV.Rows.Count - 1
                xRow_MOV = xTabMOV.Rows(z)

                If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                    wRS(1) = "2"
                    ZeroAntes(xRow_MOV("verba"), 4)
                    wRS(2) = CampoZero

                    Leitura_TABVERBA_1VERBA(xRow_MOV("verba"))
                    wRS(3) = Trim(xRow_Verba("nomer")) + Space(20 - Len(Trim(xRow_Verba("nomer"))))

                    ZeroAntes(xRow_MOV("valor"), 12)
                    wRS(4) = CampoZero
                    wRS(5) = "3"
                    wRS(6) = Space(198)
                    wRS(7) = Space(9)

                    NumSeq = NumSeq + 1
                    ZeroAntes(NumSeq, 5)
                    wRS(8) = CampoZero

                    EL = 8
                    w1s = ""
                    For z1 = 1 To EL
                        w1s = w1s + wRS(z1)
                    Next

                    file.WriteLine(w1s)

                End If

            Next

        End If

        ' The totals are read again here, and the 9992, 9993 and "4" records all use this second
        ' read.
        Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, FolhaUSU_Tipo, "")

        If xTabTOTAL.Rows.Count > 0 Then
            xRow_TOTAL = xTabTOTAL.Rows(0)

            wRS(1) = "2"
            wRS(2) = "9992"
            wRS(3) = "Total dos Descontos "
            ZeroAntes(xRow_TOTAL("valor_descontos"), 12)
            wRS(4) = CampoZero
            wRS(5) = "4"
            wRS(6) = Space(198)
            wRS(7) = Space(9)

            NumSeq = NumSeq + 1
            ZeroAntes(NumSeq, 5)
            wRS(8) = CampoZero

            EL = 8
            w1s = ""
            For z1 = 1 To EL
                w1s = w1s + wRS(z1)
            Next

            file.WriteLine(w1s)

        End If

        If xTabTOTAL.Rows.Count > 0 Then
            xRow_TOTAL = xTabTOTAL.Rows(0)

            wRS(1) = "2"
            wRS(2) = "9993"
            wRS(3) = "Valor Liquido       "
            ZeroAntes(xRow_TOTAL("valor_liquido"), 12)
            wRS(4) = CampoZero
            wRS(5) = "5"
            wRS(6) = Space(198)
            wRS(7) = Space(9)

            NumSeq = NumSeq + 1
            ZeroAntes(NumSeq, 5)
            wRS(8) = CampoZero

            EL = 8
            w1s = ""
            For z1 = 1 To EL
                w1s = w1s + wRS(z1)
            Next

            file.WriteLine(w1s)

        End If

        If xTabTOTAL.Rows.Count > 0 Then
            xRow_TOTAL = xTabTOTAL.Rows(0)

            wRS(1) = "4"
            ' Texto_NumeroTotal leaves its result in CampoNumero, taken here from lbl406b.
            Texto_NumeroTotal(Frm400x.lbl406b.Text)
            wRS(2) = CampoNumero
            ZeroAntes(xRow_TOTAL("qtd_dep_irrf"), 2)
            wRS(3) = CampoZero
            wRS(4) = "00"
            wRS(5) = "40"
            ZeroAntes(xRow_CAD("salario"), 12)
            wRS(6) = CampoZero
            wRS(7) = "00"
            wRS(8) = "N"
            wRS(9) = StrDup(8, "0")
            wRS(10) = StrDup(8, "0")
            wRS(11) = StrDup(8, "0")
            wRS(12) = StrDup(8, "0")
            ZeroAntes(xRow_TOTAL("valor_base_inss2"), 12)
            wRS(13) = CampoZero
            wRS(14) = StrDup(12, "0")
            ZeroAntes(xRow_TOTAL("valor_base_irrf"), 12)
            wRS(15) = CampoZero
            wRS(16) = StrDup(12, "0")
            wRS(17) = StrDup(12, "0")
            wRS(18) = StrDup(12, "0")
            ZeroAntes(xRow_TOTAL("valor_base_fgts"), 12)
            wRS(19) = CampoZero
            ZeroAntes(xRow_TOTAL("valor_fgts"), 12)
            wRS(20) = CampoZero
            ZeroAntes(xRow_TOTAL("valor_inss_retido"), 12)
            wRS(21) = CampoZero
            ZeroAntes(xRow_TOTAL("valor_irrf"), 12)
            wRS(22) = CampoZero
            wRS(23) = Space(63)

            NumSeq = NumSeq + 1
            ZeroAntes(NumSeq, 5)
            wRS(24) = CampoZero

            EL = 24
            w1s = ""
            For z1 = 1 To EL
                w1s = w1s + wRS(z1)
            Next

            file.WriteLine(w1s)

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Ends the pay-slip file with a "5" record, writes without a trailing line break, closes the
    ''' file and calls Load_Frm200.
    ''' </summary>
    Public Sub Gravacao_BancoMentore_CC_TraillerL()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BancoMentore_CC_TraillerL"

        ERRO = ""

        wRS(1) = "5"

        ' With one employee, Header0 makes NumSeq 1 and Header1 makes it 2. Five detail lines take
        ' it to 7, so this field gets 5.
        ZeroAntes(NumSeq - 2, 5)
        wRS(2) = CampoZero
        wRS(3) = Space(230)
        wRS(4) = Space(9)

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        wRS(5) = CampoZero

        EL = 5
        w1s = ""
        For z1 = 1 To EL
            w1s = w1s + wRS(z1)
        Next

        file.Flush()
        file.Write(w1s)
        file.Close()

        Load_Frm200()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
