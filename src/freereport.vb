Public Class freereport
    Inherits System.Windows.Forms.Form
End Class
