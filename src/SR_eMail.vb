' Sends email with a file attached through System.Net.Mail, using SMTP with credentials and SSL,
' or a local relay. Page_Load reads module state that must already be set before it is called:
' F10CliN, FolhaUSU_Tipo, the FolhaUSU_DataI strings, the xRow_CAD row and wwsNew entries 11 and
' 111. Page_Load3 and Page_Load2 send fixed test messages.
Imports System.Net.Mail

Module SR_eMail

    Public Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim EmailUsu As String = ""
        Dim EmailDe As String = ""
        Dim EmailSen As String = ""

        ' Only when F10CliN equals 698 are the sender name, address and password filled in; any
        ' other value leaves all three empty.
        If F10CliN = 698 Then
            EmailUsu = "CLIENTE MODELO"
            EmailDe = "folha@clientemodelo.example"
            EmailSen = "<senha>"
        End If

        Dim GMUsu As String = ""
        Dim GMSenha As String = ""
        Dim GMDestino As String = ""
        Dim GMPorta As Integer = 0

        GMDestino = wwsNew(11)

        Dim EnvBB As String = ""
        If F10CliN = 698 Then
            ' For that case the port defaults to 587. Otherwise it stays 0 unless eMail_Porta
            ' supplies a value.
            GMPorta = 587
        End If
        ' The settings eMail_Servidor and eMail_Porta (app.config) name the server and its port when present.
        EnvBB = If(System.Configuration.ConfigurationManager.AppSettings("eMail_Servidor"), EnvBB)
        ' If falls back to the current value when the key is missing, so EnvBB stays empty and the
        ' port stays 587 or 0. Val turns non-numeric text into 0.
        GMPorta = Val(If(System.Configuration.ConfigurationManager.AppSettings("eMail_Porta"), CStr(GMPorta)))

        Dim GMAssunto As String = ""
        Dim Msg As String = ""
        If F10CliN = 698 Then
            If FolhaUSU_Tipo = "N" Then
                ' For a dd/mm/yyyy string, Mid from character 4 for 7 characters yields mm/yyyy. A
                ' FolhaUSU_Tipo other than N, A or 1 leaves the subject empty.
                GMAssunto = "CLIENTE MODELO:  Seu Contracheque do mes " + Mid(FolhaUSU_DataI_Barras, 4, 7)
            End If
            If FolhaUSU_Tipo = "A" Then
                ' Takes the first four characters of FolhaUSU_DataI.
                GMAssunto = "CLIENTE MODELO:  Seu Contracheque do Adiantamento do 13.Salário de " + Mid(FolhaUSU_DataI, 1, 4)
            End If
            If FolhaUSU_Tipo = "1" Then
                GMAssunto = "CLIENTE MODELO:  Seu Contracheque do 13.Salário de " + Mid(FolhaUSU_DataI, 1, 4)
            End If

        End If

        ' vbLf line breaks show as-is because the body is sent as plain text.
        Msg = "Olá " + xRow_CAD("nome") + vbLf + vbLf + vbLf + "Em anexo seu Contracheque"

        SubRot.Frm200_Mensagem1("email para " + Str(xRow_CAD("registro")) + " - " + xRow_CAD("nome"))

        Dim mail As New MailMessage()
        Dim attach As Attachment
        ' Opens the file named by wwsNew(111) as the attachment.
        attach = New Attachment(wwsNew(111))
        Try
        'create the attachment

        mail.From = New MailAddress("<" + EmailDe + ">")
        ' The angle brackets wrap the bare address, so MailAddress parses it as an address with no
        ' display name.
        mail.To.Add("<" + GMDestino + ">")

        mail.Priority = MailPriority.Normal

        mail.IsBodyHtml = False

        'Titulo
        mail.Subject = GMAssunto

        'Mensagem
        mail.Body = Msg

        'anexo
        mail.Attachments.Add(attach)

        ' ISO-8859-1 covers the accented Portuguese text in the subject and body.
        mail.SubjectEncoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
        mail.BodyEncoding = System.Text.Encoding.GetEncoding("ISO-8859-1")

        'create the SMTP client and provide it with credentials
        Dim smtp As New SmtpClient(EnvBB, GMPorta)

        smtp.Credentials = New System.Net.NetworkCredential(EmailDe, EmailSen)

        smtp.Host = EnvBB

        smtp.Port = GMPorta

        ' With SmtpClient, EnableSsl negotiates STARTTLS on the given port.
        smtp.EnableSsl = True

        Try

            smtp.Send(mail)

        Catch ex As Exception

            ' ZeroAntes is called first because the message box then reads CampoZero.
            ZeroAntes(xRow_CAD("registro"), 6)

            ' The failure is reported and swallowed, so the caller goes on after a failed send.
            MsgBox(CampoZero + " - " + xRow_CAD("nome"), MsgBoxStyle.Critical, "eMail NÃO ENVIADO")

        End Try

        Finally
        ' Disposing the message and the attachment releases the attached file, on success or
        ' failure.
        mail.Dispose()
        attach.Dispose()
        End Try
        ' Runs after cleanup, whether or not the send succeeded.
        Pausa(2)

    End Sub


    ''' <summary>
    ''' Sends a fixed test message with an HTML bold body and a fixed PDF to a fixed address over
    ''' port 587 with SSL. Any error text is shown to the user.
    ''' </summary>
    Public Sub Page_Load3(ByVal sender As Object, ByVal e As EventArgs)

        Dim EmailDe As String = ""
        Dim EmailUsu As String = ""
        Dim EmailSen As String = ""

        EmailUsu = "USUARIO TESTE"
        EmailDe = "usuario.teste@correio.example"
        EmailSen = "<senha>"


        Dim GMUsu As String = ""
        Dim GMSenha As String = ""
        Dim GMDestino As String = ""

        GMDestino = "usuario.teste@correio.example"

        Dim attach As Attachment

        Dim EnvBB As String = ""
        EnvBB = "smtp.clinicamodelo.example"

        Dim Assunto As String = "Assunto do Teste de envio de emails pelo Lannelor"
        Dim Mensagem As String = "Conteudo do teste de email pelo Lannelor"

        Dim mail As New MailMessage()

        attach = New Attachment("c:\001\TESTE_CONTRACHEQUE.pdf")
        'create the attachment

        mail.Attachments.Add(attach)

        mail.From = New MailAddress("<" + EmailDe + ">")
        mail.To.Add("<" + GMDestino + ">")

        mail.Priority = MailPriority.Normal

        mail.IsBodyHtml = True

        'Titulo
        mail.Subject = Assunto

        'Mensagem
        mail.Body = "<b>" + Mensagem + "</b>"

        mail.SubjectEncoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
        mail.BodyEncoding = System.Text.Encoding.GetEncoding("ISO-8859-1")

        'create the SMTP client and provide it with credentials
        Dim smtp As New SmtpClient(EnvBB, 587)

        smtp.Credentials = New System.Net.NetworkCredential(EmailDe, EmailSen)

        smtp.Host = EnvBB

        smtp.Port = 587

        smtp.EnableSsl = True

        Try

            smtp.Send(mail)
            MsgBox("eMail ENVIADO", MsgBoxStyle.Critical, "eMail ENVIADO")

        Catch ex As Exception


            MsgBox(ex.Message, MsgBoxStyle.Critical, "ERRO NO ENVIO")

        End Try

        mail.Dispose()

    End Sub

    ''' <summary>
    ''' Sends through a localhost relay with no credentials or SSL, on SmtpClient's default port.
    ''' From and To use the "Name &lt;address&gt;" form, so display names are kept. Subject and body
    ''' are encoded as UTF-8.
    ''' </summary>
    Public Sub Page_Load2(ByVal sender As Object, ByVal e As EventArgs)

        Dim mail As New MailMessage()

        'setting the sender's details.
        mail.From = New MailAddress("Lannelor - Testando <teste@empresa.example>")
        mail.To.Add("Recebendo <usuario.teste@correio.example>")

        mail.Priority = MailPriority.Normal

        mail.IsBodyHtml = True

        'Titulo
        mail.Subject = "Testando email para Clinica Modelo"
        mail.SubjectEncoding = System.Text.Encoding.UTF8

        'Mensagem
        mail.Body = "<b>Teste de envio de emails usando System.Net.Mail em VB.NET</b>"
        mail.BodyEncoding = System.Text.Encoding.UTF8

        Dim smtp As New SmtpClient()
        'Specify the server IIS uses as a relay to send emails.
        smtp.Host = "localhost"

        Try

            'send the message
            smtp.Send(mail)
            Call MSGBOX_ROTINA("0090", "e-mail de Teste enviado")

        Catch ex As Exception


            MsgBox(ex.Message, MsgBoxStyle.Critical, "ERRO NO ENVIO")

        End Try

        mail.Dispose()

    End Sub

End Module
