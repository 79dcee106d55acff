' Writes the eSocial S-2306 remittance file (evtTSVAltContr) for workers without an employment
' bond, built from the pending rows that Leitura_TabeSocial loads into xTabeSocial. Each row is
' resolved either to an employee record (xRow_CAD, wTipo 1) or to a tabci record (xRow_CI, wTipo
' 2), filtered, and written as one evento. The function and internship data come from tabfuncao
' and the 1/212 register, the latter written by eSocial_infoEstagiario. Both routines count
' missing data in j, and any nonzero j makes the caller delete the whole file instead of counting
' the step. Shared module fields such as CampoZero and wwsNew(1) carry results between helper
' calls, so the call order matters.
Partial Module SR_eSocial_2022

    Public Sub Gravacao_eSocial_2022_s2306()
        ' Runs when no layout is selected (0) or when S-2306 is selected; any other layout returns
        ' before the ELLocal push, so the pop at the end stays balanced.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2306 Then Exit Sub
        ' Pushes this routine's name on the LocalPro trace stack; it is popped and clamped at zero
        ' just before the routine returns.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S2306_Trabalhador_Sem_Vinculo"


        Dim i As Integer, iCOD_CATEG As Short, wTipo As Short
        Dim Rsp As Short, j As Short, RespostaMsg As Short
        Dim OpcaoX As Integer, eSocial_CPF As Short
        Dim w As Short
        '
        EvitaDUP_Aviso_em_Processamento(1, "Montando os Arquivos XML de Remessa S2306 - ALTERAÇÃO Trabalhador sem Vínculo")
        Frm200x.lblAguarde.Refresh()
        '
        Contador_2306 = 0
        Contador_9991 = 0
        wwsNew(1) = ""
        Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "2306", 1, "1")
        ' Fills xTabeSocial with the S-2306 rows that the loop below walks.
        Leitura_TabeSocial("0", "2306", 0, "0", "", 0, "codigo1")
        '
        Dim xmlRemessa As New System.Xml.XmlTextWriter(Arquivo, Nothing)
        eSocial_XML_Cabecalho_EnviarLoteEventos(xmlRemessa, "2")
        '
        For OpcaoX = 0 To xTabeSocial.Rows.Count - 1
            '
            xRow_eSocial = xTabeSocial.Rows.Item(OpcaoX)
            '
            y = 0
            ' Only rows whose resultado starts with I, A or E are candidates.
            If Mid(xRow_eSocial.Item("resultado"), 1, 1) = "I" Or Mid(xRow_eSocial.Item("resultado"), 1, 1) = "A" Or Mid(xRow_eSocial.Item("resultado"), 1, 1) = "E" Then Rsp = 1 Else Rsp = 0
            If Rsp = 1 Then
                wTipo = 1
                ' A flag1 of "C" means codigo1 points to a tabci record; such a record with
                ' situacao "D" is dropped.
                If xRow_eSocial.Item("flag1") = "C" Then
                    wTipo = 2
                    Leitura_tabci(Val(xRow_eSocial.Item("codigo1")))
                    xRow_CI = xtabci.Rows.Item(0)
                    If xRow_CI.Item("situacao") = "D" Then Rsp = 0
                End If
                ' The user's selection in mselREG(1..ELselREG) narrows only employee rows; an
                ' empty selection keeps them all.
                If wTipo = 1 Then
                    If ELselREG > 0 Then
                        Rsp = 0
                        For i = 1 To ELselREG
                            If mselREG(i) = xRow_eSocial("codigo1") Then
                                Rsp = 1
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
            '
            If Rsp = 1 Then
                If wTipo = 1 Then
                    ' xRow_CAD is read only when the lookup returned rows; otherwise the row is
                    ' dropped.
                    Leitura_TABCAD_1REG(xRow_eSocial.Item("codigo1"))
                    If xTabCAD.Rows.Count > 0 Then
                        If xRow_CAD.Item("situacao") = "D" Then
                            If xRow_CAD.IsNull("datademissao") = True Then GoTo DesligadoSemData2
                            ' Dates are compared as YYYYMMDD strings, so a dismissal before
                            ' 20181010 drops the row, while a dismissed record with no date is
                            ' kept.
                            If xRow_CAD.Item("datademissao") < "20181010" Then Rsp = 0
