Partial Class frmTestProcess
    Inherits System.Windows.Forms.Form

End Class
