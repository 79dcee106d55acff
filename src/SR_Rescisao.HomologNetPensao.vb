' Writes one HomologNet XML file per selected dismissed employee and computes alimony for the
' employee being terminated. The XML routine walks the mselREG selection, loading each record and
' its R movements into shared tables before building verbas and totals. The pension routine needs
' xRow_CAD already loaded, reads that employee's active pensions and passes each formula to
' Calculo_Pensao_Alimenticia. Both push their name on LocalPro at entry and pop it on exit.
Partial Module SR_Rescisao

    ''' <summary>
    ''' 2-3-H: the XML for the HomologNet of each dismissed employee chosen in Frm400 (lines 2 and
    ''' 3), from his recorded termination (tabmov R): employer, employee, contract (admission,
    ''' dismissal, motive of table 508, prior notice), each verba (earning or deduction) and the
    ''' totals; one file HomologNet_rrrrrr.xml a employee in line 10's folder.
    ''' </summary>
    Public Sub Gravacao_HomologNet_XML()

        ' The pop at Final_HomologNet runs on every exit, including the early GoTo paths, so the
        ' LocalPro stack stays balanced.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Gravacao_HomologNet_XML"

        Dim iR As Integer
        Dim wQtd As Integer = 0
        Dim wProv As Long
        Dim wDesc As Long
        Dim wVerbas As System.Xml.Linq.XElement
        Dim wXML As System.Xml.Linq.XElement
        Dim wPasta As String = RTrim(Frm400x.lbl410b.Text)

        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha os Funcionários na Linha 2 ou 3")
            GoTo Final_HomologNet
        End If
        ' wwsNew(1) carries the missing folder into message 0032, and ERRO is left as E.
        If Not System.IO.Directory.Exists(wPasta) Then
            wwsNew(1) = wPasta
            Call MSGBOX_ROTINA("0032", "GRAVAÇÃO DO ARQUIVO PARA O HOMOLOGNET") : ERRO = "E"
            GoTo Final_HomologNet
        End If
        ' Filled once, only when its first entry is blank; lookups below index it by verba code.
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            ' A failed read clears ERRO and skips only this employee.
            If ERRO = "E" Then ERRO = "" : Continue For
            If Rescisao_Campo("situacao") <> "D" Then Continue For
            nTabMOV = 0
            ' nTabMOV is reset before loading this registro's R movements for FolhaUSU; an
            ' employee with none gets no file.
            Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
            If xTabMOV.Rows.Count = 0 Then Continue For
            wProv = 0 : wDesc = 0
            wVerbas = New System.Xml.Linq.XElement("verbas")
            For Each wRowMOV As DataRow In xTabMOV.Rows
                ' Rows with a value of zero or less, or with verba 9900 and above, are neither
                ' listed nor totaled.
                If wRowMOV("valor") <= 0 Or wRowMOV("verba") >= 9900 Then Continue For
                Call PONTUA(wRowMOV("valor"), 2)
                ' A minus at column 66 of the verba's matrix entry makes it a deduction (tipo D),
                ' and anything else an earning (P); valor takes wwsNew(1), read right after
                ' PONTUA.
                If Mid(mVerbas(wRowMOV("verba")), 66, 1) = "-" Then wDesc += wRowMOV("valor") Else wProv += wRowMOV("valor")
                wVerbas.Add(New System.Xml.Linq.XElement("verba",
                    New System.Xml.Linq.XAttribute("codigo", wRowMOV("verba")),
                    New System.Xml.Linq.XAttribute("descricao", RTrim(Mid(mVerbas(wRowMOV("verba")), 5, 40))),
                    New System.Xml.Linq.XAttribute("tipo", IIf(Mid(mVerbas(wRowMOV("verba")), 66, 1) = "-", "D", "P")),
                    New System.Xml.Linq.XAttribute("valor", wwsNew(1))))
            Next
            ' Totals divide the sums by 100 and use a comma as the decimal mark: earnings 123456
            ' and deductions 23456 give bruto 1234,56, deducoes 234,56 and liquido 1000,00.
            ' avisoPrevio is SEM when the notice date evaluates to 0.
            wXML = New System.Xml.Linq.XElement("homolognet",
                New System.Xml.Linq.XElement("empregador",
                    New System.Xml.Linq.XAttribute("cnpj", RTrim(xRow_EMP("cnpj") & "")),
                    New System.Xml.Linq.XAttribute("razaoSocial", RTrim(xRow_EMP("razaosocial") & ""))),
                New System.Xml.Linq.XElement("trabalhador",
                    New System.Xml.Linq.XAttribute("registro", xRow_CAD("registro")),
                    New System.Xml.Linq.XAttribute("nome", Rescisao_Campo("nome")),
                    New System.Xml.Linq.XAttribute("pis", Rescisao_Campo("pis")),
                    New System.Xml.Linq.XAttribute("cpf", Rescisao_Campo("cpf")),
                    New System.Xml.Linq.XAttribute("dataNascimento", Rescisao_Campo("datanascimento"))),
                New System.Xml.Linq.XElement("contrato",
                    New System.Xml.Linq.XAttribute("dataAdmissao", Rescisao_Campo("dataadmissao")),
                    New System.Xml.Linq.XAttribute("dataAfastamento", Rescisao_Campo("datademissao")),
                    New System.Xml.Linq.XAttribute("motivo", Rescisao_Campo("motivodemissao")),
                    New System.Xml.Linq.XAttribute("causa", Rescisao_Motivo_Texto(Val(Rescisao_Campo("motivodemissao")))),
                    New System.Xml.Linq.XAttribute("codigoSaque", Rescisao_Campo("codigosaque")),
                    New System.Xml.Linq.XAttribute("dataAvisoPrevio", Rescisao_Campo("dataavisoprevio")),
                    New System.Xml.Linq.XAttribute("avisoPrevio", IIf(Val(Rescisao_Campo("dataavisoprevio")) = 0, "SEM", IIf(Rescisao_Aviso_Indenizado(), "INDENIZADO", "TRABALHADO")))),
                wVerbas,
                New System.Xml.Linq.XElement("totais",
                    New System.Xml.Linq.XAttribute("bruto", Format(wProv / 100, "0.00").Replace(".", ",")),
                    New System.Xml.Linq.XAttribute("deducoes", Format(wDesc / 100, "0.00").Replace(".", ",")),
                    New System.Xml.Linq.XAttribute("liquido", Format((wProv - wDesc) / 100, "0.00").Replace(".", ","))))
            ' The name uses CampoZero from ZeroAntes(registro, 6); wPasta is joined without a
            ' separator, so its text must end with one.
            Call ZeroAntes(xRow_CAD("registro"), 6)
            wXML.Save(wPasta & "HomologNet_" & CampoZero & ".xml")
            wQtd += 1
        Next
        ' wQtd counts only saved files, so a selection with no dismissed employee that has R
        ' movements ends with message 0500.
        If wQtd = 0 Then
            Call MSGBOX_ROTINA("0500", "Rescisão dos Funcionários escolhidos")
        Else
            Call MSGBOX_ROTINA("0090", "Arquivo(s) para o HomologNet gravado(s) em " & wPasta & ":" & Str(wQtd))
        End If

