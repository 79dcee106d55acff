Partial Class FrmES2500
    Inherits System.Windows.Forms.Form

End Class
