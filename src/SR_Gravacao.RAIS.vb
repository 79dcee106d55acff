' Writes the fixed-width RAIS text file for one base year: one record 0 and one record 1 for the
' company in xRow_EMP, one record 2 for each employee active at any time in that year, and a
' closing record 9 with the counts. Each record is a structure filled field by field. RAIS_Linha
' turns it into a line by padding or cutting every field to its declared fixed width, and the line
' is printed on file channel 30. nSeq numbers the records consecutively from 000001, so the
' trailer's own number equals the number of lines. xRow_EMP, FolhaUSU_DataI and the Frm400x labels
' must be set before the call.
Partial Module SR_Gravacao

    ''' <summary>
    ''' 2-Z-2-1 RAIS: the file for the GDRAIS from the record layouts of Declara_RAIS: the
    ''' responsible (0), the company (1), one record for each employee who worked in the base year
    ''' (2: documents, admission, salary, CBO, link, dismissal and the month by month remuneration
    ''' of the payrolls' totals) and the trailer (9). Lines 5 to 7 (rectification, owners, size),
    ''' 14 the base year and 15 the folder.
    ''' </summary>
    Public Sub Gravacao_RAIS()
        ' ELLocal and LocalPro form a stack of routine names. The name is pushed here and popped
        ' at the end, clamped at zero, so every exit from the routine has to pass through the
        ' final line.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_RAIS"

        Dim wAno As String = Mid(Trim(Frm400x.lbl414b.Text), 1, 4)
        ' An empty or short year label gives a Val below 2000, so the year falls back to the first
        ' 4 characters of FolhaUSU_DataI, the open payroll's first day.
        If Val(wAno) < 2000 Then wAno = Mid(FolhaUSU_DataI, 1, 4)
        ' The CNPJ is padded with blanks or cut to exactly 14 characters. The same value goes into
        ' every record, and a trimmed copy goes into the file name.
        Dim wCNPJ As String = Mid(Trim(xRow_EMP("cnpj") & "") & Space(14), 1, 14)
        Dim nSeq As Integer = 1
        Dim nQtd As Integer = 0
        Dim wTotais As DataTable
        Dim wMes As Integer

        ' The name ends in the CNPJ and the year, so a second run for the same company and year
        ' replaces the earlier file, because OpenMode.Output truncates it.
        Arquivo = RTrim(Frm400x.lbl415b.Text) & "RAIS_" & Trim(wCNPJ) & "_" & wAno & ".TXT"
        ' Closing channel 30 first lets FileOpen succeed even if another writer in this module
        ' left that channel open.
        FileClose(30)
        FileOpen(30, Arquivo, OpenMode.Output)

        RaisReg0 = New TypeRaisReg0
        RaisReg0.NumSeq = "000001" : RaisReg0.CNPJ = wCNPJ : RaisReg0.Prefixo = "00" : RaisReg0.TipoReg = "0"
        RaisReg0.Correspondencia = "2"
        RaisReg0.CNPJ_Responsavel = wCNPJ
        RaisReg0.TipoIResponsavel = Trim(xRow_EMP("cnpj_tipo") & "")
        RaisReg0.Nome_RESP = RTrim(xRow_EMP("razaosocial") & "")
        ' Only a lbl405b text beginning with RET gives "1". Anything else, a blank label included,
        ' gives "2".
        RaisReg0.Retificacao = IIf(Mid(Frm400x.lbl405b.Text, 1, 3) = "RET", "1", "2")
        ' HojeInvertido is year-month-day, and the record takes day-month-year, e.g. 20240315
        ' becomes 15032024.
        RaisReg0.Data_Geracao = Mid(HojeInvertido, 7, 2) & Mid(HojeInvertido, 5, 2) & Mid(HojeInvertido, 1, 4)
        PrintLine(30, RAIS_Linha(RaisReg0))

        nSeq += 1
        RaisReg1 = New TypeRaisReg1
        Call ZeroAntes(nSeq, 6) : RaisReg1.NumSeq = CampoZero
        RaisReg1.CNPJ = wCNPJ : RaisReg1.Prefixo = "00" : RaisReg1.TipoReg = "1"
        RaisReg1.RazaoSocial = RTrim(xRow_EMP("razaosocial") & "")
        Call ZeroAntes(Val(Frm400x.lbl406b.Text), 4) : RaisReg1.Proprietarios = CampoZero
        RaisReg1.TipoInscricao = Trim(xRow_EMP("cnpj_tipo") & "")
        RaisReg1.AnoBase = wAno
        ' Only the first character of lbl407b is used. A blank label leaves the appended "3".
        RaisReg1.PorteEmpresa = Mid(Trim(Frm400x.lbl407b.Text) & "3", 1, 1)
        PrintLine(30, RAIS_Linha(RaisReg1))

        ' Dates are compared as yyyymmdd text. An employee is listed if admitted by 31 December
        ' and either not dismissed or dismissed on or after 1 January. For 2023, someone with
        ' situacao D dismissed on 20221230 is left out.
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE dataadmissao <= ? AND (situacao <> 'D' OR datademissao >= ?) ORDER BY registro", "tabcad", "FOLHAnnn", wAno & "1231", wAno & "0101")
        Dim wFuncionarios As DataTable = xTabCAD
        For Each xRow_CAD In wFuncionarios.Rows
            ' nSeq keeps counting after records 0 and 1, so the first employee is record 000003.
            ' nQtd counts only employee records, for the trailer.
            nSeq += 1 : nQtd += 1
            RaisReg2 = New TypeRaisReg2
            Call ZeroAntes(nSeq, 6) : RaisReg2.NumSeq = CampoZero
            RaisReg2.CNPJ = wCNPJ : RaisReg2.Prefixo = "00" : RaisReg2.TipoReg = "2"
            Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "pis")), 11) : RaisReg2.PIS = CampoZero
            RaisReg2.Nome = RTrim(xRow_CAD("nome"))
            wwsNew(2) = Preenche_Campo(xRow_CAD, "datanascimento")
            RaisReg2.DataNasc = Mid(wwsNew(2), 7, 2) & Mid(wwsNew(2), 5, 2) & Mid(wwsNew(2), 1, 4)
            Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "nacionalidade")), 2) : RaisReg2.Nacionalidade = CampoZero
            ' A foreigner's arrival year: that of the arrival date (yyyymmdd) of his newest 1/223.
            If Val(RaisReg2.Nacionalidade) <> 10 Then
                Call Leitura_TabREG(xRow_CAD("registro"), "1", "223", "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count > 0 Then RaisReg2.AnoChegada = Mid(Preenche_Campo(xTabREG.Rows(0), "data1f"), 1, 4)
            End If
            Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "grauinstrucao")), 2) : RaisReg2.Instrucao = CampoZero
            Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "cpf")), 11) : RaisReg2.CPF = CampoZero
            RaisReg2.CartTrabalho = Trim(Preenche_Campo(xRow_CAD, "ctps_numero")) & Trim(Preenche_Campo(xRow_CAD, "ctps_serie"))
            wwsNew(2) = Preenche_Campo(xRow_CAD, "dataadmissao")
            RaisReg2.DataAdm = Mid(wwsNew(2), 7, 2) & Mid(wwsNew(2), 5, 2) & Mid(wwsNew(2), 1, 4)
            Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "salariow")), 9) : RaisReg2.SALARIO = CampoZero
            ' Only a tiposalw of H gives "5". Every other type, blank included, is written as "1".
            RaisReg2.TipoSalario = IIf(Trim(Preenche_Campo(xRow_CAD, "tiposalw")) = "H", "5", "1")
            Call ZeroAntes(Int(Val(Preenche_Campo(xRow_CAD, "horastrabsemanaw"))), 2) : RaisReg2.HorasSemanais = CampoZero
            Call Leitura_TabFuncao(xRow_CAD("funcaow"))
            RaisReg2.CBO = "000000"
            ' The function's CBO is padded on the right with zeros and cut to six characters, e.g.
            ' "5143" becomes "514300". With no function row it stays "000000".
            If xtabFuncao.Rows.Count > 0 Then RaisReg2.CBO = Mid(Trim(xtabFuncao.Rows(0)("cbo") & "") & "000000", 1, 6)
            Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "vinculo")), 2) : RaisReg2.Vinculo = CampoZero
            ' These defaults stay for anyone not dismissed, and also for a dismissal after the
            ' base year, which the query admits because it accepts any datademissao from 1 January
            ' on.
            RaisReg2.CodDesligamento = "00" : RaisReg2.DataDesligamento = "0000"
            wwsNew(2) = Preenche_Campo(xRow_CAD, "datademissao")
            If Preenche_Campo(xRow_CAD, "situacao") = "D" And Mid(wwsNew(2), 1, 4) = wAno Then
                Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "motivodemissao")), 2) : RaisReg2.CodDesligamento = CampoZero
                ' Only day and month are written: a datademissao of 20231005 gives "0510".
                RaisReg2.DataDesligamento = Mid(wwsNew(2), 7, 2) & Mid(wwsNew(2), 5, 2)
            End If
            ' The remuneration of each month of the base year: the full INSS base of its payrolls.
            Dim wRem(13) As Long
            ' folha is a number yyyymm, so the range runs from e.g. 202301 to 202312 and takes
            ' every payroll type and sequence of those months.
            Call ACCESS_DATASET("SELECT * FROM tabtotal WHERE registro = ? AND folha >= ? AND folha <= ?", "tabtotal", "FOLHAnnn", xRow_CAD("registro"), Val(wAno & "01"), Val(wAno & "12"))
            wTotais = xTabTOTAL
            For Each wTotal As DataRow In wTotais.Rows
                ' Characters 5 and 6 of folha give the month, 1 to 12, which indexes wRem. Several
                ' payrolls of one month add up in the same slot, and months without a payroll stay
                ' 0.
                wMes = Val(Mid(CStr(wTotal("folha")), 5, 2))
                wRem(wMes) += Val(wTotal("valor_base_inss2") & "")
            Next
            RaisReg2.Rem_JAN = RAIS_Valor(wRem(1)) : RaisReg2.Rem_FEV = RAIS_Valor(wRem(2)) : RaisReg2.Rem_MAR = RAIS_Valor(wRem(3))
            RaisReg2.Rem_ABR = RAIS_Valor(wRem(4)) : RaisReg2.Rem_MAI = RAIS_Valor(wRem(5)) : RaisReg2.Rem_JUN = RAIS_Valor(wRem(6))
            RaisReg2.Rem_JUL = RAIS_Valor(wRem(7)) : RaisReg2.Rem_AGO = RAIS_Valor(wRem(8)) : RaisReg2.Rem_SET = RAIS_Valor(wRem(9))
            RaisReg2.Rem_OUT = RAIS_Valor(wRem(10)) : RaisReg2.Rem_NOV = RAIS_Valor(wRem(11)) : RaisReg2.Rem_DEZ = RAIS_Valor(wRem(12))
            RaisReg2.Raca = Trim(Preenche_Campo(xRow_CAD, "raca"))
            RaisReg2.Sexo = Trim(Preenche_Campo(xRow_CAD, "sexo"))
            ' Matricula reuses the CampoZero just produced for registro, so both fields get the
            ' same value. This holds only while no call between them changes CampoZero.
            Call ZeroAntes(xRow_CAD("registro"), 8) : RaisReg2.RegistroLannelor = CampoZero
            RaisReg2.Matricula = CampoZero
            Call ZeroAntes(Val(Preenche_Campo(xRow_CAD, "esocial_tab01_categoriaw")), 3) : RaisReg2.Categoria = CampoZero
            PrintLine(30, RAIS_Linha(RaisReg2))
        Next

        ' The trailer follows the last employee, so with n employees its sequence is n + 3.
        nSeq += 1
        RaisReg9 = New TypeRaisReg9
        Call ZeroAntes(nSeq, 6) : RaisReg9.NumSeq = CampoZero
        RaisReg9.CNPJ = wCNPJ : RaisReg9.Prefixo = "00" : RaisReg9.TipoReg = "9"
        ' Exactly one record 1 is written per file, hence the fixed count.
        RaisReg9.QtdReg1 = "000001"
        Call ZeroAntes(nQtd, 6) : RaisReg9.QtdReg2 = CampoZero
        PrintLine(30, RAIS_Linha(RaisReg9))
        FileClose(30)

        Call Gravacao_LOG(wwTimer3x, 0, "RAIS " & wAno & " gravada: " & Arquivo)
        Call MSGBOX_ROTINA("0090", "RAIS " & wAno & ":" & Str(nQtd) & " Funcionário(s) no arquivo " & Arquivo)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Routes each monthly total through ZeroAntes with 9 positions and returns the text that call
    ''' leaves in CampoZero.
    ''' </summary>
    Private Function RAIS_Valor(ByVal wValor As Long) As String
        Call ZeroAntes(wValor, 9)
        Return CampoZero
    End Function

    ''' <summary>
    ''' A RAIS record as its line: each field in the order of the layout, cut or filled with blanks
    ''' to its VBFixedString width (the Final field is the line's end).
    ''' </summary>
    Private Function RAIS_Linha(ByVal wRegistro As Object) As String
        Dim wLinha As New System.Text.StringBuilder
        ' Reflection walks the structure's public fields in the order GetFields returns them.
        ' Every field except Final needs a VBFixedString attribute, whose Length sets the width:
        ' in a width-6 field "12" becomes "12    " and "1234567" becomes "123456". A field holding
        ' Nothing is written as blanks.
        For Each wCampo As System.Reflection.FieldInfo In wRegistro.GetType().GetFields()
            ' Final is left out because PrintLine ends the line itself.
            If wCampo.Name = "Final" Then Continue For
            Dim wTamanho As Integer = CType(wCampo.GetCustomAttributes(GetType(VBFixedStringAttribute), False)(0), VBFixedStringAttribute).Length
            wLinha.Append(Microsoft.VisualBasic.Left(CStr(If(wCampo.GetValue(wRegistro), "")) & Space(wTamanho), wTamanho))
        Next
        Return wLinha.ToString()
    End Function

End Module
