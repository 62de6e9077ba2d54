Partial Class frmVersaTab
    Inherits System.Windows.Forms.Form

End Class
