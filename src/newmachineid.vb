Public Class newmachineid
    Inherits System.Windows.Forms.Form
End Class
