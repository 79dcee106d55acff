''' <summary>
''' Helper routines for eSocial remittance control. The first group formats the reply stored in
''' tabesocial.resultado and checks whether a stored sheet period matches the requested one or the
''' current one. It also queries tabesocial to learn whether the newest remittance row of a record
''' was superseded by a 3000 or 1298 row. Two readers walk the company's month reply folder. One
''' takes the S-1299 reply whose path sorts last and writes fixed-width rows into the shared mWW
''' array, counted by ELww. The other merges S-1200, S-1210 and S-2299 replies into an in-memory
''' XML, one element per CPF, then builds totals objects from it.
''' </summary>
Module SR_Funcoes
    'OBJETIVO:       VERIFICAR SE RETORNOS ERRO ( QUE INICIA COM primeira_coluna[E|: ) OU
    '                RECIBOS SÃO VÁLIDOS ANO-MES ELES PERTENCEM AO MESMO ANO-MES SOLICITADO

    '17/12/2013:     ACERTEI O TAMANHO MÁXIMO DE 42 CARACTERES
    Public Function Funcao_eSocial_Formata_Resposta_Erro_ou_Recibo_para_TabeSocial(ByVal eSocial_Ambiente As String, ByVal resultado As String, ByVal recibo_ou_erro As String) As String
        ' A stored receipt is kept unchanged only when characters 2-4 equal the environment
        ' between dots and the right-trimmed text is exactly 23 characters. With environment 1, a
        ' 23-character value such as 'x.1.…' passes. Mid takes three characters, so an environment
        ' longer than one character always falls to the Else branch. There the first character of
        ' resultado is kept, followed by '::' and recibo_ou_erro, cut to 42 characters. A
        ' 60-character error after an 'E…' resultado becomes 'E::' plus its first 39 characters.
        ' That first character is what Funcao_eSocial_Remessa_Liberada later tests.
        If Mid(resultado, 2, 3) = "." & eSocial_Ambiente & "." And Len(RTrim(resultado)) = 23 Then
            Return resultado
        Else
            'SE NÃO FOR DA família não tem recibo E SIM ERRO OU EM PROCESSAMENTO
            Return Mid(Mid(resultado, 1, 1) + "::" + recibo_ou_erro, 1, 42)
        End If
    End Function
    ''' <summary>
    ''' Returns whether FolhaGravadaAAAAMM belongs to FolhaTesteAAAAMM. For Tipo 'N' the two texts
    ''' must be equal. For any other Tipo the requested text is reshaped into year plus month
    ''' through the shared wwsNew array before the comparison. Reaching the end without a mismatch
    ''' gives True.
    ''' </summary>
    Public Function Folha_Pertence_Folha(FolhaGravadaAAAAMM As String, Tipo As String, FolhaTesteAAAAMM As String) As Boolean
        'RETORNA VERDADEIRO SE O TIPO (CAMPO DA TABELA GRAVADA ) É O MESMO DA FOLHA SOLICITADA
        'TIPO="N" "ANO-MES;"
        If Val(FolhaTesteAAAAMM) = 0 Then
            ' A requested period whose Val is 0, for example '000000', means no filter, so every
            ' stored sheet counts as belonging.
            Folha_Pertence_Folha = True
            Exit Function
        End If
        ' Only the exact text 'N' takes the direct comparison; 'n' or any other value goes to the
        ' reshaping branch.
        If Tipo = "N" Then
            '    Tipo="N"                FolhaCampo="AAAAMM"
            If FolhaGravadaAAAAMM <> FolhaTesteAAAAMM Then
                ' Plain string comparison, so both sides must be written in the same form;
                ' '202307' and '2023-07' differ.
                Folha_Pertence_Folha = False
                Exit Function
            End If
        Else
            '    Tipo="999"              FolhaCampo="999MMYY"
            wwsNew(2) = Mid(FolhaTesteAAAAMM, 1, 4)
            ' The requested year comes from the first four characters, into wwsNew(2). Mes_Numero
            ' receives up to 12 characters starting at position 8. The comparison below joins
            ' wwsNew(2) with wwsNew(1), which this function does not assign, so it relies on what
            ' the shared array holds after that call.
            Mes_Numero(Mid(FolhaTesteAAAAMM, 8, 12))
            ' Year then month must equal the stored period exactly; with wwsNew(2) '2023' and
            ' wwsNew(1) '07', only a stored '202307' matches.
            If (FolhaGravadaAAAAMM <> wwsNew(2) & wwsNew(1)) Then
                Folha_Pertence_Folha = False
                Exit Function
            End If
        End If
        ' Reached only when the branch taken found no difference.
        Folha_Pertence_Folha = True
    End Function
    ''' <summary>
    ''' Same test as Folha_Pertence_Folha, except that the stored side is the first six characters
    ''' of the shared FolhaUSU_DataI, so that value must be set before calling. For example,
    ''' '20230715…' compares as '202307'.
    ''' </summary>
    Public Function Folha_Pertence_FolhaAtual(FolhaTesteAAAAMM As String, Tipo As String) As Boolean
        'RETORNA VERDADEIRO SE O TIPO DA FOLHA SOLICITADA é IGUAL À FOLHA ATUAL

        If Val(FolhaTesteAAAAMM) = 0 Then
            Folha_Pertence_FolhaAtual = True
            Exit Function
        End If
        If Tipo = "N" Then
            '    Tipo=N      FolhaCampo="AAAAMM"
            If Mid(FolhaUSU_DataI, 1, 6) <> FolhaTesteAAAAMM Then
                Folha_Pertence_FolhaAtual = False
                Exit Function
            End If
        Else
            '    Tipo="999"      FolhaCampo="999MMYY"
            wwsNew(2) = Mid(FolhaTesteAAAAMM, 1, 4)
            Mes_Numero(Mid(FolhaTesteAAAAMM, 8, 12))
            ' As in Folha_Pertence_Folha, wwsNew(1) is whatever the shared array holds after
            ' Mes_Numero runs.
            If (Mid(FolhaUSU_DataI, 1, 6) <> wwsNew(2) & wwsNew(1)) Then
                Folha_Pertence_FolhaAtual = False
                Exit Function
            End If
        End If
        Folha_Pertence_FolhaAtual = True
    End Function
    ''' <summary>
    ''' Looks up the newest tabesocial row for record wRegistro in the current environment, either
    ''' of layout wLayout or of the matching cancelling layout, optionally within sheets
    ''' wFolhaI..wFolhaF. True means the newest row is the remittance itself; its datacad is then
    ''' passed to BarraData. False means no row was found, or the newest row is the cancelling one,
    ''' in which case wd becomes '3000'.
    ''' </summary>
    Public Function Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000_Especial_Folha13C(wLayout As Short, wRegistro As Integer, Optional wFolhaI As Integer = 0, Optional wFolhaF As Integer = 0) As Boolean
        'OBJETIVO: VERIFICAR SE REMESSA AINDA NÃO FOI CANCELADA pelo CADASTRO OU POR EXCLUSAO PELO 3000
        'RETORNO : VERDADEIRO = A remessa existe e não foi "apagada" pelo 3000
        'SE ACHAR O 3000 , SOME NAO SERA CONSIDERADO "CANCELADO" A remessa gravada no BD do "sistema"

        wd = "" 'serve como TRECHO PARA testar o valor do 3000 para este código válido
        ' nTABeSocial is 2 only while the query runs and goes back to 0 right after
        ' ACCESS_DATASET; the rows examined afterwards are read from xTabeSocial2.
        nTABeSocial = 2
        'O 3000 deve conter o LAYOUT ou ter o genérico "1298"
        Dim wLayoutM3000 As String = "3000"
        ' For layout 1299 the cancelling row is searched under layout 1298 instead of 3000; every
        ' other layout uses 3000.
        If wLayout = 1299 Then wLayoutM3000 = "1298"
        ' Str puts a leading space before a positive number, which does no harm in this unquoted
        ' numeric comparison. Inside quotes below, Trim(Str()) is used so that 2200 becomes '2200'
        ' rather than ' 2200'.
        SQLTEXTO = "SELECT * FROM tabesocial WHERE codigo1 = " & Str(wRegistro) & " "
        ' The environment may appear anywhere in resultado between dots, e.g. '%.1.%'; single
        ' quotes in it are doubled so the SQL literal stays closed.
        SQLTEXTO &= " AND resultado LIKE '%." + Replace(eSocial_Ambiente, "'", "''") & ".%'"
        'FOLHA 13C PODE CONTER LAYOUTS 1299 ou 1298
        'JÁ O LAYOUT 13 É "original" SO CONTERA O LAYOUT 1299
        'O LAYOUT 13C =1298 conterá CODIGO2 QUE É O PROPRIO CODIGO 13 == 1299
        SQLTEXTO &= "AND  ( layout = '" & Trim(Str(wLayout)) & "' "
        ' For other layouts the cancelling row must name the layout in codigo2, e.g. layout '3000'
        ' with codigo2 '2200'. For 1299, any 1298 row of the record counts, with no codigo2 check.
        If wLayout <> 1299 Then
            SQLTEXTO &= "OR  ( layout = '" & wLayoutM3000 & "' AND codigo2='" & Trim(Str(wLayout)) & "' ) ) "
        Else
            SQLTEXTO &= "OR  ( layout = '" & wLayoutM3000 & "' ) ) "
        End If
        ' A bound of 0 or less is left out, so with both at 0 every sheet of the record is
        ' searched.
        If wFolhaI > 0 Then
            SQLTEXTO &= "AND folha >= " & Str(wFolhaI) & " "
        End If
        If wFolhaF > 0 Then
            SQLTEXTO &= "AND folha <= " & Str(wFolhaF) & " "
        End If
        'SO AGREGO FOLHA DE TIPO 13 FIXADO que VER´SÃO 1299 OU 1298 E PODEM ESTAR sem o 3000 efetuado
        If FolhaUSU_Tipo = "1" Then SQLTEXTO &= "AND folhatipo = '" & FolhaUSU_Tipo & "' "
        ' Newest id first, because only Rows(0) is examined. Example: ids 10 (2200) and 12 (3000,
        ' codigo2 2200) give False and wd '3000'. Adding id 15 (2200) makes the result True again.
        SQLTEXTO &= " ORDER BY id DESC"
        Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
        nTABeSocial = 0
        If xTabeSocial2.Rows.Count = 0 Then
            Return False
        Else
            xRow_eSocial2 = xTabeSocial2.Rows(0)
            ' Only the newest row decides; its layout column is compared with the marker text.
            If xRow_eSocial2("layout") = wLayoutM3000 Then
                wd = "3000"
                Return False
            Else
                xRow_eSocial2 = xTabeSocial2.Rows(0)
                ' The registration date of the newest remittance row goes to BarraData with mode
                ' 'I' before True is returned, so a True result always comes after that call.
                Call BarraData(xRow_eSocial2("datacad"), "I")
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Same lookup as the Folha13C variant, with three differences. wFolha selects one exact sheet
    ''' instead of a range. Rows of folhatipo '1' are excluded unless FolhaUSU_Tipo is '1', in which
    ''' case only those rows are kept. A non-empty wFLAG also requires flag1 to match.
    ''' </summary>
    Public Function Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(ByVal wLayout As Short, wRegistro As Integer, Optional wFolha As Integer = 0, Optional wFLAG As String = "") As Boolean
        'OBJETIVO: VERIFICAR SE REMESSA AINDA NÃO FOI CANCELADA pelo CADASTRO OU POR EXCLUSAO PELO 3000
        'RETORNO : VERDADEIRO = A remessa existe e não foi "apagada" pelo 3000
        'SE ACHAR O 3000 , SOME NAO SERA CONSIDERADO "CANCELADO" A remessa gravada no BD do "sistema"

        wd = "" 'serve como TRECHO PARA testar o valor do 3000 para este código válido
        nTABeSocial = 2
        'O 3000 deve conter o LAYOUT ou ter o genérico "1298"
        Dim wLayoutM3000 As String = "3000"
        If wLayout = 1299 Then wLayoutM3000 = "1298"
        SQLTEXTO = "SELECT * FROM tabesocial WHERE codigo1 = " & Str(wRegistro) & " "
        SQLTEXTO &= " AND resultado LIKE '%." + Replace(eSocial_Ambiente, "'", "''") & ".%'"
        'FOLHA 13C PODE CONTER LAYOUTS 1299 ou 1298
        'JÁ O LAYOUT 13 É "original" SO CONTERA O LAYOUT 1299
        'O LAYOUT 13C =1298 conterá CODIGO2 QUE É O PROPRIO CODIGO 13 == 1299
        SQLTEXTO &= "AND  ( layout = '" & Trim(Str(wLayout)) & "' "
        If wLayout <> 1299 Then
            SQLTEXTO &= "OR  ( layout = '" & wLayoutM3000 & "' AND codigo2='" & Trim(Str(wLayout)) & "' ) ) "
        Else
            SQLTEXTO &= "OR  ( layout = '" & wLayoutM3000 & "' ) ) "
        End If
        If wFolha > 0 Then
            ' Exact match on one sheet number; 0 leaves the sheet unfiltered.
            SQLTEXTO &= "AND folha = " & Str(wFolha) & " "
        End If
        'SO AGREGO FOLHA DE TIPO 13 FIXADO que VER´SÃO 1299 OU 1298 E PODEM ESTAR sem o 3000 efetuado
        If FolhaUSU_Tipo = "1" Then SQLTEXTO &= "AND folhatipo = '" & FolhaUSU_Tipo & "' "
        'AGREGO SE NÃO FOR 13 , POIS NÃO EXISTE O CODIGO 1298 SEM SER TIPO 13 
        '   LOGO - O 3000 SÓ PODE ACONTECER TIPO=13 QUANDO TIPO =1299 ou 1298
        If FolhaUSU_Tipo <> "1" Then SQLTEXTO &= "AND folhatipo <> '1' "
        ' wFLAG goes inside quotes with its apostrophes doubled; an empty wFLAG adds no condition.
        If wFLAG <> "" Then SQLTEXTO &= "AND flag1= '" & Replace(wFLAG, "'", "''") & "' "
        SQLTEXTO &= " ORDER BY id DESC"
        Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
        nTABeSocial = 0
        If xTabeSocial2.Rows.Count = 0 Then
            Return False
        Else
            xRow_eSocial2 = xTabeSocial2.Rows(0)
            ' wd was cleared at the start, so callers can tell a cancelled remittance (False with
            ' wd '3000') from a missing one (False with wd still cleared).
            If xRow_eSocial2("layout") = wLayoutM3000 Then
                wd = "3000"
                Return False
            Else
                xRow_eSocial2 = xTabeSocial2.Rows(0)
                Call BarraData(xRow_eSocial2("datacad"), "I")
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads one S-1299 reply of the company for the month of FolhaUSU_DataF, or its 13th-salary
    ''' folder, and writes its totals as fixed-width text rows into mWW(1..ELww). Rows 001-003 hold
    ''' the Previdencia base, vrSalFam and vrSalMat per category, establishment and lotacao. Rows
    ''' 991/992 hold vrDescCP and vrCPSeg, 993 the FGTS bases, and 995 the IRRF value. On failure
    ''' ERRO is 'E' and a message box is shown.
    ''' </summary>
    Public Function Funcao_CPF_Valores_Obter_S1299(folder_base As String, empresa As Integer) As Collection
        'PEGO TODOS EVENTOS S-1299 e ATRIBUO AO CPF PARA ENVIAR CONTEÚDO DE VALORES

        'funcao de remetsefip

        Ano = Val(Mid(FolhaUSU_DataF, 1, 4))
        ' Year and month come from characters 1-4 and 5-6 of FolhaUSU_DataF rather than from
        ' parameters, so that shared value must be set before calling.
        Mes = Val(Mid(FolhaUSU_DataF, 5, 2))

        ' This is the collection we will return.
        Funcao_CPF_Valores_Obter_S1299 = New Collection
        Dim Indice As Integer = 0

        'ABRINDO XML PARA GRAVAR CONTEÚDO DESTE PROGRAMA
        Dim XML_SAIDA0 As New System.Xml.XmlDocument
        XML_SAIDA0.LoadXml("<dados></dados>")
        ' Get the root node
        Dim root_node As System.Xml.XmlNode = XML_SAIDA0.FirstChild
        '
        Dim XPATHcpf As String = ".//*[local-name()='cpfTrab']"
        Dim XPATHeventos As String = "//*[local-name()='evento']"
        Dim XPATHnmTrab As String = ".//*[local-name()='nmTrab']"
        Dim XPATHS5011 As String = ".//*[local-name()='S5011']"
        Dim XPATHS5012 As String = ".//*[local-name()='S5012']"
        Dim XPATHS5013 As String = ".//*[local-name()='S5013']"
        '
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlDoc2 As New System.Xml.XmlDocument
        '
        Dim nodeTAG3 As System.Xml.XmlNode
        Dim nodeTAG3B As System.Xml.XmlNode
        '
        Dim wFOLDER_ESOCIAL_1200_MENSAL As String
        Dim recibo As System.Xml.XmlNode
        Dim reciboTEXTO As String

        'PEGANDO VALORES DOS eventos
        Dim wValor00 As String
        Dim wValor15 As String
        Dim wValor20 As String
        Dim wValor25 As String
        Dim wValorVrSalFam As String
        Dim wValorVrSalMat As String
        Dim wValorDescCP As String
        Dim wValorBaseOrigCP As String
        Dim wValorBaseFGTS As String
        Dim wDescSest As String
        Dim wDescSenat As String
        Dim wValorIRRF As String
        Dim nr_insc As String
        '
        Dim ide_estab As System.Xml.XmlNode
        Dim ide_estabTEXTO As String
        Dim ide_lotacao As System.Xml.XmlNode
        Dim ide_lotacaoTEXTO As String
        Dim bases_remun As System.Xml.XmlNode
        '
        Dim Cod_Categ As String
        Dim wcodLotacao As String
        '
        wFOLDER_ESOCIAL_1200_MENSAL = Format(Ano, "0000") & "-" & Format(Mes, "00")
        ' A sheet with FolhaUSU_Tipo '1' reads the folder named year plus '-13' instead of the
        ' month, e.g. '2023-13'.
        If FolhaUSU_Tipo = "1" Then wFOLDER_ESOCIAL_1200_MENSAL = Format(Ano, "0000") & "-13"
        'empresa, ano, mes,direto recibo - file com * para nao trazer bases
        Dim wFOLDER_ESOCIAL_1200_EMPRESA As String = Format(empresa, "0000")
        ' The wildcard selects reply files of this company and layout S-1299 that have 'Tipo=5' in
        ' the name; for company 12 it reads '*Empresa=0012*Layout=S-1299*Tipo=5*.xml'.
        Dim wFILE_1200 As String = "*Empresa=" & Format(empresa, "0000") & "*Layout=S-1299*Tipo=5*.xml"
        'controle de inclusao
        ELww = 0
        Dim folders() As String
        Dim w0 As String = ""

        Pbar1_Prepara(5)

        Dim INDdia As Short = 0

        Dim wfile As String
        Dim w0E As String = " "
        Dim wFileCount As Integer = 0
        ' Month folders are found at any depth under folder_base, then four-digit company folders
        ' at any depth under each. Every matching S-1299 reply file across all of them competes in
        ' the comparison below.
        ' The remittance folder of the month and company (Evita_DUP_eSocial_Nome_XML).
        For Each wfolderMesAno In {folder_base & Mid(wFOLDER_ESOCIAL_1200_MENSAL, 1, 4) & "\" & wFOLDER_ESOCIAL_1200_MENSAL & "\"}
            folders = {wfolderMesAno & wFOLDER_ESOCIAL_1200_EMPRESA & "\"}
            For Each wfolderEmpresa In folders
                For Each wfile In Funcao_XML_Arquivos(wfolderEmpresa, wFILE_1200)
                    wFileCount += 1
                    ' Keeps the path that compares greatest as a string. w0E starts as a single
                    ' space, which sorts below any ordinary path. All candidates share the same
                    ' folder part, so the choice follows the file names.
                    If wfile > w0E Then
                        w0E = wfile
                    End If
                Next
            Next
        Next
        'RECIBO DO ultIMO 1299

        ERRO = ""
        If wFileCount > 0 Then
        Else
            ' With no file found the user is warned and ERRO becomes 'E'. Exit Function then
            ' returns the empty collection assigned at the start. mWW is untouched and ELww stays
            ' 0.
            MsgBox("Recibo do Ultimo s1299 (Fechamento) NÃO ENCONTRADO", vbInformation, "AVISO 16111:  Verifique se s1299 (Fechamento) foi Enviado")
            ERRO = "E"
            Exit Function
        End If
        '
        xmlDoc.Load(w0E)
        recibo = xmlDoc.SelectSingleNode(".//*[local-name()='nrRecibo']")
        ERRO = ""
        If recibo IsNot Nothing Then
            ' nrRecibo must exist and contain a child (its text); an empty element is handled the
            ' same as a missing one.
            If recibo.ChildNodes.Count > 0 Then
                reciboTEXTO = recibo.InnerText
            Else
                MsgBox("s1299 = RECIBO NAO EXISTE", vbInformation, "Mensagem 16112: Conferencia NÃO poderá ser feita")
                ERRO = "E"
                Exit Function
            End If
        Else
            MsgBox("s1299 = RECIBO NAO EXISTE", vbInformation, "Mensagem 16112: Conferencia NÃO poderá ser feita")
            ERRO = "E"
            Exit Function
        End If
        wValor00 = ""
        wValor15 = ""
        wValor20 = ""
        wValor25 = ""
        wValorVrSalFam = ""
        wValorVrSalMat = ""
        wValorDescCP = ""
        wValorBaseOrigCP = ""
        wValorBaseFGTS = ""
        wDescSest = ""
        wDescSenat = ""
        wValorIRRF = ""

        ' ELww is reset again; every row below goes to ELww + 1, so the rows of one call start at
        ' mWW(1).
        ELww = 0

        For Each ide_estab In xmlDoc.SelectNodes(".//*[local-name()='ideEstab']")
            '
            ide_estabTEXTO = ide_estab.InnerText
            nodeTAG3B = ide_estab.SelectSingleNode(".//*[local-name()='nrInsc']")
            ' Every ideEstab, ideLotacao and basesRemun must carry each tag read here.
            ' SelectSingleNode gives Nothing for a missing tag, and reading its InnerText then
            ' throws.
            nr_insc = nodeTAG3B.InnerText
            'SO LOTACOES USADAS NO EVENTO TAMBÉM
            For Each ide_lotacao In ide_estab.SelectNodes(".//*[local-name()='ideLotacao']")
                '
                ide_lotacaoTEXTO = ide_lotacao.InnerText
                nodeTAG3B = ide_lotacao.SelectSingleNode(".//*[local-name()='codLotacao']")
                wcodLotacao = nodeTAG3B.InnerText
                For Each bases_remun In ide_lotacao.SelectNodes(".//*[local-name()='basesRemun']")
                    nodeTAG3B = bases_remun.SelectSingleNode(".//*[local-name()='codCateg']")
                    Cod_Categ = nodeTAG3B.InnerText
                    'Previdencia
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='vrBcCp00']")
                    wValor00 = nodeTAG3.InnerText
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='vrBcCp15']")
                    wValor15 = nodeTAG3.InnerText
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='vrBcCp20']")
                    wValor20 = nodeTAG3.InnerText
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='vrBcCp25']")
                    wValor25 = nodeTAG3.InnerText
                    'SALARIOS FAMILIA E MATERNIDADE
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='vrSalFam']")
                    wValorVrSalFam = nodeTAG3.InnerText
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='vrSalMat']")
                    wValorVrSalMat = nodeTAG3.InnerText
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='vrDescSest']")
                    wDescSest = nodeTAG3.InnerText
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='vrDescSenat']")
                    wDescSenat = nodeTAG3.InnerText
                    Texto_NumeroTotal(wValor00)
                    ' Texto_NumeroTotal turns each text into CampoNumero, which is read back with
                    ' Val; w1 sums vrBcCp00, 15, 20 and 25.
                    w1 = Val(CampoNumero)
                    Texto_NumeroTotal(wValor15)
                    w1 += Val(CampoNumero)
                    Texto_NumeroTotal(wValor20)
                    w1 += Val(CampoNumero)
                    Texto_NumeroTotal(wValor25)
                    w1 += Val(CampoNumero)
                    '13/11/2021
                    Texto_NumeroTotal(wValorVrSalMat)
                    w2 = Val(CampoNumero)
                    ' vrSalMat is subtracted only if the sum stays at zero or above. Bases of
                    ' 1000.00 with maternity 300.00 give 700.00, but with maternity 1200.00 the
                    ' 1000.00 is kept.
                    If w1 - w2 < 0 Then
                    Else
                        w1 -= w2
                    End If
                    ' ZeroAntes pads w1 to 15 positions in CampoZero. The text is then split into
                    ' 13 characters, a dot, and characters 14-15, giving the 16-character value
                    ' column.
                    Call ZeroAntes(w1, 15)
                    'SE NEGATIVO - É RETIFICACAO, PODE SOMAR NA EXCLUSÃO
                    w1s = Mid(CampoZero, 1, 13) & "." & Mid(CampoZero, 14, 2)
                    ' A negative sum, such as one coming from a rectification, is written as
                    ' '0000000000000.00' and w1 is cleared.
                    If w1 < 0 Then
                        w1s = "-" & Mid(w1s, 2, 16)
                        w1 = 0
                        w1s = "0000000000000.00"
                    End If
                    ELww += 1
                    ' Row layout: a 3-character row code, then codCateg, nrInsc padded to 14,
                    ' codLotacao padded to 16, the receipt padded to 24, and the value
                    ' right-aligned in 16. A field longer than its width gives Space a negative
                    ' count, which throws.
                    mWW(ELww) = "001" + Cod_Categ + Trim(nr_insc) + Space(14 - Len(Trim(nr_insc))) + Trim(wcodLotacao) + Space(16 - Len(Trim(wcodLotacao))) + Trim(reciboTEXTO) + Space(24 - Len(Trim(reciboTEXTO))) + Space(16 - Len(Trim(w1s))) + w1s
                    '
                    ELww += 1
                    ' Rows 002 and 003 repeat the same key columns with the raw vrSalFam and
                    ' vrSalMat texts, not passed through Texto_NumeroTotal.
                    mWW(ELww) = "002" + Cod_Categ + Trim(nr_insc) + Space(14 - Len(Trim(nr_insc))) + Trim(wcodLotacao) + Space(16 - Len(Trim(wcodLotacao))) + Trim(reciboTEXTO) + Space(24 - Len(Trim(reciboTEXTO))) + Space(16 - Len(Trim(wValorVrSalFam))) + wValorVrSalFam
                    ELww += 1
                    mWW(ELww) = "003" + Cod_Categ + Trim(nr_insc) + Space(14 - Len(Trim(nr_insc))) + Trim(wcodLotacao) + Space(16 - Len(Trim(wcodLotacao))) + Trim(reciboTEXTO) + Space(24 - Len(Trim(reciboTEXTO))) + Space(16 - Len(Trim(wValorVrSalMat))) + wValorVrSalMat
                Next
            Next
        Next
        '
        '991 - SOMA APENAS AS bases_remun em determinado recibo

        For Each INFO1299 As System.Xml.XmlNode In xmlDoc.SelectNodes(".//*[local-name()='infoCPSeg']")

            ' Each infoCPSeg yields a 991 row with vrDescCP and a 992 row with vrCPSeg. These rows
            ' have no category and blank establishment and lotacao columns; the receipt alone ties
            ' them to the reply.
            nodeTAG3B = INFO1299.SelectSingleNode(".//*[local-name()='vrDescCP']")
            wValorDescCP = nodeTAG3B.InnerText

            nodeTAG3B = INFO1299.SelectSingleNode(".//*[local-name()='vrCPSeg']")
            wValorBaseOrigCP = nodeTAG3B.InnerText

            ELww += 1
            mWW(ELww) = "991" + Space(14) + Space(16) + Trim(reciboTEXTO) + Space(24 - Len(Trim(reciboTEXTO))) + Space(16 - Len(Trim(wValorDescCP))) + wValorDescCP

            ELww += 1
            mWW(ELww) = "992" + Space(14) + Space(16) + Trim(reciboTEXTO) + Space(24 - Len(Trim(reciboTEXTO))) + Space(16 - Len(Trim(wValorBaseOrigCP))) + wValorBaseOrigCP

        Next

        'Leio FGTS
        Dim codCatFGTS As String

        ' A second pass over the same establishments reads the basePerApur elements. Each gives a
        ' 993 row where tpValor plus one space takes the category position.
        For Each ide_estab In xmlDoc.SelectNodes(".//*[local-name()='ideEstab']")
            '
            ide_estabTEXTO = ide_estab.InnerText
            nodeTAG3B = ide_estab.SelectSingleNode(".//*[local-name()='nrInsc']")
            nr_insc = nodeTAG3B.InnerText
            'SO LOTACOES USADAS NO EVENTO TAMBÉM
            For Each ide_lotacao In ide_estab.SelectNodes(".//*[local-name()='ideLotacao']")
                '
                ide_lotacaoTEXTO = ide_lotacao.InnerText
                nodeTAG3B = ide_lotacao.SelectSingleNode(".//*[local-name()='codLotacao']")
                wcodLotacao = nodeTAG3B.InnerText
                For Each bases_remun In ide_lotacao.SelectNodes(".//*[local-name()='basePerApur']")
                    nodeTAG3B = bases_remun.SelectSingleNode(".//*[local-name()='tpValor']")
                    codCatFGTS = nodeTAG3B.InnerText
                    nodeTAG3 = bases_remun.SelectSingleNode(".//*[local-name()='baseFGTS']")
                    wValorBaseFGTS = nodeTAG3.InnerText
                    ELww += 1
                    mWW(ELww) = "993" + codCatFGTS + " " + Trim(nr_insc) + Space(14 - Len(Trim(nr_insc))) + Trim(wcodLotacao) + Space(16 - Len(Trim(wcodLotacao))) + Trim(reciboTEXTO) + Space(24 - Len(Trim(reciboTEXTO))) + Space(16 - Len(Trim(wValorBaseFGTS))) + wValorBaseFGTS
                Next
            Next
        Next

        ' One 995 row per infoCRMen: its vrCRMen text, or a fixed notice when that element is
        ' absent. The number of 995 rows therefore matches the number of infoCRMen elements.
        For Each INFO1299 As System.Xml.XmlNode In xmlDoc.SelectNodes(".//*[local-name()='infoCRMen']")

            nodeTAG3B = INFO1299.SelectSingleNode(".//*[local-name()='vrCRMen']")
            If nodeTAG3B IsNot Nothing Then
                wValorIRRF = nodeTAG3B.InnerText
                ELww += 1
                nodeTAG3B = INFO1299.SelectSingleNode(".//*[local-name()='vrCRMen']")
                wValorIRRF = nodeTAG3B.InnerText
                mWW(ELww) = "995" + Space(14) + Space(16) + Trim(reciboTEXTO) + Space(24 - Len(Trim(reciboTEXTO))) + Space(16 - Len(Trim(wValorIRRF))) + wValorIRRF
            Else
                ELww += 1
                mWW(ELww) = "995" + Space(14) + Space(16) + "IRRF NÂO retornou para Funcionários/Diretores no s1299"

            End If

        Next

        ' Nothing is added to the returned collection here; the results of this function are
        ' mWW(1..ELww) and the ERRO flag.
        Return Funcao_CPF_Valores_Obter_S1299
        '

    End Function
    ''' <summary>
    ''' Builds one eSocial_Classe_cpf_totais per CPF from the S-1200, S-1210 and S-2299 replies in
    ''' the company folder of ano/mes. Steps 1-3 load each reply into xmlDoc and merge its events
    ''' into XML_SAIDA0, one CPF element each. Receipts, protocols and return Ids are recorded as
    ''' attributes, and value blocks are copied as VALORES children. Step 4 keeps, per CPF, only the
    ''' VALORES that came from the file chosen for each layout.
    ''' </summary>
    Public Function Funcao_CPF_Valores_Obter(folder_base As String, empresa As Integer, ano As Integer, mes As Integer, cpf_list As Collection, todos As Boolean) As Collection
        'PEGO TODOS EVENTOS S-1200 e ATRIBUO AO CPF PARA ENVIAR CONTEÚDO DE VALORES

        ' This is the collection we will return.
        Funcao_CPF_Valores_Obter = New Collection
        Dim lote As Integer = 0
        Dim cpf_node As System.Xml.XmlNode

        'ABRINDO XML PARA GRAVAR CONTEÚDO DESTE PROGRAMA
        Dim XML_SAIDA0 As New System.Xml.XmlDocument
        XML_SAIDA0.LoadXml("<dados></dados>")
        ' Get the root node
        Dim root_node As System.Xml.XmlNode = XML_SAIDA0.FirstChild
        '
        Dim XPATHcpf As String
        ' Sheets before Data_Limite_NovoLayout_eSocial fall back to cpfTrab; later ones fall back
        ' to cpfBenef.
        If FolhaUSU < Data_Limite_NovoLayout_eSocial Then
            XPATHcpf = ".//*[local-name()='cpfTrab']"
        Else
            XPATHcpf = ".//*[local-name()='cpfBenef']"
        End If
        Dim XPATHeventos As String = "//*[local-name()='evento']"
        Dim XPATHnmTrab As String = ".//*[local-name()='nmTrab']"
        Dim XPATHS5001 As String = ".//*[local-name()='S5001']"
        Dim XPATHS5003 As String = ".//*[local-name()='S5003']"
        '
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlDoc2 As New System.Xml.XmlDocument
        '
        Dim nodeTAG3 As System.Xml.XmlNode
        '
        Dim wFOLDER_ESOCIAL_1200_MENSAL As String
        Dim wFOLDER_ESOCIAL_1200_EMPRESA As String
        Dim wFILE_1200 As String
        Dim wFILE_1210 As String
        Dim wFILE_1299 As String
        Dim recabase_evento As System.Xml.XmlNode
        Dim recabase_evento_IDE As System.Xml.XmlNode
        Dim recabase_evento_NODE As System.Xml.XmlNode
        'RETORNO
        Dim Retorno_Evento As System.Xml.XmlNode
        Dim Retorno_Evento_id As String
        '
        Dim wmatricula As String
        '
        wFOLDER_ESOCIAL_1200_MENSAL = Format(ano, "0000") & "-" & Format(mes, "00")
        If FolhaUSU_Tipo = "1" Then wFOLDER_ESOCIAL_1200_MENSAL = Format(ano, "0000") & "-13"
        'empresa, ano, mes,direto recibo - file com * para nao trazer bases
        wFOLDER_ESOCIAL_1200_EMPRESA = Format(empresa, "0000")
        wFILE_1200 = "*Empresa=" & Format(empresa, "0000") & "*Layout=S-1200*Tipo=5*.xml"
        wFILE_1210 = "*Empresa=" & Format(empresa, "0000") & "*Layout=S-1210*Tipo=5*.xml"
        ' Despite its name, this variable holds the S-2299 pattern. Its files feed the '_1299'
        ' attributes and the FILE-2299 name read in step 4.
        wFILE_1299 = "*Empresa=" & Format(empresa, "0000") & "*Layout=S-2299*Tipo=5*.xml"
        'controle de inclusao
        ELww = 0
        wmatricula = ""
        '
        Pbar1_Prepara(5)
        'LAYOUT 1200
        Dim INDdia As Short = 0

        Dim folders() As String
        ' The remittance folder of the month and company (Evita_DUP_eSocial_Nome_XML).
        For Each wfolderMesAno In {folder_base & Mid(wFOLDER_ESOCIAL_1200_MENSAL, 1, 4) & "\" & wFOLDER_ESOCIAL_1200_MENSAL & "\"}
            '
            folders = {wfolderMesAno & wFOLDER_ESOCIAL_1200_EMPRESA & "\"}
            '
            For Each wfolderEmpresa In folders
                '
                SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Etapa 1/5 - Localizando Layout 1200")
                Call Pbar1_Rotina()
                Dim layout_file_1200_path As String
                For Each layout_file_1200_path In Funcao_XML_Arquivos(wfolderEmpresa, wFILE_1200)
                    xmlDoc.Load(layout_file_1200_path)
                    'PEGANDO PROTOCOLO PARA OBTER O recibo
                    recabase_evento_IDE = xmlDoc.SelectSingleNode(".//*[local-name()='protocoloEnvio']")
                    ' Two passes over each file. INDdia 1 reads the contribution-base events:
                    ' evtBasesTrab, plus evtBasesBenef from the new layout on. INDdia 2 reads
                    ' evtBasesFGTS. Each pass copies only its own block type.
                    For INDdia = 1 To 2
                        If FolhaUSU < Data_Limite_NovoLayout_eSocial Then
                            If INDdia = 1 Then w1s = ".//*[local-name()='evtBasesTrab']"
                        Else
                            If INDdia = 1 Then w1s = ".//*[local-name()='evtBasesBenef' or local-name()='evtBasesTrab']"
                        End If
                        If INDdia = 2 Then w1s = ".//*[local-name()='evtBasesFGTS']"
                        For Each recabase_evento In xmlDoc.SelectNodes(w1s)
                            ' lote is taken from the 8 characters that start 33 past the month
                            ' folder. After the 5-character company folder, that is the 28th
                            ' character of the file name.
                            lote = Val(Mid(layout_file_1200_path, Len(wfolderMesAno) + 33, 8))
                            nodeTAG3 = recabase_evento.SelectSingleNode(".//*[local-name()='cpfTrab']")
                            ' cpfTrab is always tried first and XPATHcpf only as a fallback. If
                            ' neither exists, Funcao_CPF_Localizar returns Nothing and the
                            ' SetAttribute calls below throw.
                            If nodeTAG3 Is Nothing Then nodeTAG3 = recabase_evento.SelectSingleNode(XPATHcpf)
                            cpf_node = Funcao_CPF_Localizar(XML_SAIDA0, recabase_evento, nodeTAG3, "1200", layout_file_1200_path)
                            ' The return data is reached from the event's great-grandparent. A
                            ' retornoEvento nested inside another retornoEvento carries the Id,
                            ' and both levels must exist or the read throws.
                            recabase_evento_NODE = recabase_evento.SelectSingleNode("../../..")
                            Retorno_Evento = recabase_evento_NODE.SelectSingleNode(".//*[local-name()='retornoEvento']")
                            Retorno_Evento = Retorno_Evento.SelectSingleNode(".//*[local-name()='retornoEvento']")
                            Retorno_Evento_id = Retorno_Evento.Attributes.GetNamedItem("Id").Value
                            If Retorno_Evento_id IsNot Nothing Then
                                ' SetAttribute overwrites. When a CPF appears in several files,
                                ' the last event processed sets these attributes, while
                                ' FILE-1200-ID/NAME set by Funcao_CPF_Localizar follow the
                                ' greatest event Id.
                                DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("retorno_evento_id_1200", Retorno_Evento_id)
                            End If
                            If recabase_evento_IDE IsNot Nothing Then
                                DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("protocoloEnvio_1200", recabase_evento_IDE.InnerText)
                            End If
                            recabase_evento_NODE = recabase_evento.SelectSingleNode(".//*[local-name()='perApur']")
                            If recabase_evento_NODE IsNot Nothing Then
                                DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("perApur", recabase_evento_NODE.InnerText)
                            End If
                            recabase_evento_NODE = recabase_evento.SelectSingleNode(".//*[local-name()='nrRecArqBase']")
                            If recabase_evento_NODE IsNot Nothing Then
                                DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("nrRecArqBase_1200", recabase_evento_NODE.InnerText)
                            End If
                            'inclusão de matricula - ideVinculo

                            recabase_evento_NODE = recabase_evento.SelectSingleNode(".//*[local-name()='matricula']")
                            If recabase_evento_NODE IsNot Nothing Then
                                DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("matricula", recabase_evento_NODE.InnerText)
                                wmatricula = recabase_evento_NODE.InnerText
                            Else
                                ' A missing matricula leaves the attribute unset on the CPF node
                                ' and wmatricula is set to '000000'.
                                wmatricula = "000000"
                            End If
                            If INDdia = 1 Then
                                For Each INFO_MONTH As System.Xml.XmlNode In recabase_evento.SelectNodes(".//*[local-name()='infoBaseCS']")
                                    Call Funcao_eSocial_Valores_Inserir(XML_SAIDA0, cpf_node, INFO_MONTH, "infoBaseCS", layout_file_1200_path)
                                Next
                            End If
                            If INDdia = 2 Then
                                For Each INFO_MONTH As System.Xml.XmlNode In recabase_evento.SelectNodes(".//*[local-name()='infoBaseFGTS']")
                                    Call Funcao_eSocial_Valores_Inserir(XML_SAIDA0, cpf_node, INFO_MONTH, "infoBaseFGTS", layout_file_1200_path)
                                Next
                            End If
                        Next
                    Next
                Next
                'LAYOUT 1210
                SubRot.Pbar1_Rotina()
                SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Etapa 2/5 - Localizando Layout 1210")
                ' Step 2 reads S-1210 files: evtIrrfBenef events keyed by cpfBenef, copying each
                ' basesIrrf block.
                For Each wfile_1210 In Funcao_XML_Arquivos(wfolderEmpresa, wFILE_1210)
                    xmlDoc.Load(wfile_1210)
                    'PEGANDO PROTOCOLO PARA OBTER O recibo
                    recabase_evento_IDE = xmlDoc.SelectSingleNode(".//*[local-name()='protocoloEnvio']")
                    'LOTE ETAPA PARA ACHAR O 1200 ou 2299 correto
                    For Each recabase_evento In xmlDoc.SelectNodes(".//*[local-name()='evtIrrfBenef']")
                        lote = Val(Mid(wfile_1210, Len(wfolderMesAno) + 33, 8))
                        nodeTAG3 = recabase_evento.SelectSingleNode(".//*[local-name()='cpfBenef']")
                        cpf_node = Funcao_CPF_Localizar(XML_SAIDA0, recabase_evento, nodeTAG3, "1210", wfile_1210)
                        recabase_evento_NODE = recabase_evento.SelectSingleNode("../../..")
                        Retorno_Evento = recabase_evento_NODE.SelectSingleNode(".//*[local-name()='retornoEvento']")
                        Retorno_Evento = Retorno_Evento.SelectSingleNode(".//*[local-name()='retornoEvento']")
                        Retorno_Evento_id = Retorno_Evento.Attributes.GetNamedItem("Id").Value
                        If Retorno_Evento_id IsNot Nothing Then
                            DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("retorno_evento_id_1210", Retorno_Evento_id)
                        End If
                        If recabase_evento_IDE IsNot Nothing Then
                            DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("protocoloEnvio_1210", recabase_evento_IDE.InnerText)
                        End If
                        recabase_evento_NODE = recabase_evento.SelectSingleNode(".//*[local-name()='nrRecArqBase']")
                        If recabase_evento_NODE IsNot Nothing Then
                            DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("nrRecArqBase_1210", recabase_evento_NODE.InnerText)
                        End If
                        For Each INFO_MONTH As System.Xml.XmlNode In recabase_evento.SelectNodes(".//*[local-name()='basesIrrf']")
                            Call Funcao_eSocial_Valores_Inserir(XML_SAIDA0, cpf_node, INFO_MONTH, "basesIrrf", wfile_1210)
                        Next
                    Next
                Next
                SubRot.Pbar1_Rotina()
                SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Etapa 3/5 - Localizando Layout 2299 - Rescisões")
                'LAYOUT 2299
                For Each wfile_2299 In Funcao_XML_Arquivos(wfolderEmpresa, wFILE_1299)
                    xmlDoc.Load(wfile_2299)
                    'PEGANDO PROTOCOLO PARA OBTER O recibo
                    recabase_evento_IDE = xmlDoc.SelectSingleNode(".//*[local-name()='protocoloEnvio']")
                    For Each recabase_evento In xmlDoc.SelectNodes(".//*[local-name()='evtBasesTrab']")
                        lote = Val(Mid(wfile_2299, Len(wfolderMesAno) + 33, 8))
                        nodeTAG3 = recabase_evento.SelectSingleNode(".//*[local-name()='cpfTrab']")
                        cpf_node = Funcao_CPF_Localizar(XML_SAIDA0, recabase_evento, nodeTAG3, "2299", wfile_2299)
                        recabase_evento_NODE = recabase_evento.SelectSingleNode("../../..")
                        Retorno_Evento = recabase_evento_NODE.SelectSingleNode(".//*[local-name()='retornoEvento']")
                        Retorno_Evento = Retorno_Evento.SelectSingleNode(".//*[local-name()='retornoEvento']")
                        Retorno_Evento_id = Retorno_Evento.Attributes.GetNamedItem("Id").Value
                        If Retorno_Evento_id IsNot Nothing Then
                            DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("retorno_evento_id_1299", Retorno_Evento_id)
                        End If
                        If recabase_evento_IDE IsNot Nothing Then
                            DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("protocoloEnvio_1299", recabase_evento_IDE.InnerText)
                        End If
                        recabase_evento_NODE = recabase_evento.SelectSingleNode(".//*[local-name()='perApur']")
                        If recabase_evento_NODE IsNot Nothing Then
                            DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("perApur", recabase_evento_NODE.InnerText)
                        End If
                        recabase_evento_NODE = recabase_evento.SelectSingleNode(".//*[local-name()='nrRecArqBase']")
                        If recabase_evento_NODE IsNot Nothing Then
                            DirectCast(cpf_node, System.Xml.XmlElement).SetAttribute("nrRecArqBase_1299", recabase_evento_NODE.InnerText)
                        End If
                        For Each INFO_MONTH As System.Xml.XmlNode In recabase_evento.SelectNodes(".//*[local-name()='infoBaseCS']")
                            Call Funcao_eSocial_Valores_Inserir(XML_SAIDA0, cpf_node, INFO_MONTH, "infoBaseCS", wfile_2299)
                        Next
                        For Each INFO_MONTH As System.Xml.XmlNode In recabase_evento.SelectNodes(".//*[local-name()='infoBaseFGTS']")
                            Call Funcao_eSocial_Valores_Inserir(XML_SAIDA0, cpf_node, INFO_MONTH, "infoBaseFGTS", wfile_2299)
                        Next
                    Next
                Next
            Next
        Next

        Dim totalGeral As Short = 0
        Dim totalGeralControle As Short = 0

        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Etapa 4/5 - Preparando XML de Conferencia")
        Call Pbar1_Rotina()

        Dim cpfs As System.Xml.XmlNodeList

        'MESMO CPF TRAZ DOIS VALORES CLT (UM DA RESCISAO, OUTRO MENSAL JA CADASTRADO)

        cpfs = XML_SAIDA0.SelectNodes("//*[local-name()='CPF']")
        totalGeral = cpfs.Count
        For Each cpf_node In cpfs
            totalGeralControle = totalGeralControle + 1

            ' Create a cpf_total object and fill it with data
            ' already read and available in cpf_node in the
            ' XML_SAIDA file
            Dim cpf_total As New eSocial_Classe_cpf_totais
            ' Until On Error GoTo 0, any failing statement is skipped. For example, a CPF with no
            ' S-1210 has no nrRecArqBase_1210 attribute, GetNamedItem returns Nothing, and that
            ' property is simply not assigned.
            On Error Resume Next
            cpf_total.cpf = cpf_node.Attributes.GetNamedItem("CPF").Value
            cpf_total.matricula = cpf_node.Attributes.GetNamedItem("matricula").Value
            cpf_total.perApur = cpf_node.Attributes.GetNamedItem("perApur").Value
            cpf_total.Recibo_1200 = cpf_node.Attributes.GetNamedItem("nrRecArqBase_1200").Value
            cpf_total.Protocolo_1200 = cpf_node.Attributes.GetNamedItem("protocoloEnvio_1200").Value
            cpf_total.Recibo_1210 = cpf_node.Attributes.GetNamedItem("nrRecArqBase_1210").Value
            cpf_total.Protocolo_1210 = cpf_node.Attributes.GetNamedItem("protocoloEnvio_1210").Value
            cpf_total.Recibo_1299 = cpf_node.Attributes.GetNamedItem("nrRecArqBase_1299").Value
            cpf_total.Protocolo_1299 = cpf_node.Attributes.GetNamedItem("protocoloEnvio_1299").Value
            'Id retorno do evento para o servico chamar
            cpf_total.Id_1200 = cpf_node.Attributes.GetNamedItem("retorno_evento_id_1200").Value
            cpf_total.Id_1210 = cpf_node.Attributes.GetNamedItem("retorno_evento_id_1210").Value
            cpf_total.Id_1299 = cpf_node.Attributes.GetNamedItem("retorno_evento_id_1299").Value
            ' ano is the Val of the first four characters of perApur, so '2023-07' gives 2023.
            cpf_total.ano = Val(Mid(cpf_total.perApur, 1, 4))
            Dim protocolo1200 As String = cpf_node.Attributes.GetNamedItem("FILE-1200-NAME").Value
            Dim protocolo1210 As String = cpf_node.Attributes.GetNamedItem("FILE-1210-NAME").Value
            Dim protocolo1299 As String = cpf_node.Attributes.GetNamedItem("FILE-2299-NAME").Value
            cpf_total.File1200Name = protocolo1200
            cpf_total.File1210Name = protocolo1210
            cpf_total.File2299Name = protocolo1299
            For Each valoresNODE As System.Xml.XmlNode In cpf_node.SelectNodes(".//*[local-name()='VALORES']")
                Dim el As System.Xml.XmlElement = valoresNODE
                Dim protocolo As String = valoresNODE.Attributes.GetNamedItem("ARQUIVO").Value
                '
                If protocolo = protocolo1200 Or protocolo = protocolo1210 Or protocolo = protocolo1299 Then
                    Dim cpf_valor As New eSocial_Classe_cpf_valor
                    '
                    cpf_valor.TIPO = valoresNODE.Item("TIPO").InnerText
                    If cpf_valor.TIPO = "infoBaseFGTS" Then
                        ' FGTS blocks keep tpValor and the amount inside basePerApur, with the
                        ' amount in remFGTS; other blocks have tpValor and valor as direct
                        ' children.
                        cpf_valor.valor = valoresNODE.Item("basePerApur").Item("remFGTS").InnerText
                        cpf_valor.tpValor = valoresNODE.Item("basePerApur").Item("tpValor").InnerText
                        Texto_NumeroTotal(valoresNODE.Item("basePerApur").Item("remFGTS").InnerText)
                    Else
                        cpf_valor.tpValor = valoresNODE.Item("tpValor").InnerText
                        'SE TIVER NUM = 0.00 PODE SER DESCONSIDERADO
                        '
                        cpf_valor.valor = valoresNODE.Item("valor").InnerText
                        Texto_NumeroTotal(valoresNODE.Item("valor").InnerText)
                    End If
                    ' The raw text assigned above is replaced by CampoNumero, as set by the
                    ' Texto_NumeroTotal call of whichever branch ran.
                    cpf_valor.valor = CampoNumero
                    cpf_valor.ind13 = valoresNODE.Item("ind13").InnerText
                    'INFO SOBRE O ARQUIVO GRAVADO
                    cpf_valor.lote = Val(Mid(protocolo, Len(folder_base) + 45, 8))
                    cpf_valor.etapa = Val(Mid(protocolo, Len(folder_base) + 74, 4))
                    el.SetAttribute("PROCESSADO", "SIM")
                    cpf_total.valores.Add(cpf_valor)
                Else
                    'DE OUTRO FOLDER NAO SERÀ PROCESSADO
                    el.SetAttribute("PROCESSADO", "IGNORADO")
                End If
            Next
            ' Each CPF node yields one totals object, even when none of its VALORES matched.
            Funcao_CPF_Valores_Obter.Add(cpf_total)
        Next
        On Error GoTo 0

    End Function
    ''' <summary>
    ''' Returns the CPF element of XML0 for the CPF text in XMLEX, creating it under the root when
    ''' absent, and marks it found-&lt;onde&gt;. Per layout it keeps FILE-&lt;onde&gt;-ID and
    ''' FILE-&lt;onde&gt;-NAME for the event with the greatest Id attribute. When XMLEX is Nothing,
    ''' XML0 is not touched and Nothing is returned.
    ''' </summary>
    Public Function Funcao_CPF_Localizar(ByRef XML0 As System.Xml.XmlDocument, XML1E As System.Xml.XmlNode, XMLEX As System.Xml.XmlNode, onde As String, arquivo As String) As System.Xml.XmlNode

        Dim CPFemEVENTO As System.Xml.XmlElement
        Dim cpf_text As String = ""
        '
        Dim file_id As String = "FILE-" & onde & "-ID"
        Dim file_name As String = "FILE-" & onde & "-NAME"
        '
        If XMLEX IsNot Nothing Then
            cpf_text = XMLEX.InnerText
            ' Verify if there is already a CPF node with the corresponding CPF
            Funcao_CPF_Localizar = XML0.SelectSingleNode("//*[@CPF='" & cpf_text & "']")
            If Funcao_CPF_Localizar Is Nothing Then
                ' If the CPF was not found then
                ' create a new node and insert
                ' the CPF with an attribute
                ' indicating that it was found
                ' for this event
                CPFemEVENTO = XML0.CreateElement("CPF")
                CPFemEVENTO.SetAttribute("CPF", cpf_text)
                ' The Integer 1 is stored as the text '1'.
                CPFemEVENTO.SetAttribute("found-" + onde, 1)
                XML0.FirstChild.AppendChild(CPFemEVENTO)
                Funcao_CPF_Localizar = CPFemEVENTO
            Else
                ' If the CPF was found then
                ' just add the marker found_onde
                CPFemEVENTO = Funcao_CPF_Localizar
                CPFemEVENTO.SetAttribute("found-" + onde, 1)
            End If
            If CPFemEVENTO.Attributes.GetNamedItem(file_id) Is Nothing Then
                CPFemEVENTO.SetAttribute(file_id, XML1E.Attributes.GetNamedItem("Id").Value)
                CPFemEVENTO.SetAttribute(file_name, arquivo)
            End If
            ' Ids are compared as strings, so text order decides, e.g. 'ID2…' beats 'ID1…'. On the
            ' first event of a layout the two values are equal and nothing changes.
            If XML1E.Attributes.GetNamedItem("Id").Value > CPFemEVENTO.Attributes.GetNamedItem(file_id).Value Then
                CPFemEVENTO.SetAttribute(file_id, XML1E.Attributes.GetNamedItem("Id").Value)
                CPFemEVENTO.SetAttribute(file_name, arquivo)
            End If
        End If
        '
    End Function
    ''' <summary>
    ''' Copies a value block (infoBaseCS, infoBaseFGTS or basesIrrf) into a new VALORES element,
    ''' records the source file in ARQUIVO and adds a TIPO child holding titulo. Step 4 of
    ''' Funcao_CPF_Valores_Obter matches ARQUIVO against the chosen file names and uses TIPO to pick
    ''' the value path. The declared return value is not assigned, so the function returns Nothing.
    ''' </summary>
    Public Function Funcao_eSocial_Valores_Inserir(XML0 As System.Xml.XmlDocument,
                                                   ByRef cpf_node As System.Xml.XmlNode, XMLEB As System.Xml.XmlNode, titulo As String, arquivo As String) As System.Xml.XmlNode
        '
        Dim subprod As System.Xml.XmlElement = XML0.CreateElement("VALORES")
        subprod.SetAttribute("ARQUIVO", arquivo)

        ' Only the children of the block are copied, not the block element itself, so later
        ' lookups such as Item("valor") find them directly under VALORES.
        subprod.InnerXml =
            XMLEB.InnerXml
        '
        'PODE SER BasesCS, BasesIrrf, BasesFGT para SABER QUAL INFORMAÇÃO GRAVADA
        Dim nodaTipoEvento As System.Xml.XmlElement = XML0.CreateElement("TIPO")
        nodaTipoEvento.InnerText = titulo
        subprod.AppendChild(nodaTipoEvento)
        '
        cpf_node.AppendChild(subprod)
        '
    End Function
    ''' <summary>
    ''' Decides from the first characters of the shared xRow_eSocial("resultado"), and for 'E' also
    ''' from eSocial_Layout1, whether a new remittance may be written: 0 blocks, 1 allows. The tests
    ''' run in order, so a result starting '1.1.' blocks before any letter is checked.
    ''' </summary>
    Public Function Funcao_eSocial_Remessa_Liberada() As Short
        '
        'OBJETIVO:       PERMITE GRAVAÇÃO E ENVÍO DE REMESSAS eSOCIAL PORQUE AS ANTERIORES JÁ ESTAVAM VALIDADAS E 
        '                CONCILIADAS OU FORAM EXCLUÍDAS

        'RETORNO:        0 BLOQUEIA A GRAVAÇÃO E O ENVIO DE UMA NOVA REMESSA
        '                1 LIBERA A GRAVAÇÃO E O ENVIO
        '
        If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
            Funcao_eSocial_Remessa_Liberada = 0
        ElseIf Mid(xRow_eSocial("resultado"), 1, 1) = "I" Or Mid(xRow_eSocial("resultado"), 1, 1) = "i" Then
            ' Both 'I' and 'i' release; the other letters are tested in uppercase only.
            Funcao_eSocial_Remessa_Liberada = 1
        ElseIf Mid(xRow_eSocial("resultado"), 1, 1) = "A" Then
            Funcao_eSocial_Remessa_Liberada = 1

        ElseIf Mid(xRow_eSocial("resultado"), 1, 1) = "E" And (eSocial_Layout1 = 1005 Or
                eSocial_Layout1 = 1020 Or eSocial_Layout1 = 1200 Or eSocial_Layout1 = 1210 Or eSocial_Layout1 = 2200 Or
                eSocial_Layout1 = 2230 Or eSocial_Layout1 = 2205 Or eSocial_Layout1 = 2206 Or eSocial_Layout1 = 2298 Or
                eSocial_Layout1 = 2299 Or eSocial_Layout1 = 2500 Or eSocial_Layout1 = 2501) Then
            ' An 'E' result releases only for the twelve layouts listed. For example, 'E::…' with
            ' layout 1200 gives 1, but with layout 1000 it gives 0.
            Funcao_eSocial_Remessa_Liberada = 1
        ElseIf Mid(xRow_eSocial("resultado"), 1, 1) = "D" Then
            Funcao_eSocial_Remessa_Liberada = 1
        Else
            ' Any other first character blocks, including lowercase 'a', 'd' or 'e'.
            Funcao_eSocial_Remessa_Liberada = 0
        End If
        '

    End Function
End Module
