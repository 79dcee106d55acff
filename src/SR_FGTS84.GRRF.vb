' Writes the rescission FGTS file GRRF.RE as fixed-length records, appended in order to file
' number 30. It writes a header REG00 built from the company row and the address that
' Linha_Endereco_Empresa leaves in wwsNew, then a REG10 that copies most of the header's fields.
' After that comes one REG40 for each chosen employee whose situacao is "D", and finally the
' closing record from Gravacao_GRRF_Reg90. Formatting goes through SEFIP_Num, SEFIP_Alfa,
' SEFIP_Data and SEFIP_Trabalhador, which the SEFIP writers also use. Amounts come from tabtotal,
' tabmov and tabreg for the payroll in FolhaUSU and the one before it.
Partial Module SR_FGTS84

    '----------------------------------------------------------------------------------------------
    ' GRRF.RE (menu 2-3-9): o FGTS rescisório dos funcionários demitidos escolhidos no Frm400 (linhas
    ' 2 e 3), no layout da SEFIP (360 posições + "*" + CR/LF, modo Random no número 30): REG00 do
    ' responsável (a empresa) com a data do pagamento (linha 5), REG10 da empresa, um REG40 por
    ' trabalhador (movimento e código de saque da rescisão, aviso prévio, remunerações do mês
    ' anterior e da rescisão, aviso indenizado e o saldo do FGTS para a multa da linha 8, tabreg
    ' 1/156) e o REG90 (Gravacao_GRRF_Reg90), no local da linha 10.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_GRRF()
        ' Pushes this routine onto the LocalPro trace stack. Every exit, including the early GoTo
        ' jumps, must pass through Final_GRRF so that the matching pop runs.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_GRRF"

        Dim wFile As String
        Dim iR As Integer
        Dim wQtd As Integer = 0
        Dim wPIS As String = "", wAdm As String = "", wCat As String = "", wNome As String = "", wTT As String = "", wTN As String = ""
        Dim wAviso As Long
        Dim wFolhaAnt As Long

        ' ELselREG counts the employees chosen in mselREG; when it is zero the file is not touched
        ' at all.
        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "É preciso escolher os Funcionários para a GRRF")
            GoTo Final_GRRF
        End If
        ' The folder text is joined directly to the file name, so it must already end with a path
        ' separator. wwsNew(1) carries the folder into the message.
        If Not System.IO.Directory.Exists(Frm400x.lbl410b.Text) Then
            wwsNew(1) = Frm400x.lbl410b.Text
            Call MSGBOX_ROTINA("0032", "GRAVAÇÃO DO ARQUIVO PARA GRRF") : ERRO = "E"
            GoTo Final_GRRF
        End If
        wFile = Frm400x.lbl410b.Text & "GRRF.RE"
        ' Any earlier GRRF.RE is deleted because FilePut without a record number writes from
        ' record 1. Records past the new end would otherwise stay in the file.
        FileClose(30) : If System.IO.File.Exists(wFile) Then Kill(wFile)
        ' Every record type is written using the length of GRRF00, so GRRF10 and GRRF40 must fit
        ' that same record length.
        FileOpen(30, wFile, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(GRRF00))

        Linha_Endereco_Empresa()
        GRRF00.CodREG = "00"
        GRRF00.Brancos51 = Space(51)
        GRRF00.TipoRemessa = "2"
        GRRF00.TipoINSC = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj_tipo"), 1)
        GRRF00.CNPJ = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj"), 14)
        GRRF00.RazaoSocial = SEFIP_Alfa(Preenche_Campo(xRow_EMP, "razaosocial"), 30)
        GRRF00.Contato = SEFIP_Alfa(Preenche_Campo(xRow_EMP, "nomefantasia"), 20)
        GRRF00.Endereco = SEFIP_Alfa(RTrim(wwsNew(91)) & " " & RTrim(wwsNew(2)) & " " & RTrim(wwsNew(3)), 50)
        GRRF00.Bairro = SEFIP_Alfa(wwsNew(4), 20)
        GRRF00.CEP = SEFIP_Num(wwsNew(6), 8)
        GRRF00.Cidade = SEFIP_Alfa(wwsNew(5), 20)
        GRRF00.Estado = SEFIP_Alfa(wwsNew(7), 2)
        GRRF00.Telefone = SEFIP_Num(Preenche_Campo(xRow_EMP, "ddd") & Preenche_Campo(xRow_EMP, "telefone"), 12)
        GRRF00.email = Space(60)
        ' Texto_Numero leaves the label's digits in CampoNumero. Anything other than exactly eight
        ' digits gives a blank date.
        Texto_Numero(Frm400x.lbl405b.Text)
        GRRF00.DataRecolhimentoGRRF = IIf(Len(CampoNumero) = 8, CampoNumero, Space(8))
        GRRF00.Brancos60 = Space(60)
        GRRF00.FimLinha = "*"
        GRRF00.Final = vbCrLf
        FilePut(30, GRRF00)

        GRRF10.CodREG = "10"
        ' REG10 reuses the header's already formatted fields, so REG00 has to be filled first.
        GRRF10.TipoINSC = GRRF00.TipoINSC
        GRRF10.CNPJ = GRRF00.CNPJ
        GRRF10.Zeros36 = New String("0"c, 36)
        GRRF10.RazaoSocial = SEFIP_Alfa(Preenche_Campo(xRow_EMP, "razaosocial"), 40)
        GRRF10.Endereco = GRRF00.Endereco
        GRRF10.Bairro = GRRF00.Bairro
        GRRF10.CEP = GRRF00.CEP
        GRRF10.Cidade = GRRF00.Cidade
        GRRF10.Estado = GRRF00.Estado
        GRRF10.Telefone = GRRF00.Telefone
        GRRF10.CNAE = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnae"), 7)
        ' simples 2 or 3 maps to "2"; any other value, including an empty field, maps to "1".
        If Val(Preenche_Campo(xRow_EMP, "simples")) = 2 Or Val(Preenche_Campo(xRow_EMP, "simples")) = 3 Then GRRF10.Simples = "2" Else GRRF10.Simples = "1"
        GRRF10.FPAS = SEFIP_Num(Preenche_Campo(xRow_EMP, "gps_fpas"), 3)
        GRRF10.Brancos143 = Space(143)
        GRRF10.FimLinha = "*"
        GRRF10.Final = vbCrLf
        FilePut(30, GRRF10)

        ' Loads xtabFuncao, which is scanned below to find each employee's CBO.
        Leitura_TabFuncao(0)
        ' Steps back one payroll period. A number ending in 01 goes back 89 (for example 1301
        ' becomes 1212); any other number goes back 1 (1305 becomes 1304).
        wFolhaAnt = IIf(FolhaUSU Mod 100 = 1, FolhaUSU - 89, FolhaUSU - 1)
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            ' A failed read clears ERRO, so it neither stops the remaining employees nor reaches
            ' the caller.
            If ERRO = "E" Then ERRO = "" : Continue For
            ' Only dismissed employees get a REG40. Other chosen employees are skipped and not
            ' counted.
            If Preenche_Campo(xRow_CAD, "situacao") <> "D" Then Continue For
            wQtd += 1
            ' Fills PIS, admission date, category, name and tomador from xRow_CAD. The tomador
            ' stays blank unless wREC is 135, 150 or 155.
            SEFIP_Trabalhador(wPIS, wAdm, wCat, wNome, wTT, wTN)
            GRRF40.CodREG = "40"
            GRRF40.TipoINSC = GRRF00.TipoINSC
            GRRF40.CNPJ = GRRF00.CNPJ
            GRRF40.TipoINSC_Tomador = wTT
            GRRF40.CNPJ_Tomador = wTN
            GRRF40.PIS = wPIS
            GRRF40.DataAdmissao = wAdm
            GRRF40.Categoria = wCat
            GRRF40.Nome = wNome
            GRRF40.CTPS_Numero = SEFIP_Num(Preenche_Campo(xRow_CAD, "ctps_numero"), 7)
            GRRF40.CTPS_Serie = SEFIP_Num(Preenche_Campo(xRow_CAD, "ctps_serie"), 5)
            GRRF40.Sexo = IIf(UCase(Left(Preenche_Campo(xRow_CAD, "sexo"), 1)) = "F", "2", "1")
            GRRF40.GrauInstrucao = SEFIP_Num(Preenche_Campo(xRow_CAD, "grauinstrucao"), 2)
            GRRF40.DataNascimento = SEFIP_Data(Preenche_Campo(xRow_CAD, "datanascimento"))
            ' Int truncates fractional hours, so 44.5 gives "44".
            GRRF40.Qtd_Horas_Semana = SEFIP_Num(Int(Val(Preenche_Campo(xRow_CAD, "horastrabsemanaw"))), 2)
            GRRF40.CBO = New String("0"c, 6)
            ' There is no Exit For here, so when several rows match, the last one sets the CBO.
            ' With no match the field stays six zeros.
            For z = 0 To xtabFuncao.Rows.Count - 1
                If Val(Preenche_Campo(xtabFuncao.Rows(z), "acesso")) = Val(Preenche_Campo(xRow_CAD, "funcaow")) Then GRRF40.CBO = SEFIP_Num(Preenche_Campo(xtabFuncao.Rows(z), "cbo"), 6)
            Next
            GRRF40.Data_Opcao = wAdm
            ' Pads the code to two characters, so "H" becomes "H ". Motives that are not mapped
            ' give "L ".
            GRRF40.Codigo_MOV = Left(SEFIP_Codigo_Movimento(Val(Preenche_Campo(xRow_CAD, "motivodemissao"))) & "  ", 2)
            GRRF40.Data_MOV = SEFIP_Data(Preenche_Campo(xRow_CAD, "datademissao"))
            ' Two digits plus a trailing space fill a three-character field.
            GRRF40.Codigo_Saque = SEFIP_Num(Preenche_Campo(xRow_CAD, "codigosaque"), 2) & " "
            ' Aviso prévio: 1 trabalhado (tabreg 9/1 "T"), 2 indenizado, 3 sem aviso.
            GRRF40.Aviso_Previo_Indicativo = "3"
            GRRF40.Aviso_Previo_DataInicio = SEFIP_Data(Preenche_Campo(xRow_CAD, "dataavisoprevio"))
            ' Any aviso date makes the aviso indenizado, unless campotxt16 of tabreg 9/1 starts
            ' with "T". With no date the value stays "3".
            If GRRF40.Aviso_Previo_DataInicio <> Space(8) Then
                GRRF40.Aviso_Previo_Indicativo = "2"
                Call Leitura_TabREG(xRow_CAD("registro"), "009", "001", "", "", "", "", "", "", "", "", "", "")
                If xTabREG.Rows.Count > 0 AndAlso UCase(Left(Preenche_Campo(xTabREG.Rows(0), "campotxt16"), 1)) = "T" Then GRRF40.Aviso_Previo_Indicativo = "1"
            End If
            GRRF40.Reposicao_Vaga = "N"
            GRRF40.Dissidio_Data = Space(8)
            GRRF40.Dissidio_Valor = New String("0"c, 15)
            ' Reads the previous payroll's base from folhatipo "N"; with no row the field is all
            ' zeros.
            Call ACCESS_DATASET("SELECT * FROM tabtotal WHERE registro = ? AND folha = ? AND folhatipo = 'N'", "tabtotal", "FOLHAnnn", xRow_CAD("registro"), wFolhaAnt)
            GRRF40.Remuneracao_MesAnterior = SEFIP_Num(If(xTabTotal.Rows.Count > 0, Val(Preenche_Campo(xTabTotal.Rows(0), "valor_base_fgts")), 0), 15)
            Call ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = ? AND folha = ? AND folhatipo = 'R' AND (verba = 61 OR verba = 69)", "tabmov", "FOLHAnnn", xRow_CAD("registro"), FolhaUSU)
            wAviso = 0
            ' Adds up verbas 61 and 69 from the rescission payroll.
            For Each wRowMOV As DataRow In xTabMOV.Rows
                wAviso += Val(Preenche_Campo(wRowMOV, "valor"))
            Next
            Call ACCESS_DATASET("SELECT * FROM tabtotal WHERE registro = ? AND folha = ? AND folhatipo = 'R'", "tabtotal", "FOLHAnnn", xRow_CAD("registro"), FolhaUSU)
            ' Moves the aviso amount out of the rescission base and into its own field. For
            ' example, a base of 500000 with 120000 in verbas 61/69 gives 380000 and 120000. With
            ' no tabtotal row the base is zero, but the aviso field still carries the sum.
            GRRF40.Remuneracao_MesRescisao = SEFIP_Num(If(xTabTotal.Rows.Count > 0, Val(Preenche_Campo(xTabTotal.Rows(0), "valor_base_fgts")) - wAviso, 0), 15)
            GRRF40.Aviso_Previo_Indenizado_Valor = SEFIP_Num(wAviso, 15)
            GRRF40.Pensao_Indicativo = "N"
            GRRF40.Pensao_Percentual = New String("0"c, 5)
            GRRF40.Pensao_Valor = New String("0"c, 15)
            GRRF40.CPF = SEFIP_Num(Preenche_Campo(xRow_CAD, "cpf"), 11)
            GRRF40.Conta_Banco = New String("0"c, 3)
            GRRF40.Conta_Agencia = New String("0"c, 4)
            GRRF40.Conta_Numero = New String("0"c, 13)
            Call Leitura_TabREG(xRow_CAD("registro"), 1, 156, "", "", "", "", "", "", "", "", "", "")
            ' ref1 of tabreg 1/156 supplies the balance used for the fine; with no row the field
            ' is zeros.
            GRRF40.SaldoRescisorio_Valor = SEFIP_Num(If(xTabREG.Rows.Count > 0, Val(Preenche_Campo(xTabREG.Rows(0), "ref1")), 0), 15)
            GRRF40.Brancos39 = Space(39)
            GRRF40.FimLinha = "*"
            GRRF40.Final = vbCrLf
            FilePut(30, GRRF40)
        Next
        ' The closing record is written even when no employee qualified.
        Call Gravacao_GRRF_Reg90()

        ' wQtd counts only the REG40 records written. Zero means that none of the chosen employees
        ' was dismissed or could be read.
        If wQtd = 0 Then
            Call MSGBOX_ROTINA("0500", "Rescisão dos Funcionários escolhidos")
        Else
            Call MSGBOX_ROTINA("0090", "Arquivo da GRRF gravado: " & wFile & "  (" & CStr(wQtd) & " Funcionário(s))")
        End If

Final_GRRF:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
