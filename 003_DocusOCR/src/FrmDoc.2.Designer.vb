Partial Class FrmDoc
    Inherits System.Windows.Forms.Form

End Class
