''' <summary>
''' Closing the help screen hands control back through shared globals. The back button sets Resposta
''' to 10801 and hides FrmHelpx, and the next timer tick reacts to that code. If Opcao asks for the
''' cost-centre structure, the tick pushes a step onto Opcao1, fills mParaForm and calls
''' Configura_FrmTexto. Printing copies every list row into mLinhas and opens FrmPRINTx.
''' </summary>
Public Class FrmHelp
    Private Sub cmdSaida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim mTexto As String = ""

        If (Resposta) = 10801 Then
            ' Clearing the code right away means later ticks skip this block until the back button
            ' sets 10801 again.
            Resposta = 0
            If (Opcao) = "IMPLANTANDO_05 = CC USA?" Then

            ElseIf (Opcao) = "IMPLANTANDO_05 = CC ESTRUTURA" Then
                ' ELop is raised before the write, so it always points at the newest Opcao1 entry.
                ELop = ELop + 1 : Opcao1(ELop) = "CC-ESTRUTURA"
                mParaForm(20) = "CAMPO1" : mParaForm(1) = "*" : mParaForm(2) = "400" : mParaForm(3) = "*" : mParaForm(4) = "*"
                mParaForm(11) = "Estrutura do Centro de Custo" : mParaForm(101) = mParaForm(11) : mParaForm(103) = 16
                Configura_FrmTexto(0)
            End If
        End If
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        Resposta = 10801
        HelpFlag = 0

        FrmHelpx.ListHelp.Items.Clear()
        FrmHelpx.Hide()
    End Sub

    Private Sub cmdImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click
        Cabec0 = 0
        Cabec1 = "Lannelor - Impressao da Tela de Ajuda"
        Cabec2 = "*" : Cabec3 = "*"

        Dim i As Long
        For i = 0 To (ListHelp.Items.Count - 1)
            ' Selecting each row makes ListHelp.Text return that row's text, which goes into
            ' mLinhas at ELmLinhas after Nova_Linha.
            ListHelp.SelectedIndex = CInt(i)
            Nova_Linha()
            mLinhas(ELmLinhas) = ListHelp.Text
        Next

        FrmPRINTx.Text = "Lannelor - Listagem da AJUDA"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmHelpx.Hide()
        mParaForm(400) = "N"
        FrmPRINTx.Show() : FrmPRINTx.Activate() : FrmPRINTx.Focus()
    End Sub
End Class
