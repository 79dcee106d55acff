' Handles clicks on chk404: checking it records "FRM400" in the next Opcao1 slot and opens
' FrmData2x at its start date, while unchecking shows the FolhaUSU date range in lbl404b.
Partial Public Class Frm400

    Inherits System.Windows.Forms.Form

    Private Sub chk404_Click(sender As Object, e As EventArgs) Handles chk404.Click
        If chk404.CheckState = CheckState.Checked Then
            ' ELop is raised before the write, so the entry lands in a new slot.
            ELop = ELop + 1
            Opcao1(ELop) = "FRM400"
            FrmData2x.Show()
            FrmData2x.txtData2_DataI.Focus()
        Else
            Frm400x.lbl404b.Text = FolhaUSU_DataI_Barras & " a " & FolhaUSU_DataF_Barras
            ' For the two eSocial remittance options, the label is cleared after the range is
            ' written.
            If Opcao = "ESOCIAL_LISTAGEM_REMESSAS" Or Opcao = "ESOCIAL_EXCLUSAO_MANUAL_REMESSA" Then Frm400x.lbl404b.Text = ""
        End If
    End Sub

End Class
