Partial Module sr_Diversos

    ''' <summary>
    ''' Esvazia as telas de informações do Acidente e da Doença para o eSocial (caixas de texto e
    ''' listas marcadas), para que o próximo afastamento comece com elas em branco.
    ''' </summary>
    Public Sub Limpa_FrmAfastaAcidente_Doenca()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = Limpa_FrmAfastaAcidente_Doenca"

        Dim wTela As System.Windows.Forms.Control
        For Each wTela In New System.Windows.Forms.Control() {FrmAfastaAcidentex, FrmAfastaDoencax}
            LimparTextBoxes(wTela)
            Limpa_Listas_Marcadas(wTela)
        Next
        wwsNew(74) = ""

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub Limpa_Listas_Marcadas(ByVal wContainer As System.Windows.Forms.Control)
        For Each wCtrl As System.Windows.Forms.Control In wContainer.Controls
            If TypeOf wCtrl Is CheckedListBox Then
                Dim wLista As CheckedListBox = DirectCast(wCtrl, CheckedListBox)
                For z As Integer = 0 To wLista.Items.Count - 1
                    wLista.SetItemChecked(z, False)
                Next
            End If
            If wCtrl.HasChildren Then Limpa_Listas_Marcadas(wCtrl)
        Next
    End Sub

    ''' <summary>
    ''' Lista em FrmFilex.ListFiles os arquivos da pasta escolhida (unidade + pasta das listas, ou
    ''' a pasta do caminho em TxtArquivo).
    ''' </summary>
    Public Sub FrmFile_Pesquisa_Arquivos()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "sr_Diversos = FrmFile_Pesquisa_Arquivos"

        Dim wPasta As String = FrmFilex.TxtArquivo.Text
        If wPasta <> "" And Not System.IO.Directory.Exists(wPasta) Then wPasta = System.IO.Path.GetDirectoryName(wPasta) & ""

        FrmFilex.ListFiles.Items.Clear()
        If wPasta <> "" AndAlso System.IO.Directory.Exists(wPasta) Then
            Try
                For Each wArquivo As String In System.IO.Directory.GetFiles(wPasta)
                    FrmFilex.ListFiles.Items.Add(System.IO.Path.GetFileName(wArquivo))
                Next
            Catch ex As UnauthorizedAccessException
                FrmFilex.lblMotivo.Text = "Sem acesso à pasta " & wPasta
            End Try
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
