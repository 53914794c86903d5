Public Class adjout
    Inherits System.Windows.Forms.Form
End Class