DesligadoSemData2:
                        End If
                        w1 = xRow_CAD.Item("esocial_tab01_categoriaw")
                    Else
                        Rsp = 0
                    End If
                    ' Only categories 721, 722, 723 and 901 go on.
                    If w1 <> 721 And w1 <> 722 And w1 <> 723 And w1 <> 901 Then Rsp = 0
                Else
                    Leitura_tabci(Val(xRow_eSocial.Item("codigo1")))
                    xRow_CI = xtabci.Rows.Item(0)
                End If
            End If
            '
            If Contador_2306 = 50 Then
                MSGBOX_ROTINA("5000", "Layout 2306 - Cadastro de Contribuintes Individuais - ALTERAÇÃO")
                Rsp = 0
                Frm200x.PBar1.Visible = False
                Frm200x.PBar2.Visible = False
                Exit For
            End If
            '
            If Rsp = 1 Then
                If wTipo = 1 Then
                    ZeroAntes(xRow_CAD.Item("registro"), 6)
                    Frm200_Mensagem1(CampoZero + " - " + xRow_CAD.Item("nome"))
                Else
                    ZeroAntes(xRow_CI.Item("acesso"), 6)
                    Frm200_Mensagem1(CampoZero + " - " + xRow_CI.Item("nome"))
                End If
                '
                xmlRemessa.WriteStartElement("evento")
                ' Counters rise before eSocial_Gerador_ID so the first event gets sequence 1; the
                ' same eSocial_ID tags both evento and evtTSVAltContr and is logged in mWW.
                Contador_9991 = Contador_9991 + 1
                Contador_2306 = Contador_2306 + 1
                eSocial_Gerador_ID(Contador_2306)
                xmlRemessa.WriteAttributeString("Id", eSocial_ID)
                xmlRemessa.WriteStartElement("eSocial")
                xmlRemessa.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtTSVAltContr/v_S_01_02_00")
                xmlRemessa.WriteStartElement("evtTSVAltContr")
                xmlRemessa.WriteAttributeString("Id", eSocial_ID)
                '
                xmlRemessa.WriteStartElement("ideEvento")
                xmlRemessa.WriteElementString("indRetif", "1")
                xmlRemessa.WriteElementString("tpAmb", eSocial_Ambiente)
                xmlRemessa.WriteElementString("procEmi", "1")
                xmlRemessa.WriteElementString("verProc", Versao_Prog)
                xmlRemessa.WriteEndElement()        'ideEvento
                '
                xmlRemessa.WriteStartElement("ideEmpregador")
                xmlRemessa.WriteElementString("tpInsc", xRow_EMP.Item("cnpj_tipo"))
                ' Type 1 sends only the first 8 characters of the number, type 2 the full value;
                ' any other type writes no nrInsc.
                If xRow_EMP.Item("cnpj_tipo") = "1" Then
                    xmlRemessa.WriteElementString("nrInsc", Mid(xRow_EMP.Item("cnpj"), 1, 8))
                ElseIf xRow_EMP.Item("cnpj_tipo") = "2" Then
                    xmlRemessa.WriteElementString("nrInsc", xRow_EMP.Item("cnpj"))
                End If
                xmlRemessa.WriteEndElement()        'ideEmpregador
                '
                xmlRemessa.WriteStartElement("ideTrabSemVinculo")
                If wTipo = 1 Then
                    xmlRemessa.WriteElementString("cpfTrab", xRow_CAD.Item("cpf"))
                    ZeroAntes(xRow_CAD.Item("registro"), 6)
                    If F10CliN = 2428 And Empresa_Numero = 5 Then
                        xmlRemessa.WriteElementString("codCateg", xRow_CAD.Item("esocial_tab01_categoriaw"))
                    Else
                        If F10CliN = 139 And Empresa_Numero = 1 Then
                            xmlRemessa.WriteElementString("codCateg", "722")
                        Else
                            xmlRemessa.WriteElementString("matricula", CampoZero)
                        End If
                    End If
                Else
                    xmlRemessa.WriteElementString("cpfTrab", xRow_CI.Item("cpf"))
                    w = xRow_CI.Item("categoria")
                    ' Sets wwsNew(1) from the tabci categoria; other categorias keep the prior
                    ' value of wwsNew(1).
                    If w = 11 Then wwsNew(1) = "722"
                    If w = 13 Then wwsNew(1) = "701"
                    If w = 15 Then wwsNew(1) = "712"
                    If F10CliN = 139 And Empresa_Numero = 1 Then
                        xmlRemessa.WriteElementString("codCateg", "722")
                    Else
                        ZeroAntes(xRow_CI.Item("acesso"), 6)
                        xmlRemessa.WriteElementString("matricula", CampoZero)
                    End If
                End If
                xmlRemessa.WriteEndElement()            'ideTrabSemVinculo
                '
                xmlRemessa.WriteStartElement("infoTSVAlteracao")
                xmlRemessa.WriteElementString("dtAlteracao", Mid(FolhaUSU_DataI, 1, 4) + "-" + Mid(FolhaUSU_DataI, 5, 2) + "-" + Mid(FolhaUSU_DataI, 7, 2))
                '
                xmlRemessa.WriteStartElement("infoComplementares")
                If wTipo = 2 Then
                    ' Contributors are matched on CBO text with single quotes doubled; employees
                    ' on the numeric key funcaow.
                    SQLTEXTO = "SELECT * FROM tabfuncao WHERE cbo = '" + Replace(xRow_CI.Item("cbo").ToString, "'", "''") + "'"
                Else
                    SQLTEXTO = "SELECT * FROM tabfuncao WHERE acesso = " & Str(xRow_CAD.Item("funcaow"))
                End If
                ACCESS_DATASET(SQLTEXTO, "tabfuncao", "folhafix")
                ' With no function found, j grows and cargoFuncao and remuneracao are skipped, but
                ' the elements still close below, so the XML stays well formed until the file is
                ' deleted.
                If xtabFuncao.Rows.Count = 0 Then
                    j += 1
                    If wTipo = 1 Then
                        ZeroAntes(xRow_CAD.Item("registro"), 6)
                        MsgBox("Função =" + Str(xRow_CAD.Item("funcaow")) + " NÃO ENCONTRADA" + vbLf + vbLf + "Arquivo NÃO será enviado para o eSocial" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD.Item("nome") + vbLf + vbLf + "Faça o Cadastro no Cadastro de Funções", MsgBoxStyle.Information, "Mensagem 12331: Lannelor - eSocial")
                    Else
                        ZeroAntes(xRow_CI.Item("acesso"), 6)
                        MsgBox("Função para CBO = " + xRow_CI.Item("cbo") + " NÃO ENCONTRADA" + vbLf + vbLf + "Arquivo NÃO será enviado para o eSocial" + vbLf + vbLf + "Anote: CI=" + CampoZero + "-" + xRow_CI.Item("nome") + vbLf + vbLf + "Faça o Cadastro no Cadastro de Funções", MsgBoxStyle.Information, "Mensagem 12331: Lannelor - eSocial")
                    End If
                Else
                    xRow_Funcao = xtabFuncao.Rows.Item(0)
                    ZeroAntes(xRow_Funcao.Item("acesso"), 6)
                    xmlRemessa.WriteStartElement("cargoFuncao")
                    ' The name passes through Troca_Cedilha_Acento and is then written from
                    ' wwsNew(1), so that call must run right before the two name elements.
                    Troca_Cedilha_Acento(Trim(xRow_Funcao.Item("nome")))
                    xmlRemessa.WriteElementString("nmCargo", wwsNew(1))
                    xmlRemessa.WriteElementString("CBOCargo", xRow_Funcao.Item("CBO"))
                    xmlRemessa.WriteElementString("nmFuncao", wwsNew(1))
                    xmlRemessa.WriteElementString("CBOFuncao", xRow_Funcao.Item("CBO"))
                    xmlRemessa.WriteEndElement()
                    '
                    xmlRemessa.WriteStartElement("remuneracao")
                    If wTipo = 2 Then
                        ' Contributors send a zero fixed salary: "0000000000" becomes
                        ' "00000000.00" after the split into 8 integer and 2 decimal digits.
                        CampoZero = "0000000000"
                        xmlRemessa.WriteElementString("vrSalFx", Mid(CampoZero, 1, 8) + "." + Mid(CampoZero, 9, 2))
                        xmlRemessa.WriteElementString("undSalFixo", "7")
                        xmlRemessa.WriteElementString("dscSalVar", "Valor por Servico")
                    Else
                        ' The salary is padded to 10 digits and split the same way; if CampoZero
                        ' holds 0000150000, vrSalFx becomes 00001500.00.
                        ZeroAntes(xRow_CAD.Item("salariow"), 10)
                        xmlRemessa.WriteElementString("vrSalFx", Mid(CampoZero, 1, 8) + "." + Mid(CampoZero, 9, 2))
                        xmlRemessa.WriteElementString("undSalFixo", "5")
                    End If
                    xmlRemessa.WriteEndElement()
                    '
                    If wTipo = 1 AndAlso xRow_CAD.Item("esocial_tab01_categoriaw") = 901 Then
                        nTabREG = 2
                        Leitura_TabREG(Str(xRow_CAD.Item("registro")), "1", "212", "", "", "", "", "", "", "", "", "", "acesso DESC")
                        If xTabREG2.Rows.Count = 0 Then
                            j += 1
                            ' nTabREG returns to 0 in both branches after being set to 2 for this
                            ' read.
                            nTabREG = 0
                            ZeroAntes(xRow_CAD.Item("registro"), 6)
                            RespostaMsg = MsgBox("Falta as Informações do Estágio -  Faça Correção Menu 1-2-2" + vbLf + vbLf + "Arquivo NÃO será enviado para o eSocial?" + vbLf + vbLf + "Anote: " & CampoZero & "-" + xRow_CAD.Item("nome"), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 12010 - Lannelor - eSocial")
                        Else
                            xRow_REG2 = xTabREG2.Rows.Item(0)
                            ' j is passed ByRef, so missing level or end date found inside also
                            ' blocks the file.
                            eSocial_infoEstagiario(xmlRemessa, j)
                            If F10CliN = 1566 Then
                                xmlRemessa.WriteStartElement("localTrabGeral")
                                xmlRemessa.WriteElementString("tpInsc", "1")
                                xmlRemessa.WriteElementString("nrInsc", xRow_EMP.Item("cnpj"))
                                xmlRemessa.WriteEndElement()
                            End If
                            nTabREG = 0
                        End If
                    End If

                End If
                xmlRemessa.WriteEndElement()        'infoComplementares
                xmlRemessa.WriteEndElement()        'infoTSVAlteracao
                '
                iCOD_CATEG = 0
                If wTipo = 1 Then
                    iCOD_CATEG = 1
                    If xRow_CAD.Item("esocial_tab01_categoriaw") = 722 Then
                        iCOD_CATEG = 0
                    End If
                Else
                    iCOD_CATEG = 1
                End If
                ' Closes evtTSVAltContr, eSocial and evento in reverse order of opening.
                xmlRemessa.WriteEndElement()            'evtTSVAltContr
                xmlRemessa.WriteEndElement()            'eSocial
                xmlRemessa.WriteEndElement()            'evento
                '
                ELww += 1
                If wTipo = 1 Then
                    ZeroAntes(xRow_CAD.Item("registro"), 6)
                Else
                    ZeroAntes(xRow_CI.Item("acesso"), 6)
                End If
                ' Builds a fixed-column log entry: "2306=" plus the six-digit register or access,
                ' padded so eSocial_ID starts at column 51 and the 8-digit row acesso at column
                ' 101.
                mWW(ELww) = "2306=" + CampoZero
                mWW(ELww) = RTrim(mWW(ELww)) + Space(50 - Len(RTrim(mWW(ELww)))) + eSocial_ID
                ZeroAntes(xRow_eSocial.Item("acesso"), 8)
                mWW(ELww) = RTrim(mWW(ELww)) + Space(100 - Len(RTrim(mWW(ELww)))) + CampoZero
            End If
        Next
        '
        xmlRemessa.WriteEndDocument()
        xmlRemessa.Close()
        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False
        ' Any missing function, internship or nested datum forces the counter to -1 so the file is
        ' removed below.
        If j > 0 Then
            MsgBox("XML S2306 - NÃO será Enviado", MsgBoxStyle.Critical, "Lannelor - eSocial")
            Contador_2306 = -1
        End If
        '
        If Contador_2306 <= 0 Then
            ' Both an empty file and a rejected one are deleted; only a file with events advances
            ' Mat_eSocial_Etapas(18).
            Kill(Arquivo)
        Else
            Mat_eSocial_Etapas(18) = Mat_eSocial_Etapas(18) + 1
        End If
        '
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub

    ''' <summary>
    ''' infoEstagiario (S-2300, S-2306) do estagiário do seu 1/212 (xRow_REG2); cada falta (nível, data
    ''' final) soma 1 a j, e com j > 0 o arquivo não é enviado.
    ''' </summary>
    Private Sub eSocial_infoEstagiario(ByVal xmlRemessa As System.Xml.XmlWriter, ByRef j As Short)
        xmlRemessa.WriteStartElement("infoEstagiario")
        ' natEstagio comes from the first two flags of campotxt24, and the second wins when both
        ' are "S".
        If Mid(xRow_REG2.Item("campotxt24"), 1, 1) = "S" Then w1s = "O"
        If Mid(xRow_REG2.Item("campotxt24"), 2, 1) = "S" Then w1s = "N"
        xmlRemessa.WriteElementString("natEstagio", w1s)
        w1s = ""
        ' Flags 3 to 8 map to levels 1, 2, 3, 4, 8 and 9; the last "S" wins, and none at all
        ' counts as a failure in j.
        If Mid(xRow_REG2.Item("campotxt24"), 3, 1) = "S" Then w1s = "1"
        If Mid(xRow_REG2.Item("campotxt24"), 4, 1) = "S" Then w1s = "2"
        If Mid(xRow_REG2.Item("campotxt24"), 5, 1) = "S" Then w1s = "3"
        If Mid(xRow_REG2.Item("campotxt24"), 6, 1) = "S" Then w1s = "4"
        If Mid(xRow_REG2.Item("campotxt24"), 7, 1) = "S" Then w1s = "8"
        If Mid(xRow_REG2.Item("campotxt24"), 8, 1) = "S" Then w1s = "9"
        If w1s = "" Then
            j = j + 1
            ZeroAntes(xRow_CAD.Item("registro"), 6)
            MsgBox("Falta as Informações NIVEL do Estágio" + vbLf + "Faça Correção Menu 1-2-2" + vbLf + vbLf + "Arquivo NÃO será enviado para o eSocial?" + vbLf + vbLf + "Anote: " & CampoZero & "-" + xRow_CAD.Item("nome"), MsgBoxStyle.Information, "Mensagem 12010 - Lannelor - eSocial")
        End If
        xmlRemessa.WriteElementString("nivEstagio", w1s)
        ' ERRO is cleared first so only a failure from this Data_Teste call counts.
        ERRO = ""
        Resposta = -1
        ' data1f is stored YYYYMMDD and rearranged to DDMMYYYY for Data_Teste, while dtPrevTerm
        ' below writes it as YYYY-MM-DD.
        Data_Teste(Mid(xRow_REG2.Item("data1f"), 7, 2) & Mid(xRow_REG2.Item("data1f"), 5, 2) & Mid(xRow_REG2.Item("data1f"), 1, 4), "I")
        If ERRO = "E" Then
            j = j + 1
            ZeroAntes(xRow_CAD.Item("registro"), 6)
            MsgBox("Falta as Informações Data Final do Estágio" + vbLf + "Faça Correção Menu 1-2-2" + vbLf + vbLf + "Arquivo NÃO será enviado para o eSocial?" + vbLf + vbLf + "Anote: " & CampoZero & "-" + xRow_CAD.Item("nome"), MsgBoxStyle.Information, "Mensagem 12010 - Lannelor - eSocial")
        End If
        xmlRemessa.WriteElementString("dtPrevTerm", Mid(xRow_REG2.Item("data1f"), 1, 4) + "-" + Mid(xRow_REG2.Item("data1f"), 5, 2) + "-" + Mid(xRow_REG2.Item("data1f"), 7, 2))
        '
        xmlRemessa.WriteStartElement("instEnsino")
        xmlRemessa.WriteElementString("cnpjInstEnsino", RTrim(xRow_REG2.Item("campotxt16")))
        xmlRemessa.WriteEndElement()
        ' Closes infoEstagiario.
        xmlRemessa.WriteEndElement()
    End Sub

    Public Sub Gravacao_eSocial_2022_S4010_REINF()

    End Sub

End Module
