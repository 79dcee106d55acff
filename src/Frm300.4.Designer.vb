Partial Class Frm300
    Inherits System.Windows.Forms.Form

End Class
