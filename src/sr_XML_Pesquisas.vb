' Searches one month's eSocial sent-event XML files for a company and layout to find events about
' one worker's CPF. For each match it reads the Tipo=5 response file to record the processing
' status, receipt and occurrences. Funcao_XML_IDs_Obter builds the month/company folder and a
' file-name pattern, and Funcao_XML_Arquivos turns them into the list of sent files. Each file is
' then loaded with its response counterpart. A file gives at most one eSocial_Classe_ID, and it is
' returned in the Collection only when its status ends above zero.
Option Explicit On
Imports System.IO
Imports System.Xml

Module sr_XML_Pesquisas

    ''' <summary>
    ''' Looks in folder_base &amp; yyyy\yyyy-mm\company\, so folder_base must end with a separator.
    ''' Status values set below are 80 for a CPF match whose response lacks cdResposta or
    ''' descResposta, 90 for no status element, 99 for an event without attributes, 101 or 201 from
    ''' cdResposta, 999 for any other code, 70 for no nrRecibo, and 5 for an error after the
    ''' response stage.
    ''' </summary>
    Public Function Funcao_XML_IDs_Obter(folder_base As String, ano As Integer, mes As Integer, layout As String, marticula As Integer, cpf As String) As Collection
        ' Coleta de informações dos ID de eventos  
        Dim resultado As New Collection
        Dim interrompe As Integer
        Dim IdEvento As String
        ' One object per file, shared by every matching event in it, so a later match overwrites
        ' earlier fields and keeps appending to the text fields.
        Dim Id As eSocial_Classe_ID
        Dim xpath1 As String = ".//*[local-name()='cpfTrab' or local-name()='cpfBenef']"
        Dim xpath2 As String = "//*[local-name()='evento']"
        Dim xpath3 As String = ".//*[local-name()='nmTrab']" 'nmTrab
        ' xml1 and xml5 are reused across files, and each Load replaces their previous content.
        Dim xml1 As New XmlDocument
        Dim xml5 As New XmlDocument
        Dim xn5, xn5x As XmlNode
        Dim xn1 As XmlNode

        ' Pads to 11 digits to match the XML text; cpf "123" becomes "00000000123", and a longer
        ' value keeps only its last 11 characters.
        Dim cpf_filename As String = Right("00000000000" + cpf, 11)
        ' With mes 3 the month part is "03", giving folder names like yyyy-03.
        Dim ano_mes As String = Format(ano, "0000") + "-" + Format(mes, "00")
        ' Only the first four characters of the shared Empresa_Atual value name the company folder
        ' and appear in the file pattern.
        Dim empresa As String = Mid(Empresa_Atual, 1, 4)
        '
        'Pastas com eventos
        Dim pasta_AnoMes As String = "*Empresa=" + Mid(Empresa_Atual, 1, 4) + "*Layout=S-" + layout + "*Tipo=1*.xml"

        ' Matches only folders named exactly yyyy-MM at any depth. The company folders are then
        ' searched recursively beneath each of them.
        ' The remittance folder of the month and company (Evita_DUP_eSocial_Nome_XML):
        ' folder_base\aaaa\aaaa-mm\eeee\.
        Dim pastas1 As String() = {folder_base & Format(ano, "0000") & "\" & ano_mes & "\"}
        ' Each array holds a single path, so these two loops run once.
        For Each pasta1 In pastas1
            Dim pastas2 As String() = {pasta1 & empresa & "\"}
            For Each pasta2 In pastas2
                'carrega cada evento do layout
                Dim arquivos As String() = Funcao_XML_Arquivos(pasta2, pasta_AnoMes)
                For Each arquivo In arquivos
                    Id = New eSocial_Classe_ID
                    Try
                        ' fase records how far processing got, so the Catch can tell a failure in
                        ' the sent file (1) from one in the response stage (5).
                        Id.fase = 1
                        '
                        Id.xml1_filename = arquivo
                        xml1.Load(arquivo)
                        '
                        For Each xno1 As XmlNode In xml1.SelectNodes(xpath2)
                            For Each xno2 As XmlNode In xno1.SelectNodes(xpath1)
                                If xno2.InnerText = cpf_filename Then
                                    Id.status = 80
                                    IdEvento = Nothing
                                    ' The first attribute of evento is taken as its Id, whatever
                                    ' its name.
                                    If xno1.Attributes.Count > 0 Then IdEvento = xno1.Attributes.Item(0).Value
                                    If IdEvento Is Nothing Then
                                        Id.status = 99
                                    Else
                                        Id.id = IdEvento
                                        '
                                        Id.fase = 5
                                        '
                                        interrompe = InStr(Id.xml1_filename, "Tipo=1")
                                        If interrompe > 0 Then
                                            ' Replaces everything from "Tipo=1" on; a name ending
                                            ' "Tipo=1-Lote.xml" becomes the same prefix plus
                                            ' "Tipo=5-Resposta2.xml".
                                            Id.xml5_filename = Mid(Id.xml1_filename, 1, interrompe - 1) + "Tipo=5-Resposta2.xml"
                                            xml5.Load(Id.xml5_filename)
                                            xn5 = xml5.SelectSingleNode(".//*[local-name()='status']")
                                            If xn5 Is Nothing Then
                                                Id.status = 90
                                            Else
                                                ' If either child is missing, status stays 80 and
                                                ' xml5_resposta is left unset.
                                                If xn5("cdResposta") Is Nothing Or xn5("descResposta") Is Nothing Then
                                                Else
                                                    Id.xml5_resposta = xn5("cdResposta").InnerText + ":" + xn5("descResposta").InnerText
                                                    '
                                                    If xn5("cdResposta").InnerText = 101 Then
                                                        Id.status = 101 ' Lote Enviado com sucesso
                                                    Else
                                                        If xn5("cdResposta").InnerText = 201 Then
                                                            Id.status = 201
                                                        Else
                                                            Id.status = 999
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            xn5 = xml5.SelectSingleNode(".//*[local-name()='dhRecepcao']")
                                            If xn5 IsNot Nothing Then
                                                Id.dhRecepcao = xn5.InnerText
                                            End If

                                            xn5 = xml5.SelectSingleNode(".//*[local-name()='protocoloEnvio']")
                                            If xn5 IsNot Nothing Then
                                                Id.protocolo = xn5.InnerText
                                            End If
                                            'Carrega dados da resposta 
                                            xn5x = xml5.SelectSingleNode("//*[@Id='" + IdEvento + "']")
                                            If xn5x IsNot Nothing Then
                                                Id.retorno_evento = xn5x.InnerXml
                                                xn1 = xn5x.SelectSingleNode(".//*[local-name()='cdResposta']")
                                                If xn1 IsNot Nothing Then
                                                    Id.xml5x_resposta += "Code=" + xn1.InnerText + " "
                                                End If
                                                xn1 = xn5x.SelectSingleNode(".//*[local-name()='descResposta']")
                                                If xn1 IsNot Nothing Then
                                                    Id.xml5x_resposta += "Desc=" + xn1.InnerText + " "
                                                End If
                                                xn1 = xn5x.SelectSingleNode(".//*[local-name()='nrRecibo']")
                                                If xn1 IsNot Nothing Then
                                                    Id.recibo = xn1.InnerText
                                                Else
                                                    ' A missing receipt overrides the batch status set
                                                    ' above with 70.
                                                    Id.status = 70
                                                End If
                                                ' Each occurrence needs tipo, codigo and descricao
                                                ' children; a missing one throws, and the Catch
                                                ' keeps the entry with status 5.
                                                For Each xn2 As XmlNode In xn5x.SelectNodes(".//*[local-name()='ocorrencia']")
                                                    Id.ocorrencias += "Ocorr: "
                                                    Id.ocorrencias += " Tipo:" + xn2("tipo").InnerText
                                                    Id.ocorrencias += " Codigo:" + xn2("codigo").InnerText
                                                    Id.ocorrencias += " Descricao:" + xn2("descricao").InnerText
                                                    Id.ocorrencias += "|"
                                                Next
                                            End If

                                        End If
                                    End If
                                End If
                            Next
                        Next
                    Catch ex As Exception
                        Id.catch_error = ex.Message
                        ' A failure while loading the sent file gives status 0, so that file is
                        ' left out of the result.
                        If Id.fase = 1 Then
                            Id.status = 0
                        Else
                            If Id.fase = 5 Then
                                Id.status = 5
                            Else
                                Id.status = 0
                            End If
                        End If
                    End Try
                    ' Files with no CPF match keep the status the new object started with, and
                    ' only values above zero are returned.
                    If Id.status > 0 Then
                        resultado.Add(Id)
                    End If
                    Id = Nothing
                Next
            Next
        Next
        Return resultado
    End Function

    ''' <summary>
    ''' The files wPasta + a name that fits wPadrao (wildcards * and ?): in the folder wPasta where it
    ''' is a folder (Windows); where the Windows path is a literal name (Linux) they are the files of
    ''' the working folder whose whole name fits, named as the program wrote them.
    ''' </summary>
    Public Function Funcao_XML_Arquivos(ByVal wPasta As String, ByVal wPadrao As String) As String()
        ' GetDirectoryName finds a directory part only when wPasta holds a separator of the
        ' running platform; the appended "x" keeps a trailing separator from being read as the
        ' whole path.
        If IO.Path.GetDirectoryName(wPasta & "x") <> "" Then
            ' A missing month or company folder yields an empty list, so the caller's loop simply
            ' does nothing.
            If Not IO.Directory.Exists(wPasta) Then Return New String() {}
            Return IO.Directory.GetFiles(wPasta, wPadrao)
        End If
        ' Entries here are bare names in the working folder, so Load in the caller resolves them
        ' from there, and the sort keeps the order stable; Like also treats # and [ ] in the
        ' pattern as special.
        Return IO.Directory.GetFiles(".").Select(Function(f) IO.Path.GetFileName(f)).Where(Function(f) f Like wPasta & wPadrao).OrderBy(Function(f) f).ToArray()
    End Function

End Module
