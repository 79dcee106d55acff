' Builds an eSocial S-2205 (registration change) batch XML file from the rows of xTabeSocial,
' writing one evento per selected employee. Each row passes through a chain of filters that all
' work on the flag x, and only rows still at 1 are written. Data moves between helpers through
' shared module state rather than return values: ww1, wwsNew, CampoNumero, CampoZero, xRow_CAD and
' the tables they load. Errors found while writing are counted in Erro_s2205. After the loop, any
' counted error or an empty batch causes the output file to be deleted.
Imports System.Security.Cryptography
Imports System.Xml
Partial Module SR_eSocial_2022

    Public Sub Gravacao_eSocial_2022_S2205_Alteracao_DadosCadastrais(wEtapa As Int16)

        ' Runs only when no specific layout is chosen (0) or when S-2205 is chosen.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2205 Then Exit Sub

        ' The counters and slot 51 of Mat_eSocial_Etapas are reset only on stage 1, so later
        ' stages keep them.
        If wEtapa = 1 Then
            Contador_1200 = 0
            Contador_9991 = 0
            Mat_eSocial_Etapas(51) = 0 'Retificador
        End If
        ' Pushes a location label onto the LocalPro stack; the matching pop and clamp to zero are
        ' at the end of the routine.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "eS_2205"

        Dim x As Int16 = 0
        Dim h As Int16 = 0
        Dim yy As Int32 = 0
        Dim ELselFOLHAS As Int32 = 0

        Contador_2205 = 0
        Contador_9991 = 0

        wwsNew(1) = ""
        'Tela Inicial
        MsgBox("Apenas Alterações desta Folha serão enviados. " + Mid(FolhaUSU_DataI_Barras, 4, 7), MsgBoxStyle.Information, "Aviso 12492  Lannelor - eSocial - LAYOUT = s2205")

        'Evita duplicados
        Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "2205", wEtapa, "1")

        '1 - CARREGA ARRAY TabeSocial (Linhas x COLUNAS)
        Leitura_TabeSocial("0", "2205", 0, "0", "", 0, "codigo1")

        'XML
        Dim writer As New XmlTextWriter(Arquivo, Nothing)
        ' Finally closes the writer even if writing fails part way, so the file handle is released
        ' before the file is inspected or deleted.
        Try

        'Cabeçalho
        eSocial_XML_Cabecalho_EnviarLoteEventos(writer, "2")

        'Inicializa ProgressBar
        Pbar1_Prepara(xTabeSocial.Rows.Count - 1)

        ' Starts by asking Funcao_eSocial_Remessa_Liberada for x, then each later check can only
        ' clear x, except the E/I prefixes, which force it to 1.
        For yy = 0 To xTabeSocial.Rows.Count - 1
            'ProgressBar
            Pbar1_Rotina()
            xRow_eSocial = xTabeSocial.Rows(yy)
            'maRcado
            y = 0
            x = Funcao_eSocial_Remessa_Liberada()
            ' A resultado starting with "E" or "I" is sent whatever the release check returned.
            If Mid(xRow_eSocial("resultado"), 1, 1) = "E" Then x = 1
            If Mid(xRow_eSocial("resultado"), 1, 1) = "I" Then x = 1
            eTry = 2200200
            'QUANTIDADES DE LOTES
            If Contador_2205 >= 50 Then

                x = 0
                Exit For

            Else

                If x = 1 Then 'SELEÇÃO REGISTROS
                    ' When a selection list is present, only rows whose codigo1 appears in
                    ' mselREG(1..ELselREG) stay selected; with ELselREG = 0 every row passes.
                    If ELselREG > 0 Then
                        x = 0
                        For ELselFOLHAS = 1 To ELselREG
                            If mselREG(ELselFOLHAS) = xRow_eSocial("codigo1") Then
                                x = 1
                                Exit For
                            End If
                        Next
                    End If
                End If

                '            10 - Demitido
                If x = 1 Then 'SELEÇÃO REGISTROS
                    ' Also fills xRow_CAD, which the rest of the event reads; a row with no
                    ' cadastral record is dropped.
                    Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                    If xTabCAD.Rows.Count = 0 Then
                        x = 0
                    Else
                        ' Dismissed employees are dropped when their yyyymmdd dismissal date sorts
                        ' before the fixed cutoff, because the comparison is done on strings.
                        If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") < "20181010" Then
                            x = 0
                        End If
                    End If
                End If

                '            10 - Demitido
                If x = 1 Then
                    ' The duplicate check for dismissed employees returns its verdict in ww1(0)
                    ' and a second value in ww1(1).
                    EvitaDUP_eSocial_Remessa_Demitido()
                    x = ww1(0)
                    h = ww1(1)
                End If
                ' Rows whose codigo1 is at or below eSocial_Etapas_Reg1 are skipped, whatever the
                ' earlier checks decided.
                If xRow_eSocial("codigo1") <= eSocial_Etapas_Reg1 Then x = 0
                If x = 1 Then
                    x = 0
                    Texto_Numero(xRow_eSocial("resultado"))
                    ' Only rows belonging to the current payroll FolhaUSU are kept.
                    If FolhaUSU = xRow_eSocial("folha") Then x = 1
                End If

                If x = 1 Then

                    writer.WriteStartElement("evento")
                    Contador_2205 = Contador_2205 + 1
                    Contador_9991 = Contador_9991 + 1
                    ' The ID is generated from the event counter, so each event in the batch gets
                    ' its own ID; it is used for both the evento and evtAltCadastral Id
                    ' attributes.
                    eSocial_Gerador_ID(Contador_2205)
                    writer.WriteAttributeString("Id", eSocial_ID)

                    'Evento
                    writer.WriteStartElement("eSocial")
                    writer.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtAltCadastral/v_S_01_02_00")
                    writer.WriteStartElement("evtAltCadastral")
                    writer.WriteAttributeString("Id", eSocial_ID)

                    '1 - ideEvento
                    writer.WriteStartElement("ideEvento")
                    writer.WriteElementString("indRetif", "1")
                    writer.WriteElementString("tpAmb", eSocial_Ambiente)
                    writer.WriteElementString("procEmi", "1")
                    writer.WriteElementString("verProc", Versao_Prog)
                    wwsNew(1) = "2205"
                    writer.WriteEndElement()

                    '2 - ideEmpregador
                    EvitaDUP_eSocial_XML_9991_IdeEmpregador(writer)


                    '3 - ideTrabalhador
                    writer.WriteStartElement("ideTrabalhador")
                    writer.WriteElementString("cpfTrab", xRow_CAD("cpf"))
                    writer.WriteEndElement()


                    '        4-Alteração
                    writer.WriteStartElement("alteracao")

                    ' Leaves the change date as yyyymmdd in CampoNumero; the next line reshapes it
                    ' to yyyy-mm-dd.
                    Gravacao_eSocial_S2205_s2206_DtAlteracao()
                    writer.WriteElementString("dtAlteracao", Mid(CampoNumero, 1, 4) + "-" + Mid(CampoNumero, 5, 2) + "-" + Mid(CampoNumero, 7, 2))

                    writer.WriteStartElement("dadosTrabalhador")

                    ' Leaves the employee name in wwsNew(1), which is written next.
                    EvitaDUP_Nome_40_Posicoes()

                    writer.WriteElementString("nmTrab", RTrim(wwsNew(1)))
                    writer.WriteElementString("sexo", xRow_CAD("sexo"))

                    w1s = xRow_CAD("raca")
                    ' Maps the stored race code to the eSocial code: 2→1, 4→2, 8→3, 6→4, 1→5, and
                    ' any other value falls back to 6.
                    wwsNew(1) = "6"
                    If w1s = "2" Then wwsNew(1) = "1"
                    If w1s = "4" Then wwsNew(1) = "2"
                    If w1s = "8" Then wwsNew(1) = "3"
                    If w1s = "6" Then wwsNew(1) = "4"
                    If w1s = "1" Then wwsNew(1) = "5"

                    writer.WriteElementString("racaCor", wwsNew(1))
                    ' Pads the education level to two digits in CampoZero, for example 7 becomes
                    ' "07".
                    ZeroAntes(xRow_CAD("grauinstrucao"), 2)
                    writer.WriteElementString("grauInstr", CampoZero)
                    ' Nationality 10 is written as country 105; any other value goes through the
                    ' foreigner block.
                    If xRow_CAD("nacionalidade") <> 10 Then
                        s2200_s2205_Estrangeiro(writer, "2200")
                    Else
                        writer.WriteElementString("paisNac", "105")
                    End If


                    '4.3-endereco
                    writer.WriteStartElement("endereco")
                    writer.WriteStartElement("brasil")
                    Acesso_TabCAD = xRow_CAD("registro")
                    Leitura_Unica_TABREG6 = 2
                    ' Fills wwsNew with the address: 91 street, 2 number, 3 complement, 4
                    ' district, 6 postal code, 7 state, 95 municipality code.
                    Linha_Endereco_Tabreg(1)
                    ' A street name shorter than 4 characters is counted as an error, but the
                    ' address is still written so the loop can continue and report further
                    ' problems.
                    If Len(RTrim(wwsNew(91))) < 4 Then
                        ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Endereço: NOME LOGRADOURO INCOMPLETO - Faça Correção Menu 1-2-4-E" + vbLf + vbLf + "Arquivo para eSocial NÃO vai ser Gerado" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12010 - Lannelor - eSocial")
                        Erro_s2205 = Erro_s2205 + 1
                    End If

                    ' Troca_Cedilha_Acento returns the converted text in wwsNew(1), so every call
                    ' is followed by writing wwsNew(1).
                    Troca_Cedilha_Acento(RTrim(wwsNew(91)))
                    writer.WriteElementString("dscLograd", wwsNew(1))
                    writer.WriteElementString("nrLograd", wwsNew(2))
                    ' A blank complement is sent as "CASA".
                    If RTrim(wwsNew(3)) = "" Then wwsNew(3) = "CASA"
                    Troca_Cedilha_Acento(RTrim(wwsNew(3)))
                    writer.WriteElementString("complemento", wwsNew(1))
                    Troca_Cedilha_Acento(RTrim(wwsNew(4)))
                    writer.WriteElementString("bairro", wwsNew(1))
                    ' Keeps only the digits of the postal code in CampoNumero.
                    Texto_NumeroTotal(wwsNew(6))
                    writer.WriteElementString("cep", CampoNumero)

                    writer.WriteElementString("codMunic", wwsNew(95))
                    writer.WriteElementString("uf", wwsNew(7))

                    writer.WriteEndElement()
                    writer.WriteEndElement()


                    'PCD Pessoa com Deficiencia
                    writer.WriteStartElement("infoDeficiencia")
                    wwsNew(1) = ""
                    ' Values above 1000 mark quota hiring; 1000 is removed so 1 to 6 pick the
                    ' single deficiency position. Example: 1003 gives w1 = 3, string "NNSNNN",
                    ' defVisual = S and infoCota = S.
                    w1 = xRow_CAD("deficiente")
                    If w1 > 1000 Then
                        w1 = w1 - 1000
                    End If
                    For z2 = 1 To 6
                        If w1 = z2 Then
                            wwsNew(1) = wwsNew(1) + "S"
                        Else
                            wwsNew(1) = wwsNew(1) + "N"
                        End If
                    Next
                    ' The positions are not read in element order: position 2 feeds defAuditiva
                    ' and position 3 feeds defVisual.
                    writer.WriteElementString("defFisica", Mid(wwsNew(1), 1, 1))
                    writer.WriteElementString("defVisual", Mid(wwsNew(1), 3, 1))
                    writer.WriteElementString("defAuditiva", Mid(wwsNew(1), 2, 1))
                    writer.WriteElementString("defMental", Mid(wwsNew(1), 4, 1))
                    writer.WriteElementString("defIntelectual", Mid(wwsNew(1), 5, 1))
                    writer.WriteElementString("reabReadap", Mid(wwsNew(1), 6, 1))
                    If xRow_CAD("deficiente") > 1000 Then
                        writer.WriteElementString("infoCota", "S")
                    Else
                        writer.WriteElementString("infoCota", "N")
                    End If
                    writer.WriteEndElement()
                    'FIM DA DEFICIENCIA

                    '4.4-dependente
                    Leitura_TabDEP(0, xRow_CAD("registro"), "acesso")
                    If xTabDEP.Rows.Count > 0 Then
                        ' Loads table 501 into mTABTABx; each entry holds a relation code in
                        ' characters 1-2 and the eSocial dependent type in characters 4-5.
                        Preenche_Matriz_TabTabX(501)
                        For z2 = 0 To xTabDEP.Rows.Count - 1
                            xRow_DEP = xTabDEP.Rows(z2)
                            'Somente ATIVOS
                            If xRow_DEP("situacao") = "A" And val(xRow_DEP("pensionista")) = 0 And val(xRow_DEP("relacao")) < 98 Then 'Situacao Ativo
                                w1 = xRow_DEP("relacao")

                                For z3 = 1 To ELtabtabx
                                    If w1 = val(Mid(mTABTABx(z3), 1, 2)) Then
                                        Exit For
                                    End If
                                Next


                                ' If the loop finds no entry, z3 ends at ELtabtabx + 1, which
                                ' marks a relation without a type. This counts an error and writes
                                ' an empty tpDep.
                                If z3 > ELtabtabx Then
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    MsgBox("Dependente: RELAÇÃO SEM TIPO eSocial - " + xRow_DEP("nome") + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Lannelor - eSocial")
                                    Erro_s2205 = Erro_s2205 + 1
                                End If
                                writer.WriteStartElement("dependente")
                                ZeroAntes(w1, 2)
                                writer.WriteElementString("tpDep", If(z3 > ELtabtabx, "", Mid(mTABTABx(z3), 4, 2)))
                                ' The dependent's name defaults to the DEP record, but a comment
                                ' found in TabREG under the dependent's key takes its place.
                                wwsNew(90) = RTrim(xRow_DEP("nome"))
                                Leitura_TabREG(xRow_DEP("acesso"), "1", "3", "", "", "", "", "", "", "", "", "", "")
                                If xTabREG.Rows.Count > 0 Then
                                    xRow_REG = xTabREG.Rows(0)
                                    wwsNew(90) = xRow_REG("comentario")
                                End If
                                Troca_Cedilha_Acento(wwsNew(90))
                                writer.WriteElementString("nmDep", RTrim(wwsNew(1)))
                                writer.WriteElementString("dtNascto", Mid(xRow_DEP("datanasc"), 1, 4) + "-" + Mid(xRow_DEP("datanasc"), 5, 2) + "-" + Mid(xRow_DEP("datanasc"), 7, 2))
                                ' A null or zero CPF leaves cpfDep out. An invalid CPF is
                                ' reported, logged in mLinhas and counted as an error, yet it is
                                ' still written.
                                If xRow_DEP.IsNull("cpf") Then
                                Else
                                    If Val(xRow_DEP("cpf")) > 0 Then
                                        Digito_CPF(xRow_DEP("cpf"), "S")
                                        If ERRO = "E" Then
                                            ZeroAntes(xRow_CAD("registro"), 6)
                                            MsgBox("CPF Dependente ERRADO" + vbLf + vbLf +
                                                 xRow_DEP("nome") + " Altere no Cadastro de Dependentes" + vbLf + vbLf +
                                                   "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12743 - Lannelor - eSocial")
                                            Nova_Linha()
                                            mLinhas(ELmLinhas) = "Registro: " + CampoZero + "-" + Trim(xRow_CAD("nome")) + Space(41 - Len(Trim(xRow_CAD("nome")))) + " Dependente > 12 Anos sem CPF = " + xRow_DEP("nome")
                                            Erro_s2205 = Erro_s2205 + 1
                                        End If
                                        writer.WriteElementString("cpfDep", xRow_DEP("cpf"))
                                    End If
                                End If
                                writer.WriteElementString("depIRRF", xRow_DEP("descir"))
                                writer.WriteElementString("depSF", xRow_DEP("descsf"))
                                writer.WriteElementString("incTrab", xRow_DEP("especial"))
                                writer.WriteEndElement()
                            End If
                        Next

                    End If
                    ' Closes dadosTrabalhador; the next four close alteracao, evtAltCadastral,
                    ' eSocial and evento in that order.
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                    writer.WriteEndElement()

                    ' Adds a fixed-column log line to mWW: "2205=" and the six-digit registro,
                    ' then the event ID from column 51, then the eight-digit acesso from column
                    ' 101.
                    ELww = ELww + 1
                    ZeroAntes(xRow_CAD("registro"), 6)
                    mWW(ELww) = "2205=" + CampoZero
                    mWW(ELww) = RTrim(mWW(ELww)) + Space(50 - Len(RTrim(mWW(ELww)))) + eSocial_ID
                    ZeroAntes(xRow_eSocial("acesso"), 8)
                    mWW(ELww) = RTrim(mWW(ELww)) + Space(100 - Len(RTrim(mWW(ELww)))) + CampoZero

                    eSocial_Etapas_Reg9 = xRow_CAD("registro")
                End If
            End If

        Next

        ' Closes every element still open, including those opened by the batch header.
        writer.WriteEndDocument()
        Finally
            writer.Close()
        End Try

        ' Any error counted during the run deletes the file and ends the application.
        If Erro_s2205 > 0 Then
            MsgBox("XML S2205 - NÃO será Enviado", MsgBoxStyle.Critical, "Lannelor - eSocial")
            Kill(Arquivo)
            End
            Contador_2205 = -1
        End If

        ' Warns about an empty batch only when ww1(80) is 0.
        If Contador_2205 <= 0 And ww1(80) = 0 Then
            MsgBox("XML S2205 - NENHUM REGISTRO GRAVADO", MsgBoxStyle.Critical, "Lannelor - eSocial")
        End If

        ' An empty batch leaves no file; a written batch advances step counter 11 of
        ' Mat_eSocial_Etapas.
        If Erro_s2205 > 0 Or Contador_2205 <= 0 Then
            Kill(Arquivo)
        Else
            Mat_eSocial_Etapas(11) += 1
        End If

        ' Pops the location label pushed at entry, clamping the stack depth at zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