Final_HomologNet:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Uses the employee in xRow_CAD, counts the computed pensions in ElselPENSAO and, with Memo
    ''' on, traces each step into mLinhas.
    ''' </summary>
    Public Sub Rescisao_Pensao_Alimenticia()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Pensao_Alimenticia"

        ' Simulation turns the trace off.
        If Simulacao = 1 Then
            Memo = 0
        End If

        ' Both results restart on every call, so a later employee never inherits the previous
        ' employee's pensions.
        ElselPENSAO = 0
        wRS(44) = ""

        If Memo > 0 Then

            Nova_Linha()

            mLinhas(ELmLinhas) = Linha_Tracos

            MemoID = 31290
            ZeroAntes(MemoID, 6)

            Nova_Linha()

            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Pensão Alimentícia - Verificando se existe registro de Pensão neste Funcionário"
            Nova_Linha()
            mLinhas(ELmLinhas) = ""

        End If

        Acesso_TabCAD = xRow_CAD.Item("registro")
        Leitura_TabPensao("ATIVA")

        If xTabPensao.Rows.Count > 0 Then
            Frm200_Mensagem1("Cálculo da Rescisão:  VERIFICANDO PENSÃO ALIMENTÍCIA")
            ElselPENSAO = 0
            For z1 = 0 To xTabPensao.Rows.Count - 1

                xRow_Pensao = xTabPensao.Rows(z1)

                If Memo > 0 Then

                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & "Localizei Pensão Alimenticia. Nome = " + xRow_Pensao.Item("nome")

                End If

                ' Codes above 2 are looked up in table 7, and its textomemo drives the
                ' calculation; codes of 2 or less go straight to Calculo_Pensao_Alimenticia, sized
                ' to 6.
                If xRow_Pensao.Item("formula") > 2 Then
                    '* 2 TIPOS: DEP 22 OU TEXTO MEMO

                    TabTab = 7
                    Acesso_TABTAB = xRow_Pensao.Item("formula")
                    Leitura_TABTAB("A", "")

                    If xTabTab.Rows.Count > 0 Then

                        ' Counted only when the table entry exists; a missing formula is only
                        ' noted in the trace.
                        ElselPENSAO = ElselPENSAO + 1

                        xRow_TABTAB = xTabTab.Rows(0)

                        Calculo_Pensao_Alimenticia(xRow_TABTAB.Item("textomemo"))

                        ZeroAntes(xRow_Pensao.Item("acesso"), 6)

                        ' One 6-wide access code is appended for each table-formula pension;
                        ' pensions with formula 2 or less add nothing here.
                        wRS(44) = wRS(44) & CampoZero

                    Else

                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) & "ATENÇÃO - ERRO: Fórmula da Pensão NÃO encontrada"
                        End If

                    End If

                Else
                    ElselPENSAO = ElselPENSAO + 1

                    '* DEPENDENTE 21
                    ZeroAntes(xRow_Pensao.Item("formula"), 6)

                    Calculo_Pensao_Alimenticia(CampoZero)

                End If
            Next
        Else

            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "Nenhuma Pensão Registrada"
            End If

        End If

        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
