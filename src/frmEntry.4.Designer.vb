Partial Class frmEntry
    Inherits System.Windows.Forms.Form

End Class
