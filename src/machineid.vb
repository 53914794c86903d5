Public Class machineid
    Inherits System.Windows.Forms.Form
End Class
