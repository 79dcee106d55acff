Partial Module SR_Show

    ''' <summary>
    ''' Ajuda do campo em que o usuário está (LocalHelp): os textos de tabhelpcampo com esse código
    ''' vão para FrmHelpx.ListHelp, uma linha por registro, na ordem da sequência.  Sem texto
    ''' cadastrado a tela mostra o aviso.
    ''' </summary>
    Public Sub SR_HELP()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Show = SR_HELP"

        Dim z As Integer
        SQLTEXTO = "SELECT * FROM tabhelpcampo WHERE codigo = ? ORDER BY sequencia"
        ACCESS_DATASET(SQLTEXTO, "tabhelpcampo", "lannelorx", Trim(LocalHelp & ""))

        FrmHelpx.ListHelp.Items.Clear()
        FrmHelpx.Text = "Lannelor - Ajuda"
        If xTabHelpCampo Is Nothing OrElse xTabHelpCampo.Rows.Count = 0 Then
            FrmHelpx.ListHelp.Items.Add("Ajuda deste campo (" & Trim(LocalHelp & "") & ") ainda não cadastrada.")
            FrmHelpx.ListHelp.Items.Add("Em caso de dúvida chame o nosso Suporte.")
        Else
            For z = 0 To xTabHelpCampo.Rows.Count - 1
                xRow_HelpCampo = xTabHelpCampo.Rows(z)
                FrmHelpx.ListHelp.Items.Add(xRow_HelpCampo("texto") & "")
            Next
        End If
        FrmHelpx.Visible = True
        FrmHelpx.Show()
        FrmHelpx.Focus()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
