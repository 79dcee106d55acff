Partial Class FrmRegSel
    Inherits System.Windows.Forms.Form

End Class
