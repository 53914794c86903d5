Public Class atmreport
    Inherits System.Windows.Forms.Form
End Class
