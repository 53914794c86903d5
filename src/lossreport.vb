Public Class lossreport
    Inherits System.Windows.Forms.Form
End Class
