Public Class boothreport
    Inherits System.Windows.Forms.Form
End Class
