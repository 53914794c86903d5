Partial Class checkbill
    Inherits System.Windows.Forms.Form

End Class
