Imports System.Xml

Partial Module SR_eSocial_2022
    '================================================================================================
    '== S2190                                                                X ADMISSÃO PRELIMINAR ==
    '================================================================================================
    Public Sub Gravacao_eSocial_2022_S2190_Admissao_Registro_Preliminar()
        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Sub-Rotina única que enviam informações diretamente para o arquivo Mestre com o prazo de vencimento legal.
        '--------------------------------------------------------------------------------------------------------------------------------------
        Declara.ELLocal = Declara.ELLocal + 1
        ' ELLocal works as a depth index into LocalPro. The name stored here is paired with the
        ' decrements at the early exit and at the end of the routine, so those must stay in step
        ' with this increment.
        Declara.LocalPro(Declara.ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S2190_Admissao_Registro_Preliminar"

        ' This is the acceptance flag for the current row. Only the value 1 lets a row through the
        ' later filters and into the XML.
        Dim mValido As Short = 0

        Dim mRemessa As Short = 0
        Dim mRet As Short = 0

        Dim j As Integer = 0
        ' Contador is the row index and also marks the first row, which is when the one-time
        ' notice is shown.
        Dim Contador As Short = 0

        '?????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????
        '?? Variaveis criadas para facilitar digitação e manutenção do programa                                                              ??
        '?????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????????

        '-----------------------------------------------------------------------------------------------
        '== Registro:  S2190 - Admissão de Trabalhador - Registro Preliminar
        '-----------------------------------------------------------------------------------------------

        If Declara.eSocial_Layout1 <> 0 And Declara.eSocial_Layout1 <> 2190 Then
            ' The depth is restored and the counter left at 0, so no S-2190 events are reported
            ' for a run where another layout was chosen.
            Declara.ELLocal = Declara.ELLocal - 1
            Declara.Contador_2190 = 0
            Exit Sub
        End If

        '>>> Inicializando variáveis
        Declara.Contador_2190 = 0
        Declara.Contador_9991 = 0 ' Valor necessário para identificar o final do Lote dos registros uniqid e acesso

        Dim Contador_liberada As Short = 0
        '----------------------------------------------------------------------------------------------------------
        '== Leitura de Tabela:  Situação do Trabalhador (Admissão - Evento 2190)
        '----------------------------------------------------------------------------------------------------------
        Leitura_TabeSocial("0", "2190", 0, "0", "", 0, "acesso DESC") 'eSocial: Leitura_TabeSocial - Evento 2190

        Declara.wwsNew(1) = "" ' Importante não remover !!! (inicializando)

        '>>> Gerando arquivo dentro da pasta .../seusdados/Folha1 para Gerador XML
        SR_EvitaDUP.Evita_DUP_eSocial_Nome_XML(RTrim(Declara.Frm400x.lbl405b.Text), Declara.eSocial_Lote, "2190", 1, "1")

        ' With Nothing as the encoding, XmlTextWriter writes UTF-8. The Try/Finally closes the
        ' file even if writing a row throws.
        Dim writer As New XmlTextWriter(Declara.Arquivo, Nothing)

        Try
        ' The header call gets the same writer, so the events below nest inside whatever elements
        ' it leaves open. WriteEndDocument closes those elements later.
        eSocial_XML_Cabecalho_EnviarLoteEventos(writer, "2")
        '-------------------------------------------------------------------------------------------------------------------------------------------------
        For Contador = 0 To Declara.xTabeSocial.Rows.Count - 1 Step 1
            ' xRow_eSocial holds the current row for the code filter and for the acesso value used
            ' in the control entry.
            xRow_eSocial = Declara.xTabeSocial.Rows(Contador) ' ADODB - eSocial

            Declara.y = 0 ' temp                              ' Contador WHILE

            '---------------------------------------------------------------------------------------------------------------------------
            '== Liberação das Rubricas para o XML eSocial
            '---------------------------------------------------------------------------------------------------------------------------
            mValido = Funcao_eSocial_Remessa_Liberada()
            '---------------------------------------------------------------------------------------------------------------------------
            '== Seleciona somente 1 Códigos de Remessa
            '---------------------------------------------------------------------------------------------------------------------------
            If Declara.ELselREG = 0 And Contador = 0 Then
                ' The notice shows characters 4 to 10 of the folha start date. A value of
                ' "01/03/2022" would display "03/2022".
                MsgBox("Somente serão enviados ADMISSÕES desta FOLHA " & Mid(Declara.FolhaUSU_DataI_Barras, 4, 7),
                       vbInformation,
                       "Aviso IMPORTANTE 12492:  Lannelor - eSocial")
            End If
            If mValido = 1 Then
                ' When codes were picked (ELselREG > 0), the row passes only if its codigo1 equals
                ' one of mselREG(1) through mselREG(ELselREG); index 0 is never checked. With
                ' ELselREG = 2 and codes 15 and 40, a row with codigo1 40 passes and one with 22
                ' is dropped.
                If Declara.ELselREG > 0 Then
                    mValido = 0
                    For j = 1 To Declara.ELselREG Step 1
                        If Declara.mselREG(j) = xRow_eSocial.Item("codigo1") Then
                            mValido = 1
                            Exit For
                        End If
                    Next
                End If
            End If
            '---------------------------------------------------------------------------------------------------------------------------
            '== Verifica Data de Demissão anterior a 2018 para NÂO ENVIAR
            '---------------------------------------------------------------------------------------------------------------------------
            If mValido = 1 Then
                ' This loads the worker record into xRow_CAD. The dismissal test and the worker
                ' fields below read that record, so this call must come before them.
                Leitura_TABCAD_1REG(xRow_eSocial.Item("codigo1"))

                ' Dates are yyyymmdd strings, so the text comparison follows date order. A
                ' dismissal dated 20171231 or earlier is not sent.
                If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") < "20180101" Then
                    mValido = 0
                End If
            End If
            '----------------------------------------------------------------------------------------------------------
            '== Gerador XML para Evento 2190
            '----------------------------------------------------------------------------------------------------------
            If mValido = 1 Then
                '-------------------------------------------------------------------------------------------------------
                '-- Gerador XML para eSocial - Registro: S2190
                '-------------------------------------------------------------------------------------------------------
                writer.WriteStartElement("evento") '1

                ' The running count is passed to eSocial_Gerador_ID, which produces the eSocial_ID
                ' for this event.
                Contador_2190 = Contador_2190 + 1 ' Contador de Funcionários com ações

                '-------------------------------------------------------------------------------------------------------
                '-- Controle arquivo original
                '-------------------------------------------------------------------------------------------------------
                Declara.Contador_9991 = Declara.Contador_9991 + 1 ' Contador de Funcionários para geração do Controle

                '-------------------------------------------------------------------------------------------------------
                eSocial_Gerador_ID(Contador_2190)
                '-------------------------------------------------------------------------------------------------------
                writer.WriteAttributeString("Id", eSocial_ID) ' 1010.Id = Cód Aleatório vindo da Sub-rotina eSocial_Gerador_ID
                ' The same eSocial_ID is written on evento and on evtAdmPrelim. The xmlns
                ' attribute makes the S-2190 schema namespace the default for evtAdmPrelim and
                ' everything inside it.
                writer.WriteStartElement("eSocial") '2
                writer.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtAdmPrelim/v_S_01_01_00")
                writer.WriteStartElement("evtAdmPrelim") '3
                writer.WriteAttributeString("Id", eSocial_ID) ' 1010.Id = Cód Aleatório vindo da Sub-rotina eSocial_Gerador_ID
                '-------------------------------------------------------------------------------------------------------
                '-- identificação do evento
                '-------------------------------------------------------------------------------------------------------
                writer.WriteStartElement("ideEvento") '4
                ' In eSocial, indRetif 1 marks an original event rather than a rectification.
                writer.WriteElementString("indRetif", "1") ' inclusão '5
                writer.WriteElementString("tpAmb", eSocial_Ambiente) ' 2  Produção '5
                writer.WriteElementString("procEmi", "1") ' 1  Aplicativo do contribuinte - Fixo por Folha "1" '5
                writer.WriteElementString("verProc", Declara.Versao_Prog) '5
                writer.WriteEndElement()
                '-------------------------------------------------------------------------------------------------------
                '-- identificação da empresa (PJ, CPF ou CAEPF):
                '-------------------------------------------------------------------------------------------------------
                writer.WriteStartElement("ideEmpregador") '4
                writer.WriteElementString("tpInsc", Declara.xRow_EMP("cnpj_tipo")) ' 1  CNPJ '5
                ' nrInsc is written only for cnpj_tipo 1 or 2. Type 1 sends the first eight
                ' characters, so 12345678000195 becomes 12345678; type 2 sends the whole value.
                ' Any other type produces ideEmpregador with tpInsc and no nrInsc.
                If Declara.xRow_EMP("cnpj_tipo") = "1" Then
                    writer.WriteElementString("nrInsc", Mid(Declara.xRow_EMP("cnpj"), 1, 8)) '5
                ElseIf Declara.xRow_EMP("cnpj_tipo") = "2" Then
                    writer.WriteElementString("nrInsc", Declara.xRow_EMP("cnpj")) '5
                End If
                writer.WriteEndElement()
                '-------------------------------------------------------------------------------------------------------
                '-- identificação do Admissão
                '-------------------------------------------------------------------------------------------------------
                writer.WriteStartElement("infoRegPrelim") '4
                ' A missing CPF, birth date or admission date only shows a notice with the
                ' registro and name and increments Erro_s2200. The event is still written with the
                ' empty or zero value.
                If Val(xRow_CAD("cpf")) = 0 Then
                    ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("CPF  NÃO  INFORMADO" + vbLf + vbLf +
                        "Anote: " +
                        Declara.CampoZero + "-" + xRow_CAD("nome"),
                        vbInformation,
                        "Mensagem 12219 - Lannelor - eSocial")
                    Erro_s2200 = Erro_s2200 + 1
                End If
                If Val(xRow_CAD("datanascimento")) = 0 Then
                    ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("DATA NASCIMENTO  NÃO  INFORMADA" + vbLf + vbLf +
                        "Anote: " +
                        Declara.CampoZero + "-" + xRow_CAD("nome"),
                        vbInformation,
                        "Mensagem 12220 - Lannelor - eSocial")
                    Erro_s2200 = Erro_s2200 + 1
                End If
                If Val(xRow_CAD("dataadmissao")) = 0 Then
                    ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("DATA ADMISSÃO  NÃO  INFORMADA" + vbLf + vbLf +
                        "Anote: " +
                        Declara.CampoZero + "-" + xRow_CAD("nome"),
                        vbInformation,
                        "Mensagem 12221 - Lannelor - eSocial")
                    Erro_s2200 = Erro_s2200 + 1
                End If
                writer.WriteElementString("cpfTrab", Declara.xRow_CAD("cpf")) '5
                ' Stored dates are yyyymmdd, and the three Mid slices rebuild them as yyyy-mm-dd,
                ' so 19850312 gives 1985-03-12. The last slice asks for four characters, but an
                ' eight-character date supplies only two.
                writer.WriteElementString("dtNascto", Mid(Declara.xRow_CAD("datanascimento"), 1, 4) & "-" &
                                                      Mid(Declara.xRow_CAD("datanascimento"), 5, 2) & "-" &
                                                      Mid(Declara.xRow_CAD("datanascimento"), 7, 4)) '5
                writer.WriteElementString("dtAdm", Mid(Declara.xRow_CAD("dataadmissao"), 1, 4) & "-" &
                                                   Mid(Declara.xRow_CAD("dataadmissao"), 5, 2) & "-" &
                                                   Mid(Declara.xRow_CAD("dataadmissao"), 7, 4)) '5
                ' ZeroAntes is called with width 6 and its result is read from Declara.CampoZero.
                ' It therefore has to be called again right before each use, as it is here,
                ' because later calls overwrite CampoZero.
                ZeroAntes(xRow_CAD("registro"), 6)
                writer.WriteElementString("matricula", Declara.CampoZero) '5
                ' Category 101 and natAtividade 1 are fixed, so every preliminary admission is
                ' sent with the same category and activity nature.
                writer.WriteElementString("codCateg", "101") '5
                writer.WriteElementString("natAtividade", "1") 'Urbano '5

                writer.WriteEndElement()

                ' These three calls close evtAdmPrelim, eSocial and evento in that order, matching
                ' the three opening calls above.
                writer.WriteEndElement() '3
                writer.WriteEndElement() '2
                writer.WriteEndElement() '1
                '-------------------------------------------------------------------------------------------------------
                ' Montagem do Array para geração do arquivo de Controle Mestre
                '-------------------------------------------------------------------------------------------------------
                Declara.ELww = Declara.ELww + 1

                ZeroAntes(xRow_CAD("registro"), 6)
                ' Each control entry is fixed-column text. It holds "2190=" plus the registro from
                ' column 1, eSocial_ID from column 51, and acesso from column 101. For example, an
                ' 11-character "2190=" plus six-character prefix gets 39 spaces before the ID.
                Declara.mWW(Declara.ELww) = "2190" & "=" & Declara.CampoZero ' Aqui tem o "=" 

                '> O "Acesso" é quem controla os nomes dos funcionários também
                Declara.mWW(Declara.ELww) = RTrim(Declara.mWW(Declara.ELww)) & Space(50 - Len(RTrim(Declara.mWW(Declara.ELww)))) & eSocial_ID '"acesso"

                ' Width 8 is applied to acesso here, so CampoZero now holds that value instead of
                ' the registro.
                ZeroAntes(xRow_eSocial("acesso"), 8)
                ' Space requires a non-negative count, so the text before each pad must stay
                ' within 50 and 100 characters.
                Declara.mWW(Declara.ELww) = RTrim(Declara.mWW(Declara.ELww)) & Space(100 - Len(RTrim(Declara.mWW(Declara.ELww)))) & Declara.CampoZero
            End If
        Next

        '-------------------------------------------------------------------------------------------------------
        writer.WriteEndDocument()
        Finally
        ' Closing in Finally releases the file handle, which lets the Kill calls below delete the
        ' file.
        writer.Close()
        End Try

        '---------------------------------------------------------------------------------------------------------------------------
        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False

        If mRemessa > 0 Then 'eSocial - Reinicializa contador de remessa
            MsgBox("XML S1900 - NÃO será Enviado",
                    vbCritical,
                    "Lannelor - eSocial")
            End
            Contador_2190 = -1
        End If

        ' When no event was accepted, the file has no events, so it is deleted.
        If Declara.Contador_2190 <= 0 Then
            Kill(Declara.Arquivo)
        Else
            ' Pending counts for the other tables hold back this batch. The file is deleted and
            ' the counter reset, so the new workers go out in a later remessa.
            If Declara.Contador_1005 > 0 Or Declara.Contador_1020 Or Declara.Contador_1030 > 0 Or Declara.Contador_1040 > 0 Or Declara.Contador_1050 > 0 Then
                Kill(Declara.Arquivo)
                Contador_2190 = 0
                MsgBox("Importante:  Temos remessa SIMPLICADA de Funcionários NOVOS" & vbLf &
                       "para enviar para o eSocial mas NÃO vamos mandar" & vbLf &
                       " agora pois outras informações novas de outras tabelas" & vbLf &
                       "foram enviadas e se os Novos Funcionários podem" & vbLf &
                       "precisar dessas informações" & vbLf & vbLf &
                       "Faça nova remessa depois que receber o retorno desses",
                       vbInformation,
                       "Mensagem 12003:  eSocial - Funcionários remeter depois")
            Else
                ' Only a kept S-2190 file advances step 8 of Mat_eSocial_Etapas.
                Declara.Mat_eSocial_Etapas(8) = Declara.Mat_eSocial_Etapas(8) + 1
            End If
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        ' The floor at 0 keeps the depth index from going negative if increments and decrements
        ' fall out of step.
        If Declara.ELLocal < 0 Then
            Declara.ELLocal = 0
        End If

    End Sub
End Module
