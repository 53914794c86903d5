' Windows Forms form part wiring gcoin's check-state change to a handler.
Partial Public Class uploadmoney
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empty body: toggling gcoin triggers nothing here.
    ''' </summary>
    Private Sub gcoin_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles gcoin.CheckedChanged
    End Sub

End Class
