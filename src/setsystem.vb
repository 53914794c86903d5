Public Class setsystem
    Inherits System.Windows.Forms.Form
End Class
