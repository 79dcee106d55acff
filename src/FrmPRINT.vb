''' <summary>
''' Janela de Impressão dos Relatórios. ListPrint mostra as linhas (Preenche_FrmPrint) e
''' PrintDoc1 imprime, página a página, as linhas que ela guardou de mLinhas (Linhas_Impressao: a
''' volta à Tela Principal esvazia mLinhas antes da impressão) com Qtd_Linhas_Papel linhas por
''' página (". ." na coluna 121 quebra a página) e, na primeira página, o desenho posicionado
''' (mRetangulos, mPrtLineXY e mPrtTexto, em 1/100 de polegada).
''' </summary>
Partial Public Class FrmPRINT
    Inherits Form

    Private wProximaLinha As Integer
    Private wPaginaImpressa As Integer
    Private wFonteFator As Single = 1
    Public Linhas_Impressao As New List(Of String)

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        Try
            PrintDoc1.Print()
        Catch ex As Exception
            MsgBox("Impressão NÃO realizada:" & vbLf & vbLf & ex.Message, vbCritical + vbOKOnly, "Lannelor - Impressão")
        End Try
    End Sub

    ' mParaForm(400) = "200" volta à Tela Principal; os outros valores voltam para a tela que
    ' chamou a impressão, que continua aberta e cuja próxima listagem começa sem estas linhas.
    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Hide()
        ELmLinhas = 0
        If mParaForm(400) = "200" Then Call Load_Frm200()
    End Sub

    Private Sub PrintDoc1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc1.BeginPrint
        wProximaLinha = 1
        wPaginaImpressa = 0
        PrintDoc1.DefaultPageSettings.Landscape = chkPaisagem.Checked
        PrintDoc1.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(30, 30, 30, 30)
    End Sub

    Private Sub PrintDoc1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc1.PrintPage
        Dim g As Graphics = e.Graphics
        ' Mono (libgdiplus on cairo) places printed text in points whatever PageUnit says and draws
        ' a font of n points at n x (screen dpi / 72): the page is drawn in points scaled to 1/100
        ' of an inch, and the font sizes are corrected to match.
        wFonteFator = 1
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            g.PageUnit = GraphicsUnit.Point
            g.ScaleTransform(0.72F, 0.72F)
            Using wBmp As New Bitmap(1, 1), wTela As Graphics = Graphics.FromImage(wBmp)
                wFonteFator = CSng(100 / wTela.DpiY)
            End Using
        End If
        wPaginaImpressa += 1
        If wPaginaImpressa = 1 Then Desenho_Posicionado(g)

        Dim wLimite As Integer = Qtd_Linhas_Papel
        If wLimite <= 0 Then wLimite = 95
        Dim wArea As Rectangle = e.MarginBounds
        Dim wAltura As Single = CSng(wArea.Height / wLimite)
        ' Letra que cabe na altura da linha e em 132 colunas (Courier: largura = 0,6 da altura).
        Dim wTamanho As Single = CSng(Math.Min(wAltura * 0.72 / 1.15, wArea.Width * 0.72 / (132 * 0.6)))
        Dim wLinha As Integer = 0

        Do While wProximaLinha <= Linhas_Impressao.Count
            Dim wTexto As String = Linhas_Impressao(wProximaLinha - 1)
            If Nova_Pagina(wTexto) Then
                wProximaLinha += 1
                If wLinha > 0 Then Exit Do
                Continue Do
            End If
            If wLinha >= wLimite Then Exit Do

            ' Controle da coluna 201: 201-202 tamanho da letra, 203-209 cor, 210 "B" negrito,
            ' 211-217 "TXT 001" = texto posicionado em x (231-235) e y (236-240).
            Dim wControle As String = Mid(wTexto, 201)
            Dim wFonteTam As Single = wTamanho
            If Val(Mid(wControle, 1, 2)) > 0 Then wFonteTam = CSng(Val(Mid(wControle, 1, 2)))
            Dim wEstilo As FontStyle = FontStyle.Regular
            If Mid(wControle, 10, 1) = "B" Then wEstilo = FontStyle.Bold
            Dim wCor As String = UCase(Trim(Mid(wControle, 3, 7)))

            Using wFonte As New Font(FontFamily.GenericMonospace, wFonteTam * wFonteFator, wEstilo), wPincel As New SolidBrush(Cor_Impressao(wCor))
                If Mid(wControle, 11, 7) = "TXT 001" Then
                    g.DrawString(RTrim(Mid(wTexto, 1, 200)), wFonte, wPincel, CSng(Val(Mid(wControle, 31, 5))), CSng(Val(Mid(wControle, 36, 5))))
                Else
                    If wCor <> "WHITE" Then g.DrawString(RTrim(Mid(wTexto, 1, 200)), wFonte, wPincel, wArea.Left, wArea.Top + wLinha * wAltura)
                    wLinha += 1
                End If
            End Using
            wProximaLinha += 1
        Loop

        ' Marcas de quebra no fim da lista não abrem página em branco.
        Do While wProximaLinha <= Linhas_Impressao.Count AndAlso Nova_Pagina(Linhas_Impressao(wProximaLinha - 1))
            wProximaLinha += 1
        Loop
        e.HasMorePages = wProximaLinha <= Linhas_Impressao.Count
    End Sub

    Private Function Nova_Pagina(wTexto As String) As Boolean
        Return Mid(wTexto, 121, 3) = SR_Print.Marca_Nova_Pagina AndAlso Trim(Mid(wTexto, 1, 120)) = ""
    End Function

    Private Function Cor_Impressao(wCor As String) As Color
        Dim wCorDesenho As Color = Color.FromName(wCor)
        If wCor = "" OrElse Not wCorDesenho.IsKnownColor Then Return Color.Black
        Return wCorDesenho
    End Function

    ' Retângulos (x, y, largura, altura), linhas (x1, y1, x2, y2) e textos posicionados. Texto
    ' "V" é escrito de baixo para cima, girado no ponto mPrtTranslacao: mPrtXY(,1) é a distância
    ' à esquerda desse ponto e mPrtXY(,2) o deslocamento ao longo do texto, que fica centrado.
    Private Sub Desenho_Posicionado(g As Graphics)
        For i As Integer = 1 To Print_RET
            g.DrawRectangle(Pens.Black, mRetangulos(i, 1), mRetangulos(i, 2), mRetangulos(i, 3), mRetangulos(i, 4))
        Next
        For i As Integer = 1 To Print_LINE
            g.DrawLine(Pens.Black, mPrtLineXY(i, 1), mPrtLineXY(i, 2), mPrtLineXY(i, 3), mPrtLineXY(i, 4))
        Next
        For i As Integer = 1 To Print_TXT
            Dim wTamanho As Single = mPrtFonteTAM(i)
            If wTamanho <= 0 Then wTamanho = 8
            Using wFonte As New Font(FontFamily.GenericSansSerif, wTamanho * wFonteFator), wPincel As New SolidBrush(Cor_Impressao(UCase(Trim(mPrtColor(i) & ""))))
                Dim wTexto As String = mPrtTexto(i) & ""
                If UCase(mPrtSentido(i) & "") = "V" Then
                    Dim wEstado As Drawing2D.GraphicsState = g.Save()
                    g.TranslateTransform(mPrtTranslacao(i, 1), mPrtTranslacao(i, 2))
                    g.RotateTransform(-90)
                    g.DrawString(wTexto, wFonte, wPincel, mPrtXY(i, 2) - g.MeasureString(wTexto, wFonte).Width / 2, -mPrtXY(i, 1))
                    g.Restore(wEstado)
                Else
                    g.DrawString(wTexto, wFonte, wPincel, mPrtXY(i, 1), mPrtXY(i, 2))
                End If
            End Using
        Next
    End Sub

End Class
