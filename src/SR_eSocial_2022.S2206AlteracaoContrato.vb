' Builds one XML batch of contract-change events (layout 2206) for the current payroll month,
' writing one event per employee row that passes a chain of filters, and then keeps or deletes the
' file. A single flag, xCont, carries each row through the checks for payroll period, release,
' selection, employee record, dismissal and repeat before any XML is written. The routine depends
' on shared module state: row variables filled by Leitura_* calls, CampoZero set by ZeroAntes,
' CampoNumero, ww1(0), and counters that other layouts also read. At most 50 events go into one
' file, and a missing-union error ends the whole application once the file is closed.
Imports System.Xml

Partial Module SR_eSocial_2022

    Public Sub Gravacao_eSocial_2022_S2206_Alteracao_ContratoTrabalho()

        ' The routine runs only when no single layout is chosen (0) or when 2206 is chosen. It
        ' exits here, before the ELLocal push, so the pop at the end stays balanced.
        If eSocial_Layout1 <> 0 And Not eSocial_Layout1 = 2206 Then Exit Sub
        ELLocal += 1
        LocalPro(ELLocal) = "eS_2206"

        Dim xCod As Short = 0
        Dim xCont As Short = 0
        Dim iTipo As Integer = 0
        Dim iReg As Integer = 0
        Dim iELsel As Integer = 0

        EvitaDUP_Aviso_em_Processamento(1, "Arquivos NÃO PERÍODICOS - LAYOUT: 2206 = Alteraçao Contrato Trab")

        Codigo_Horario_Escala = ""
        Contador_2206 = 0
        Contador_9991 = 0

        ' The message shows characters 4 to 10 of the start date, so "01/03/2022" is shown as
        ' "03/2022".
        Call MsgBox("Apenas Alterações desta Mes serão enviados. " & Mid(FolhaUSU_DataI_Barras, 4, 7), vbInformation, "Aviso 12497:  Lannelor - eSocial - LAYOUT = s2206")

        ' 080610 - Lista de Acessos da TabEmp -> vaiTAB = 60
        Call Leitura_TabEmpresas(Val(Mid(Empresa_Atual, 1, 4)), "")
        ' Only the first company row is kept. Its cnpj is later written as nrInsc in
        ' localTrabGeral.
        xRow_EMP = xTabEmpresas.Rows(0)

        Dim xAcessosTD(999) As String
        Dim kTD As Short = 0

        TabTab = 60
        Acesso_TABTAB = 0
        Call Leitura_TABTAB("", "acesso")
        Dim x1 As XmlTextWriter
        ' Each access row is stored from index 1 as "acesso=nome". The row coded 999999 also
        ' supplies Codigo_Horario_Escala for the working-hours block, and if several rows carry
        ' that code the last one wins.
        For z1 = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z1)
            kTD += 1
            Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
            xAcessosTD(kTD) = CampoZero & "=" & xRow_TABTAB.Item("nome")
            If RTrim(xRow_TABTAB.Item("codigo")) = "999999" Then
                Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                Codigo_Horario_Escala = CampoZero
            End If
        Next z1

        ' Leitura das ALTERADOS no Contrato de Trabalho
        wwsNew(1) = ""
        ' This runs before the writer is opened on Arquivo below.
        Call Evita_DUP_eSocial_Nome_XML(RTrim(eSocial_Path), eSocial_Lote, "2206", 1, "1")

        ' With exactly one employee selected, the query is narrowed to that code. Otherwise every
        ' 2206 row is read, and a multi-selection is filtered inside the loop.
        If ELselREG = 1 Then
            Call Leitura_TabeSocial("0", "2206", mselREG(1), "0", "", 0, "codigo1")
        Else
            Call Leitura_TabeSocial("0", "2206", 0, "0", "", 0, "codigo1")
        End If


        x1 = New XmlTextWriter(Arquivo, Nothing)

        Call eSocial_XML_Cabecalho_EnviarLoteEventos(x1, "2")

        For iReg = 0 To xTabeSocial.Rows.Count - 1

            xRow_eSocial = xTabeSocial.Rows(iReg)

            y = 0

            ' Rows from another payroll period are dropped. For the current period, the release
            ' check decides whether the row may go.
            If xRow_eSocial.Item("folha") <> FolhaUSU Then
                xCont = 0
            Else
                xCont = Funcao_eSocial_Remessa_Liberada()
            End If

            ' The cap is checked before the row is looked at, so the 51st candidate stops the
            ' loop. Rows after it wait for a later batch.
            If Contador_2206 = 50 Then
                Call MSGBOX_ROTINA("5000", "Layout 2206 - Alteração Contrato de Trabalho")
                Call EvitaDUP_Aviso_em_Processamento(0, "")
                Frm200x.PBar1.Visible = False
                Frm200x.PBar2.Visible = False
                Exit For
            End If

            ' FILTRAGEM
            If xCont = 1 Then

                ' FILTRAGEM
                If ELselREG > 0 Then
                    ' With a selection active, the row survives only if its codigo1 matches one of
                    ' the selected codes in mselREG(1..ELselREG).
                    xCont = 0
                    For iELsel = 1 To ELselREG
                        If mselREG(iELsel) = xRow_eSocial.Item("codigo1") Then
                            xCont = 1
                            Exit For
                        End If
                    Next iELsel
                End If
            End If

            ' Leitura do FUNCIONÁRIO - RAIS
            If xCont = 1 Then

                ' An employee code with no registration record cannot be written, so the row is
                ' skipped.
                Call Leitura_TABCAD_1REG(xRow_eSocial.Item("codigo1"))
                If xTabCAD.Rows.Count = 0 Then
                    xCont = 0
                End If

            End If

            If xCont = 1 Then
                Call EvitaDUP_eSocial_Remessa_Demitido()
                ' The dismissal check hands its verdict back through ww1(0), and that value
                ' replaces the flag.
                xCont = ww1(0)
            End If

            ' 170121
            If xRow_eSocial.Item("codigo1") = iTipo Then
                ' iTipo holds the registration of the last event written, so a repeat of the same
                ' employee directly after it is skipped. Because it starts at 0, a codigo1 of 0 is
                ' also skipped.
                xCont = 0
            End If

            If Contador_2206 = 50 Then
                xCont = 0
                Exit For
            End If

            If xCont = 1 Then

                x1.WriteStartElement("evento")
                ' Both counters grow only when an event is actually written. The ID generator
                ' takes the 2206 count, and its result, eSocial_ID, is used for both Id attributes
                ' and the log line.
                Contador_2206 += 1
                Contador_9991 += 1
                Call eSocial_Gerador_ID(Contador_2206)
                x1.WriteAttributeString("Id", eSocial_ID)

                x1.WriteStartElement("eSocial")
                x1.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtAltContratual/v_S_01_02_00")

                x1.WriteStartElement("evtAltContratual")
                x1.WriteAttributeString("Id", eSocial_ID)

                x1.WriteStartElement("ideEvento")
                x1.WriteElementString("indRetif", "1")
                x1.WriteElementString("tpAmb", eSocial_Ambiente)
                x1.WriteElementString("procEmi", "1")
                x1.WriteElementString("verProc", Versao_Prog)
                x1.WriteEndElement()

                ' This is set immediately before the employer block is written and was cleared
                ' before the loop.
                wwsNew(1) = "2206"
                Call EvitaDUP_eSocial_XML_9991_IdeEmpregador(x1)

                x1.WriteStartElement("ideVinculo")
                x1.WriteElementString("cpfTrab", CStr(xRow_CAD.Item("cpf")))
                Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                ' It runs after the registration is formatted and before CampoZero is written as
                ' matricula, so any change it makes to CampoZero ends up in matricula.
                Call Cliente_999999_Codigo_Especial()
                x1.WriteElementString("matricula", CampoZero)
                x1.WriteEndElement()

                x1.WriteStartElement("altContratual")
                Call Gravacao_eSocial_S2205_s2206_DtAlteracao()
                ' CampoNumero is read as YYYYMMDD, so "20220315" is written as "2022-03-15".
                x1.WriteElementString("dtAlteracao", Mid(CampoNumero, 1, 4) & "-" & Mid(CampoNumero, 5, 2) & "-" & Mid(CampoNumero, 7, 2))

                x1.WriteStartElement("vinculo")

                ' 060120 - tpRegPrev - O Aprendiz está em RGPS - 1 - Regime Geral Previdência Social (RGPS)
                x1.WriteElementString("tpRegPrev", "1")

                x1.WriteStartElement("infoRegimeTrab")

                x1.WriteStartElement("infoCeletista")

                ' 070120 - tpRegJor - é Clt - Regime de trabalho do aprendiz - 1 - Submetido a horário de trabalho (Art. 58 da CLT)
                x1.WriteElementString("tpRegJor", "1")

                ' 070120 - natAtividade - Urbana
                x1.WriteElementString("natAtividade", "1")

                ' When a union is linked, dtBase comes from ww1(0) and a month of 0 becomes "01".
                ' If no union row is found, xCod is counted, and after the file closes this stops
                ' the application.
                If xRow_CAD.Item("sindicatow") > 1 Then
                    eTry = 2200700
                    Call Localiza_Sindicato_Funcionario()
                    If ww1(0) = 0 Then ww1(0) = 1
                    Call ZeroAntes(ww1(0), 2)
                    x1.WriteElementString("dtBase", CampoZero)
                    If xTabSIND.Rows.Count > 0 Then
                        xRow_SIND = xTabSIND.Rows(0)
                        ' A union row with acesso equal to 1 writes dtBase but no union CNPJ.
                        If xRow_SIND.Item("acesso") <> 1 Then
                            x1.WriteElementString("cnpjSindCategProf", CStr(xRow_SIND.Item("cnpj")))
                        End If
                    Else
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call MsgBox("Sindicato NÃO informado" & vbLf & vbLf & "Faça Correção Menu 1-2-4-S" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD.Item("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")
                        xCod += 1
                    End If
                Else
                    ' Without a union link, category 103 counts as an error, while every other
                    ' category just gets dtBase "01".
                    If xRow_CAD.Item("esocial_tab01_categoriaw") = 103 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call MSGBOX_ROTINA("9999", "27741- Funcionário " & CampoZero & " FALTANDO SINDICATO")
                        xCod += 1
                    End If
                    x1.WriteElementString("dtBase", "01")
                End If

                ' 060120
                If xRow_CAD.Item("esocial_tab01_categoriaw") = 103 Then

                    x1.WriteStartElement("aprend")

                    ' The newest type-234 record (acesso DESC) gives the training entity. Its
                    ' absence is only reported, and the branch below then writes no entity fields.
                    Call Leitura_TabREG(xRow_CAD.Item("registro"), "1", "234", "", "", "", "", "", "", "", "", "", "acesso DESC")
                    If xTabREG.Rows.Count > 0 Then
                        xRow_REG = xTabREG.Rows(0)
                    Else
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call MsgBox("Menor Aprendiz falta CNPJ da Entidade" & vbLf & vbLf & xRow_CAD.Item("nome") & " Altere no Menu 1-2-2 e depois 2" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD.Item("nome"), vbInformation, "ERRO 12177 - Lannelor - eSocial")
                        Erro_s2200 += 1
                    End If

                    ' 180620 - NÂO envia a EMPRESA para Entid vai no 2100
                    If F10CliN = 821 Then
                        x1.WriteElementString("indAprend", "1")

                        ' 010421
                        x1.WriteElementString("cnpjEntQual", "03485324002018")
                        x1.WriteEndElement()

                    ElseIf F10Cliente = 690 Then
                        x1.WriteElementString("indAprend", "1")
                        x1.WriteElementString("cnpjEntQual", "03485324000155")
                        x1.WriteEndElement()

                    Else
                        ' OK 180620
                        If xTabREG.Rows.Count = 0 Then
                            ' No entity record: error 12177 was already reported above.
                        ElseIf xRow_REG.Item("ref1") = 1 Then
                            ' 010121
                            x1.WriteElementString("indAprend", "1")
                            ' ref1 = 1 writes the entity CNPJ as cnpjEntQual. ref1 = 2 writes it
                            ' as an inscription with tpInsc 1. Any other value is only reported.
                            x1.WriteElementString("cnpjEntQual", RTrim(xRow_REG.Item("campotxt16")))

                        ElseIf xRow_REG.Item("ref1") = 2 Then
                            ' 010121
                            x1.WriteElementString("indAprend", "2")
                            x1.WriteElementString("tpInsc", "1")
                            x1.WriteElementString("nrInsc", RTrim(xRow_REG.Item("campotxt16")))
                        Else
                            Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                            Call MsgBox("Menor Aprendiz Tipo da Contratação NÂO definida" & vbLf & vbLf & xRow_CAD.Item("nome") & " Altere no Menu 1-2-2 e depois 2" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD.Item("nome"), vbInformation, "ERRO 12179 - Lannelor - eSocial")
                            Erro_s2200 += 1
                        End If
                        x1.WriteEndElement()

                        x1.WriteStartElement("localTrabGeral")
                        x1.WriteElementString("tpInsc", "1")
                        x1.WriteElementString("nrInsc", CStr(xRow_EMP.Item("cnpj")))
                        x1.WriteEndElement()

                    End If
                End If

                ' These two calls close infoCeletista and infoRegimeTrab, so the contract,
                ' location and hours blocks are written as siblings of infoRegimeTrab inside
                ' vinculo.
                x1.WriteEndElement()
                x1.WriteEndElement()

                Call Gravacao_eSocial_2022_s2205_s2206_infoContrato(x1)

                ' 080620 - 's2206 - alterarLocalTrabGeral - Sempre Obrigatório - 270620
                ' 080620 - s2200 - localTrabGeral  -  OPCIONAL
                Call Gravacao_eSocial_S2200_s2206_LocalTrab(x1)

                ' k is set immediately before the hours block is written.
                k = 2021
                Call s2200_horContratual_2022(x1, Codigo_Horario_Escala)


                ' Together these six calls close vinculo, altContratual, evtAltContratual,
                ' eSocial, evento and one further element still open on the writer. Adding or
                ' removing a start element above needs a matching change here.
                x1.WriteEndElement()

                x1.WriteEndElement()

                x1.WriteEndElement()

                x1.WriteEndElement()

                x1.WriteEndElement()

                x1.WriteEndElement()

                ELww += 1
                Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                mWW(ELww) = "2206" & "=" & CampoZero
                ' The log line is "2206=" plus the formatted registration, padded to 50
                ' characters, then eSocial_ID padded to 100, then the row's acesso formatted to 8
                ' digits.
                mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID
                Call ZeroAntes(xRow_eSocial.Item("acesso"), 8)
                mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero
                ' This remembers the employee just written for the repeat check at the top of the
                ' next row.
                iTipo = xRow_CAD.Item("registro")

            End If

        Next


        ' The document is closed before any decision to keep or delete Arquivo, so the file is
        ' complete on disk either way.
        x1.WriteEndDocument()
        x1.Close()

        ' 180620
        If xCod > 0 Then
            Call MsgBox("XML S2206 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End
            Contador_2206 = -1
        End If

        ' A file with no events is deleted.
        If Contador_2206 <= 0 Then
            Kill(Arquivo)
        Else

            ' 081220
            ' Se tiver erros alguns arquivos nao podem ir
            ' Pode ser que se um nao ir, os outros que dependem das informaçoes nao devam ir.
            If Contador_1005 > 0 Or Contador_1020 Or Contador_1030 > 0 Or Contador_1040 > 0 Or Contador_1050 > 0 Or Contador_2190 > 0 Then
                Kill(Arquivo)
                Contador_2206 = 0
                Mat_eSocial_Etapas(12) = 0
                Call MsgBox("Importante:  Temos remessa de ALTERAÇÃO Funcionários para" & vbLf & "enviar para o eSocial mas NÃO vamos mandar" & vbLf & " agora pois outras informações novas de outras tabelas" & vbLf & "foram enviadas e se os Novos Funcionários podem" & vbLf & "precisar dessas informações" & vbLf & vbLf & "Faça nova remessa depois que receber o retorno desses", vbOKOnly + vbInformation, "Mensagem 12003:  eSocial - Funcionários remeter depois")
            Else
                Mat_eSocial_Etapas(12) += 1
            End If

        End If

        ' This pops the location pushed at entry. The clamp keeps the index from going below 0.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
