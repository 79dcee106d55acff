' Builds the S1200 remuneration XML batch for individual contributors of the current payroll
' (FolhaUSU) and writes it to Arquivo through one XmlTextWriter. Rows of xTabeSocial are filtered
' by release status, by consecutive duplicate codes and, when ELCI is positive, by the mCI
' selection list. Each surviving contributor gets one evento, with amounts summed per branch index
' from tabcim rows into arrays spanning 0 to 9999. Module-level state carries the current rows
' (xRow_CI, xRow_CIm, xRow_EMP), the padded-number buffer CampoZero and the event counter
' Contador_1200. After the writer closes, the file is kept only when at least one event was
' written. The application ends if any contributor was flagged during generation.
Imports System.Xml

Partial Module SR_eSocial_2022

    ''' <summary>
    ''' Pushes its name onto LocalPro on entry and pops ELLocal on both exits, clamping at zero. Any
    ''' new Exit Sub must repeat that pop so the trace depth stays consistent.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_s1200_CI()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_2022_s1200_CI"

        Dim k As Short
        Dim o As Short
        Dim q As Integer
        Dim x As Short
        Dim z As String = ""
        Dim w As String = ""
        Dim m1 As Short
        ' Per-branch accumulators are indexed by a four-digit branch number taken from filial or
        ' from characters 9–12 of the employer cnpj, so any value from 0 to 9999 is a valid slot.
        ' They are cleared with ReDim for each contributor before the dmDev totals are built.
        Dim mComp_dRem(9999) As Short
        Dim mComp_pad(9999) As Integer
        Dim mComp_mde(9999) As Integer
        Dim mComp_val(9999) As Integer
        Dim mComp_valOE(9999) As Integer
        Dim mBaseIR(9999) As Integer
        Dim mBasePREV(9999) As Integer
        Dim mPREV_Adic(9999) As Integer
        Dim mBasePre14(9999) As Short

        Dim tt As Short
        Dim eSocial_Sem_Data_Nasc As Short

        ' Runs only when no specific layout was requested (0) or when S1200 was requested. Any
        ' other layout returns at once after popping the trace stack.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1200 Then
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        ' Runs before QtdReg1_Filial is read to choose the nrInsc format inside each dmDev.
        Verifica_QTD_Filiais()

        EvitaDUP_Aviso_em_Processamento(1, "Montando os Arquivos XML de Remessa S1200 - CONTRIBUINTE INDIVIDUAL")

        Dim INC_eSocial_2022_Itens As Short

        ' Contador_1200 counts the events written. It feeds eSocial_Gerador_ID for each event Id
        ' and, after the loop, decides whether the file is kept or deleted.
        Contador_1200 = 0
        '-----------------------------------------------------------------
        Dim mOK As Short
        Dim INC_eSocial_2022_Contador As Short

        '-----------------------------------------------------------------

        Dim eSocial_1200_MsgOK As Short = 0

        ' Precedes the walk over xTabeSocial. The duplicate check further down only catches
        ' repeated codigo1 values that arrive on consecutive rows.
        Leitura_TabeSocial("0", "1200", 0, "0", "C", FolhaUSU, "codigo1")



        ' Cleared here because every dmDev writes wwsNew(1) as its codLotacao.
        wwsNew(1) = ""

        ' Arquivo must name the output file by the next line, where the writer is created on it.
        ' This call receives the lot number and the layout code.
        Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "1200", 1, "1")

        '---------------------------------------------------------------------------------------
        Dim eSocial_xml_Antes_do_Cadastro As New XmlTextWriter(Arquivo, Nothing)
        ' The Finally block closes the writer and releases the file even when a row read or a
        ' database call throws.
        Try
        p1 = 0
        ' p1 is reset and the batch header is written once. Every evento is nested inside it until
        ' WriteEndDocument.
        eSocial_XML_Cabecalho_EnviarLoteEventos(eSocial_xml_Antes_do_Cadastro, "3")
        '---------------------------------------------------------------------------------------

        Dim i2 As Integer

        ' The progress bar is sized by the selection count when ELCI is positive, otherwise by the
        ' row count minus one. Pbar1_Rotina ticks once per table row, selected or not.
        If ELCI > 0 Then
            Pbar1_Prepara(ELCI)
        Else
            Pbar1_Prepara(xTabeSocial.Rows.Count - 1)
        End If


        For INC_eSocial_2022_Itens = 0 To xTabeSocial.Rows.Count - 1

            Pbar1_Rotina()

            xRow_eSocial = xTabeSocial.Rows(INC_eSocial_2022_Itens)
            ' y is reset for each row and later reused to hold F10CliN. The client checks after
            ' each dmDev therefore read the value set for this contributor.
            y = 0

            ' k = 1 means the row may be sent; every later step tests only k = 1.
            k = Funcao_eSocial_Remessa_Liberada()


            ' i2 holds the codigo1 of the last contributor written, so a row repeating it right
            ' afterwards is skipped. Because i2 starts at 0, a codigo1 of 0 is also skipped.
            If i2 = xRow_eSocial.Item("codigo1") Then k = 0

            ' With a manual selection, a released row is kept only if its codigo1 equals the
            ' number in the first six characters of some mCI(1..ELCI) entry. For example, an mCI
            ' entry beginning 000123 admits codigo1 123.
            If k = 1 And ELCI > 0 Then
                k = 0
                For tt = 1 To ELCI
                    If Val(Mid(mCI(tt), 1, 6)) = xRow_eSocial.Item("codigo1") Then
                        k = 1
                        Exit For
                    End If
                Next tt
            End If

            If k = 1 Then
                o = 0
                q = 0

                '-----------------------------------------------------------------------------
                Call Leitura_tabci(xRow_eSocial.Item("codigo1"))
                '-----------------------------------------------------------------------------

                If xtabci.Rows.Count > 0 Then
                    ' xRow_CI supplies the cpf, name, category, access number, CBO and birth date
                    ' used for everything below.
                    xRow_CI = xtabci.Rows(0)
                Else
                    MSGBOX_ROTINA("9999", "84939")
                End If




            End If

            If k = 1 Then
                ' Recorded before writing, so the next row with the same codigo1 is skipped.
                i2 = xRow_eSocial.Item("codigo1")


                INC_eSocial_2022_Contador = INC_eSocial_2022_Contador + 1

                ' One Id from eSocial_Gerador_ID is written on both evento and evtRemun.
                eSocial_xml_Antes_do_Cadastro.WriteStartElement("evento")
                Contador_1200 = Contador_1200 + 1
                eSocial_Gerador_ID(Contador_1200)
                eSocial_xml_Antes_do_Cadastro.WriteAttributeString("Id", eSocial_ID)
                eSocial_xml_Antes_do_Cadastro.WriteStartElement("eSocial")
                eSocial_xml_Antes_do_Cadastro.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtRemun/v_S_01_02_00")

                '----------------------------------------------------------------------------------------------------------
                eSocial_xml_Antes_do_Cadastro.WriteStartElement("evtRemun")
                eSocial_xml_Antes_do_Cadastro.WriteAttributeString("Id", eSocial_ID)

                eSocial_xml_Antes_do_Cadastro.WriteStartElement("ideEvento")
                m1 = 0
                ' m1 becomes 1 only if a prior receipt is found for this contributor and the user
                ' answers Yes (6) in a dialog that defaults to No. In that case indRetif 2 is
                ' written with nrRecibo from the resultado of xRow_eSocial2; otherwise indRetif 1
                ' is written.
                If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(eSocial_Layout1, xRow_CI.Item("acesso"), FolhaUSU, "C") = True Then
                    Resposta = MsgBox("Encontramos Recibo do s" + Trim(Str(eSocial_Layout1)) + " para este Contribuinte" + Chr(10) + Chr(10) + "Você deseja enviar uma RETIFICAÇÃO do s" + Trim(Str(eSocial_Layout1)) + Chr(10) + Chr(10) + "Funcionário: " + CampoZero + "-" + xRow_CI.Item("nome"), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12911: Confirme com MUITO CUIDADO")
                    If Resposta = 6 Then m1 = 1
                End If
                If m1 = 0 Then
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("indRetif", "1")
                Else
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("indRetif", "2")
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("nrRecibo", xRow_eSocial2.Item("resultado"))
                End If
                nTABeSocial = 0
                ' Payroll types "1" and "A" are reported as annual: indApuracao 2, with perApur
                ' set to the first four characters of FolhaUSU_DataI. All other types are monthly,
                ' with perApur built from characters 1–4, a dash and characters 5–6.
                If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("indApuracao", "2")
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("perApur", Mid(FolhaUSU_DataI, 1, 4))
                Else
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("indApuracao", "1")
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("perApur", Mid(FolhaUSU_DataI, 1, 4) + "-" + Mid(FolhaUSU_DataI, 5, 2))
                End If
                eSocial_xml_Antes_do_Cadastro.WriteElementString("tpAmb", eSocial_Ambiente)
                eSocial_xml_Antes_do_Cadastro.WriteElementString("procEmi", "1")
                eSocial_xml_Antes_do_Cadastro.WriteElementString("verProc", Versao_Prog)
                eSocial_xml_Antes_do_Cadastro.WriteEndElement()

                eSocial_xml_Antes_do_Cadastro.WriteStartElement("ideEmpregador")
                ' For tpInsc 1 only the first eight characters of the cnpj are sent, and tpInsc 2
                ' sends the full value. Any other type writes tpInsc without nrInsc.
                eSocial_xml_Antes_do_Cadastro.WriteElementString("tpInsc", xRow_EMP.Item("cnpj_tipo"))
                If xRow_EMP.Item("cnpj_tipo") = "1" Then
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("nrInsc", Mid(xRow_EMP.Item("cnpj"), 1, 8))
                ElseIf xRow_EMP.Item("cnpj_tipo") = "2" Then
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("nrInsc", xRow_EMP.Item("cnpj"))
                End If
                eSocial_xml_Antes_do_Cadastro.WriteEndElement()

                ' This first pass over the contributor's tabcim rows, selected by registro =
                ' acesso, only gathers pay from other employers. Rows with a positive cnpj add
                ' their value to mComp_valOE at the employer's own slot (cnpj characters 9–12),
                ' and z keeps the last such cnpj for nrInsc below.
                SQLTEXTO = "SELECT * FROM tabcim WHERE registro = " + Str(xRow_CI.Item("acesso")) + " and folha = " + Str(FolhaUSU) + " ORDER BY filial"
                Call ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn")

                For z1 = 0 To xtabcim.Rows.Count - 1
                    xRow_CIm = xtabcim.Rows(z1)
                    Leitura_tabci(xRow_eSocial.Item("codigo1"))
                    If xRow_CIm.IsNull("filial") Then
                        z2 = 0
                    Else
                        z2 = Val(Mid(xRow_CIm.Item("filial"), 1, 4))
                    End If
                    If z2 = 0 Then z2 = Val(Mid(xRow_EMP.Item("cnpj"), 9, 4))
                    w1 = xRow_CIm.Item("valor")
                    ' Category 15 counts only 20% of the value, rounded half up. For example,
                    ' valor 1003 gives Int(200.6 + 0.5) = 201.
                    If xRow_CI.Item("categoria") = 15 Then w1 = Int(w1 * 0.2 + 0.5)
                    If Val(xRow_CIm.Item("cnpj")) > 0 Then
                        mComp_valOE(Val(Mid(xRow_EMP.Item("cnpj"), 9, 4))) = mComp_valOE(Val(Mid(xRow_EMP.Item("cnpj"), 9, 4))) + w1
                        z = Trim(xRow_CIm.Item("cnpj"))
                    End If
                Next z1
                eSocial_xml_Antes_do_Cadastro.WriteStartElement("ideTrabalhador")
                eSocial_xml_Antes_do_Cadastro.WriteElementString("cpfTrab", xRow_CI.Item("cpf"))
                ' infoMV is written only when some other-employer pay was gathered above.
                If mComp_valOE(Val(Mid(xRow_EMP.Item("cnpj"), 9, 4))) > 0 Then
                    eSocial_xml_Antes_do_Cadastro.WriteStartElement("infoMV")

                    ' ValorTetoInss takes the highest populated INSS table tier, checked from tier
                    ' 6 down to tier 1. If all tiers are zero, it keeps the value it already held.
                    If Tabela_Inss6 > 0 Then
                        ValorTetoInss = Tabela_Inss6
                    ElseIf Tabela_Inss5 > 0 Then
                        ValorTetoInss = Tabela_Inss5
                    ElseIf Tabela_Inss4 > 0 Then
                        ValorTetoInss = Tabela_Inss4
                    ElseIf Tabela_Inss3 > 0 Then
                        ValorTetoInss = Tabela_Inss3
                    ElseIf Tabela_Inss2 > 0 Then
                        ValorTetoInss = Tabela_Inss2
                    ElseIf Tabela_Inss1 > 0 Then
                        ValorTetoInss = Tabela_Inss1
                    End If


                    ' indMV is 3 when the other-employer total exceeds that ceiling, otherwise 2.
                    ' For example, with a ceiling of 500000 and a total of 600000, 3 is written.
                    If mComp_valOE(Val(Mid(xRow_EMP.Item("cnpj"), 9, 4))) > ValorTetoInss Then
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("indMV", "3")
                    Else
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("indMV", "2")
                    End If
                    eSocial_xml_Antes_do_Cadastro.WriteStartElement("remunOutrEmpr")
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("tpInsc", "1")
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("nrInsc", z)
                    w = ""
                    ' Categories 11, 13 and 15 map to fixed codes. Any other category is written
                    ' as its own number, zero-padded to three digits through CampoZero; the dmDev
                    ' blocks repeat the same mapping.
                    If xRow_CI.Item("categoria") = 11 Then w = "722"
                    If xRow_CI.Item("categoria") = 13 Then w = "701"
                    If xRow_CI.Item("categoria") = 15 Then w = "712"
                    If w = "" Then
                        ZeroAntes(xRow_CI.Item("categoria"), 3)
                        w = CampoZero
                    End If
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("codCateg", w)

                    ZeroAntes(mComp_valOE(Val(Mid(xRow_EMP.Item("cnpj"), 9, 4))), 8)
                    ' The eight-character CampoZero is split into six digits, a dot and two
                    ' decimals, so 00123456 becomes 001234.56. Every vrRubr below uses the same
                    ' split.
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("vlrRemunOE", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))

                    eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                    eSocial_xml_Antes_do_Cadastro.WriteEndElement()

                End If

                ' nTABeSocial is 2 only while the S2300 rows for this codigo1 are read, and those
                ' rows are then scanned in xTabeSocial2. A resultado starting with "1.1." clears
                ' mInfoComplem.
                nTABeSocial = 2
                Dim mInfoComplem As Short
                mInfoComplem = 1
                Leitura_TabeSocial("", "2300", xRow_eSocial.Item("codigo1"), "", "C", 0, "")
                If xTabeSocial2.Rows.Count > 0 Then
                    For z3 = 0 To xTabeSocial2.Rows.Count - 1
                        xRow_eSocial2 = xTabeSocial2.Rows(z3)
                        If Mid(xRow_eSocial2.Item("resultado"), 1, 4) = "1.1." Then
                            mInfoComplem = 0
                            Exit For
                        End If
                    Next z3
                End If
                nTABeSocial = 0
                ' y takes F10CliN here, and fixed client and company combinations then adjust
                ' mInfoComplem.
                y = F10CliN
                If y = 1555 Then mInfoComplem = 0
                If y = 821 Then mInfoComplem = 0 '2024
                If y = 694 And xRow_eSocial.Item("codigo1") = 2 Then mInfoComplem = 0
                If y = 750 And Val(Mid(Empresa_Atual, 1, 4)) = 42 Then mInfoComplem = 0
                If y = 1625 And Val(Mid(Empresa_Atual, 1, 4)) = 2 Then mInfoComplem = 0
                If y = 1390 And Val(Mid(Empresa_Atual, 1, 4)) = 78 Then mInfoComplem = 1
                If y = 1950 And Empresa_Numero = 4 Then mInfoComplem = 0
                If y = 1328 And Val(Mid(Empresa_Atual, 1, 4)) = 101 Then mInfoComplem = 0
                ' The chk407 checkbox then sets mInfoComplem outright, so it alone decides whether
                ' infoComplem is written for this contributor.
                If Frm400x.chk407.Checked = True Then
                    mInfoComplem = 1
                Else
                    mInfoComplem = 0
                End If
                If mInfoComplem = 1 Then '-----------------------------------
                    eSocial_xml_Antes_do_Cadastro.WriteStartElement("infoComplem")
                    ' nmTrab prefers the comentario of the first TabREG row for this access number
                    ' and falls back to the contributor's name.
                    Call Leitura_TabREG(Str(xRow_CI.Item("acesso")), "1", "4", "", "", "", "", "", "", "", "", "", "")
                    wwsNew(11) = xRow_CI.Item("nome")
                    If xTabREG.Rows.Count > 0 Then
                        xRow_REG = xTabREG.Rows(0)
                        wwsNew(11) = xRow_REG.Item("comentario")
                    End If
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("nmTrab", RTrim(wwsNew(11)))
                    ' A zero birth date shows a warning and increments eSocial_Sem_Data_Nasc,
                    ' which ends the application after the file is closed. dtNascto is still
                    ' written, from characters 1–4, 5–6 and 7–8 of datanascimento.
                    If Val(xRow_CI.Item("datanascimento")) = 0 Then
                        ZeroAntes(xRow_CI.Item("acesso"), 6)
                        MsgBox("Data de Nascimento NÃO informada." + Chr(10) + Chr(10) + "Anote: " + CampoZero + "-" + xRow_CI.Item("nome"), 64, "Mensagem 12788 - Lannelor - eSocial")
                        eSocial_Sem_Data_Nasc = eSocial_Sem_Data_Nasc + 1
                    End If
                    eSocial_xml_Antes_do_Cadastro.WriteElementString("dtNascto", Mid(xRow_CI.Item("datanascimento"), 1, 4) + "-" + Mid(xRow_CI.Item("datanascimento"), 5, 2) + "-" + Mid(xRow_CI.Item("datanascimento"), 7, 2))

                    eSocial_xml_Antes_do_Cadastro.WriteEndElement() '-----------------------------------
                End If

                ' Closes ideTrabalhador; the dmDev elements follow as its siblings inside
                ' evtRemun.
                eSocial_xml_Antes_do_Cadastro.WriteEndElement()

                ' Clears every per-branch total, so neither the previous contributor's amounts nor
                ' the mComp_valOE gathered above leak into this contributor's dmDev blocks.
                ReDim mComp_dRem(9999)
                ReDim mComp_pad(9999)
                ReDim mComp_mde(9999)
                ReDim mComp_val(9999)
                ReDim mComp_valOE(9999)
                ReDim mBaseIR(9999)
                ReDim mBasePREV(9999)
                ReDim mPREV_Adic(9999)

                ' This second pass selects tabcim rows by cpf, payroll and registro = codigo1.
                ' Single quotes inside the cpf are doubled before it is placed in the SQL literal.
                SQLTEXTO = "SELECT * FROM tabcim WHERE cpf = '" + Replace(Convert.ToString(xRow_CI.Item("cpf")), "'", "''") + Chr(39) +
                    " and folha = " + Str(FolhaUSU) + " and registro = " + Str(xRow_eSocial.Item("codigo1")) + " ORDER BY filial"
                Call ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn")

                Call Leitura_tabci(xRow_eSocial.Item("codigo1"))
                xRow_CI = xtabci.Rows(0)

                For z1 = 0 To xtabcim.Rows.Count - 1
                    xRow_CIm = xtabcim.Rows(z1)

                    ' The branch slot is the first four characters of filial, or cnpj characters
                    ' 9–12 when that gives 0. Convert.ToString turns a null filial into an empty
                    ' string, and Val of that is 0.
                    z2 = Val(Mid(Convert.ToString(xRow_CIm.Item("filial")), 1, 4))
                    If z2 = 0 Then z2 = Val(Mid(xRow_EMP.Item("cnpj"), 9, 4))
                    w1 = xRow_CIm.Item("valor")
                    If xRow_CI.Item("categoria") = 15 Then w1 = Int(w1 * 0.2 + 0.5)
                    ' Gross pay (20% for category 15), the INSS base, the IR base and the valoriss
                    ' amounts are all summed per branch slot.
                    mComp_val(z2) = mComp_val(z2) + w1
                    mBasePREV(z2) = mBasePREV(z2) + xRow_CIm.Item("valorinss")
                    mBaseIR(z2) = mBaseIR(z2) + xRow_CIm.Item("valorir")
                    mPREV_Adic(z2) = mPREV_Adic(z2) + xRow_CIm.Item("valoriss")

                    If xRow_CI.Item("categoria") = 15 Then
                        ' For category 15 the pension value is split: 15/25 goes to mComp_pad and
                        ' the remainder to mComp_mde. For example, valorpensao 1001 gives
                        ' Int(600.6 + 0.5) = 601 and 400.
                        w1 = Int((xRow_CIm.Item("valorpensao") * 15) / 25 + 0.5)
                        w2 = xRow_CIm.Item("valorpensao") - w1
                        mComp_pad(z2) = mComp_pad(z2) + w1
                        mComp_mde(z2) = mComp_mde(z2) + w2
                    End If

                    ' mComp_dRem keeps a two-digit suffix for the slot: characters 5–6 of filial,
                    ' or cnpj characters 13–14 when those are zero. The last row for a slot wins.
                    If Val(Mid(Convert.ToString(xRow_CIm.Item("filial")), 5, 2)) = 0 Then
                        mComp_dRem(z2) = Val(Mid(xRow_EMP.Item("cnpj"), 13, 2))
                    Else
                        mComp_dRem(z2) = Val(Mid(xRow_CIm.Item("filial"), 5, 2))
                    End If

                Next z1

                Dim t2 As Short

                t2 = 0
                x = 0

                Total = 0

                ' One dmDev is written per slot with positive gross, in ascending slot order. Slot
                ' 0 is never emitted, and slots with bases but no gross are skipped. Total sums
                ' the gross pay for the no-movement check below.
                For t2 = 1 To 9999
                    If mComp_val(t2) > 0 Then
                        Total = Total + mComp_val(t2)

                        eSocial_xml_Antes_do_Cadastro.WriteStartElement("dmDev")
                        ' ideDmDev is the six-digit access number followed by a two-digit sequence
                        ' x, which restarts for each contributor. For example, access 42 on its
                        ' second slot gives 00004202.
                        ZeroAntes(xRow_CI.Item("acesso"), 6)
                        wwsNew(10) = CampoZero
                        x = x + 1
                        ZeroAntes(x, 2)
                        CampoZero = wwsNew(10) + CampoZero
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("ideDmDev", CampoZero)

                        w = ""
                        If xRow_CI.Item("categoria") = 11 Then w = "722"
                        If xRow_CI.Item("categoria") = 13 Then w = "701"
                        If xRow_CI.Item("categoria") = 15 Then w = "712"
                        If w = "" Then
                            ZeroAntes(xRow_CI.Item("categoria"), 3)
                            w = CampoZero
                        End If
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("codCateg", w)

                        eSocial_xml_Antes_do_Cadastro.WriteStartElement("infoPerApur")
                        eSocial_xml_Antes_do_Cadastro.WriteStartElement("ideEstabLot")
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("tpInsc", xRow_EMP.Item("cnpj_tipo"))
                        If xRow_EMP.Item("cnpj_tipo") = "1" Then
                            ' With a single branch the full cnpj is sent. Otherwise it is the
                            ' first eight characters, then the slot as four digits, then
                            ' mComp_dRem as two digits; slot 3 with suffix 45 appends 000345.
                            If QtdReg1_Filial = 1 Then
                                eSocial_xml_Antes_do_Cadastro.WriteElementString("nrInsc", xRow_EMP.Item("cnpj"))
                            Else
                                ZeroAntes(t2, 4)
                                w1s = CampoZero
                                ZeroAntes(mComp_dRem(t2), 2)
                                w1s = w1s + CampoZero
                                eSocial_xml_Antes_do_Cadastro.WriteElementString("nrInsc", Mid(xRow_EMP.Item("cnpj"), 1, 8) + w1s)

                            End If
                        ElseIf xRow_EMP.Item("cnpj_tipo") = "2" Then
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("nrInsc", xRow_EMP.Item("cnpj"))
                        End If


                        Troca_Cedilha_Acento(xRow_CI.Item("centrocusto"))

                        ' codLotacao is taken from wwsNew(1) after Troca_Cedilha_Acento has been
                        ' called on the cost center.
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("codLotacao", wwsNew(1))


                        eSocial_xml_Antes_do_Cadastro.WriteStartElement("remunPerApur")
                        ' matricula defaults to the six-digit access number. Fixed client, company
                        ' and access combinations replace it with a literal, or with NAO, which
                        ' suppresses the element.
                        ZeroAntes(xRow_CI.Item("acesso"), 6)
                        If F10Cliente = 2107 And Val(Mid(Empresa_Atual, 1, 4)) = 4 And xRow_CI.Item("acesso") = 1 Then CampoZero = "CI000001"
                        If F10Cliente = 2075 And Val(Mid(Empresa_Atual, 1, 4)) = 4 And xRow_CI.Item("acesso") = 1 Then CampoZero = "CI000001"
                        If F10Cliente = 694 And Val(Mid(Empresa_Atual, 1, 4)) = 1 And xRow_CI.Item("acesso") = 16 Then CampoZero = "CI000016" '2021-03-31
                        If F10Cliente = 694 And Val(Mid(Empresa_Atual, 1, 4)) = 1 And xRow_CI.Item("acesso") = 12 Then CampoZero = "NAO" '2022-03-18
                        If F10Cliente = 694 And Val(Mid(Empresa_Atual, 1, 4)) = 1 And xRow_CI.Item("acesso") = 13 Then CampoZero = "NAO" '2020 OK
                        If F10Cliente = 689 And Val(Mid(Empresa_Atual, 1, 4)) = 1 And xRow_CI.Item("acesso") = 19 Then CampoZero = "NAO" '03-11-2020 - ok
                        If F10Cliente = 1328 And Val(Mid(Empresa_Atual, 1, 4)) = 101 And xRow_CI.Item("acesso") = 2 Then CampoZero = "NAO" '2021-02-01
                        If F10Cliente = 690 And Val(Mid(Empresa_Atual, 1, 4)) = 3 Then CampoZero = "NAO" '2021-06-07
                        ' matricula is written only when chk407 is unchecked, the value is not
                        ' NAO, and the contributor is not in the listed client and access
                        ' exclusions.
                        If Frm400x.chk407.Checked = False Then
                            If F10Cliente = 1555 And (xRow_CI.Item("acesso") = 258 Or xRow_CI.Item("acesso") = 259) Then
                            ElseIf F10Cliente = 2186 And xRow_CI.Item("acesso") = 3 Then
                            ElseIf CampoZero = "NAO" Then
                            ElseIf F10Cliente = 690 And xRow_CI.Item("acesso") = 975 Then
                            Else
                                eSocial_xml_Antes_do_Cadastro.WriteElementString("matricula", CampoZero)
                            End If
                        End If


                        eSocial_xml_Antes_do_Cadastro.WriteStartElement("itensRemun")
                        ''--------------------------------------------------------------------------------------------------------------------------------------
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("codRubr", "0999-FOL")
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("ideTabRubr", "0999-FOL")
                        ''---------------------------------------------------------------------------------------------------------------------------------------
                        ZeroAntes(mComp_val(t2), 8)
                        eSocial_xml_Antes_do_Cadastro.WriteElementString("vrRubr", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))
                        If Flag_indApurIR = 1 Then
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("indApurIR", "0")
                        End If
                        eSocial_xml_Antes_do_Cadastro.WriteEndElement()

                        ' Optional rubrics follow in a fixed order, each only when its slot total
                        ' is positive: 0998 from valoriss, 0996 and 0997 from the pension split,
                        ' 0102-FOL from the INSS base, and 0120-FOL from the IR base.
                        If mPREV_Adic(t2) > 0 Then
                            eSocial_xml_Antes_do_Cadastro.WriteStartElement("itensRemun")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("codRubr", "0998")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("ideTabRubr", "0998")
                            ZeroAntes(mPREV_Adic(t2), 8)
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("vrRubr", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))

                            If Flag_indApurIR = 1 Then
                                eSocial_xml_Antes_do_Cadastro.WriteElementString("indApurIR", "0")
                            End If

                            eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        End If

                        If mComp_pad(t2) > 0 Then
                            eSocial_xml_Antes_do_Cadastro.WriteStartElement("itensRemun")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("codRubr", "0996")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("ideTabRubr", "0996")
                            ZeroAntes(mComp_pad(t2), 8)
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("vrRubr", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))

                            If Flag_indApurIR = 1 Then
                                eSocial_xml_Antes_do_Cadastro.WriteElementString("indApurIR", "0")
                            End If

                            eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        End If

                        If mComp_mde(t2) > 0 Then
                            eSocial_xml_Antes_do_Cadastro.WriteStartElement("itensRemun")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("codRubr", "0997")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("ideTabRubr", "0997")
                            ZeroAntes(mComp_mde(t2), 8)
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("vrRubr", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))

                            If Flag_indApurIR = 1 Then
                                eSocial_xml_Antes_do_Cadastro.WriteElementString("indApurIR", "0")
                            End If

                            eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        End If

                        If mBasePREV(t2) > 0 Then
                            eSocial_xml_Antes_do_Cadastro.WriteStartElement("itensRemun")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("codRubr", "0102-FOL")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("ideTabRubr", "0102-FOL")
                            ZeroAntes(mBasePREV(t2), 8)
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("vrRubr", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))
                            If Flag_indApurIR = 1 Then
                                eSocial_xml_Antes_do_Cadastro.WriteElementString("indApurIR", "0")
                            End If
                            eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        End If


                        If mBaseIR(t2) > 0 Then
                            eSocial_xml_Antes_do_Cadastro.WriteStartElement("itensRemun")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("codRubr", "0120-FOL")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("ideTabRubr", "0120-FOL")
                            ZeroAntes(mBaseIR(t2), 8)
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("vrRubr", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))
                            If Flag_indApurIR = 1 Then
                                eSocial_xml_Antes_do_Cadastro.WriteElementString("indApurIR", "0")
                            End If
                            eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        End If

                        ' Closes remunPerApur, ideEstabLot and infoPerApur in that order, because
                        ' infoComplCont must come after them inside dmDev.
                        eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        ' These client and company checks can switch mInfoComplem again. The
                        ' change persists into later slots of the same contributor, since the
                        ' value is not reset per slot.
                        If y = 1399 And Val(Mid(Empresa_Atual, 1, 4)) = 78 Then mInfoComplem = 1
                        If y = 1555 And Val(Mid(Empresa_Atual, 1, 4)) = 1 Then mInfoComplem = 0
                        If y = 1328 And Val(Mid(Empresa_Atual, 1, 4)) = 101 Then mInfoComplem = 1


                        If mInfoComplem = 1 Then
                            eSocial_xml_Antes_do_Cadastro.WriteStartElement("infoComplCont")
                            eSocial_xml_Antes_do_Cadastro.WriteElementString("codCBO", xRow_CI.Item("cbo"))
                            eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                        End If

                        eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                    End If
                Next t2

                ' In selection mode, a contributor with no gross pay in any slot shows a warning
                ' and increments the same counter as a missing birth date, so this also stops the
                ' run. The evento is still written, without any dmDev.
                If ELCI > 0 And Total = 0 Then

                    ZeroAntes(xRow_CI.Item("acesso"), 6)
                    MsgBox("Contribuinte Selecionado MAS SEM MOVIMENTO NO MES." + Chr(10) + Chr(10) + "Anote: " + CampoZero + "-" + xRow_CI.Item("nome"), 64, "Mensagem 12455 - Lannelor - eSocial")
                    eSocial_Sem_Data_Nasc = eSocial_Sem_Data_Nasc + 1

                End If

                ' Closes evtRemun, eSocial and evento for this contributor.
                eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                eSocial_xml_Antes_do_Cadastro.WriteEndElement()
                eSocial_xml_Antes_do_Cadastro.WriteEndElement()



                ' Appends a fixed-column record to mWW. It holds "1200=" and the six-digit access
                ' number, padded to column 50, then the event Id, padded to column 100, then the
                ' eight-digit acesso of the control row.
                ELww = ELww + 1
                ZeroAntes(xRow_CI.Item("acesso"), 6)
                mWW(ELww) = "1200=" + CampoZero
                mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID

                ZeroAntes(xRow_eSocial.Item("acesso"), 8)
                mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero

            End If

        Next INC_eSocial_2022_Itens


        ' WriteEndDocument closes any elements still open, including those opened by the header
        ' call.
        eSocial_xml_Antes_do_Cadastro.WriteEndDocument()
        Finally
        eSocial_xml_Antes_do_Cadastro.Close()
        End Try

        ' Clears the in-progress notice opened before generation.
        EvitaDUP_Aviso_em_Processamento(0, "")

        '---------------------------------------------------------------------------------------

        If eSocial_Sem_Data_Nasc > 0 Then
            ' When any contributor was flagged, the user is told the batch will not be sent, and
            ' End then terminates the application without returning to the caller.
            MsgBox("XML S1200 CI - NÃO será Enviado", MsgBoxStyle.Critical, "Lannelor - eSocial")
            End
            Contador_1200 = -1
        End If

        ' When at least one event was written, stage counter 51 is incremented. Otherwise the
        ' empty batch file is deleted and mWW2(200, 3) counts the empty run.
        If Contador_1200 > 0 Then
            Mat_eSocial_Etapas(51) = Mat_eSocial_Etapas(51) + 1
        Else
            Kill(Arquivo)
            mWW2(200, 3) = mWW2(200, 3) + 1
        End If

        ' Pops the trace entry pushed on entry, clamping at zero as the early exit does.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
