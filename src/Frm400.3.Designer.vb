Partial Class Frm400
    Inherits System.Windows.Forms.Form

End Class
