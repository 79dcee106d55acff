Partial Module SR_eMail

    ''' <summary>
    ''' Envia um e-mail com o assunto wAssunto para wDestino, com as linhas mWW(1) a mWW(EL) no
    ''' corpo (em HTML quando as linhas já trazem &lt;BR&gt;, senão texto de largura fixa).  O
    ''' servidor vem das configurações do programa (appSettings eMail_Servidor, eMail_Porta,
    ''' eMail_Usuario, eMail_Senha, eMail_Remetente e eMail_SSL).  Um envio que falha avisa e deixa
    ''' ERRO = "E".  Sem configuração: localhost, porta 2575 (a de Page_Load).
    ''' </summary>
    Public Sub eMail_Envio(ByVal wAssunto As String, ByVal wDestino As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_eMail = eMail_Envio"

        Dim wConfig As System.Collections.Specialized.NameValueCollection = System.Configuration.ConfigurationManager.AppSettings
        Dim wServidor As String = wConfig("eMail_Servidor") & ""
        Dim wPorta As Integer = CInt(Val(wConfig("eMail_Porta") & ""))
        Dim wUsuario As String = wConfig("eMail_Usuario") & ""
        Dim wSenha As String = wConfig("eMail_Senha") & ""
        Dim wRemetente As String = wConfig("eMail_Remetente") & ""
        Dim wCorpo As New System.Text.StringBuilder
        Dim wHTML As Boolean = False
        Dim z As Integer

        If wServidor = "" Then wServidor = "localhost"
        If wPorta = 0 Then wPorta = 2575
        If wRemetente = "" Then wRemetente = IIf(wUsuario.Contains("@"), wUsuario, "lannelor@localhost")

        For z = 1 To EL
            If InStr(UCase(mWW(z) & ""), "<BR>") > 0 Then wHTML = True
            wCorpo.Append(mWW(z) & "")
            If InStr(UCase(mWW(z) & ""), "<BR>") = 0 Then wCorpo.Append(vbCrLf)
        Next

        Try
            Using wMensagem As New System.Net.Mail.MailMessage(wRemetente, Trim(wDestino))
                wMensagem.Subject = wAssunto
                wMensagem.SubjectEncoding = System.Text.Encoding.UTF8
                wMensagem.BodyEncoding = System.Text.Encoding.UTF8
                wMensagem.IsBodyHtml = True
                If wHTML Then
                    wMensagem.Body = wCorpo.ToString()
                Else
                    wMensagem.Body = "<pre>" & System.Net.WebUtility.HtmlEncode(wCorpo.ToString()) & "</pre>"
                End If
                Using wSMTP As New System.Net.Mail.SmtpClient(wServidor, wPorta)
                    wSMTP.EnableSsl = (UCase(wConfig("eMail_SSL") & "") = "S")
                    If wUsuario <> "" Then wSMTP.Credentials = New System.Net.NetworkCredential(wUsuario, wSenha)
                    wSMTP.Send(wMensagem)
                End Using
            End Using
            Frm200_Mensagem1("e-mail enviado para " & wDestino)
        Catch ex As Exception
            ERRO = "E"
            MsgBox("e-mail para " & wDestino & " NÃO enviado" & vbLf & vbLf & ex.Message, MsgBoxStyle.Critical, "Mensagem 19513: " & wAssunto)
        End Try

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The message to the support ("Preciso de SUPORTE", "Suporte: Enviar Mensagem"): the client,
    ''' the company, the payroll, the user and the text typed, to the support's address.
    ''' </summary>
    Public Sub eMail_Suporte(ByVal wTexto As String)
        EL = 0
        EL += 1 : mWW(EL) = "Cliente Lannelor: " & F10Cliente & "   Empresa: " & Empresa_Atual
        EL += 1 : mWW(EL) = "Folha: " & RTrim(Frm200x.LBLFolhaAtual.Text) & "   Versão: " & Versao_Prog
        If xRow_USU IsNot Nothing Then EL += 1 : mWW(EL) = "Usuário: " & RTrim(xRow_USU("login") & "")
        EL += 1 : mWW(EL) = ""
        For Each wLinha As String In Split(Replace(wTexto, vbCr, ""), vbLf)
            EL += 1 : mWW(EL) = wLinha
        Next
        Call eMail_Envio("Lannelor - SUPORTE para o Cliente " & F10Cliente, "suporte@atualizacao-sistema.example")
    End Sub

End Module
