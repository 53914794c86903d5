' Adds two event handlers with empty bodies to the uploadmoney form, so they change no state.
Partial Public Class uploadmoney
    Inherits System.Windows.Forms.Form

    Private Sub newsec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newsec.CheckedChanged

    End Sub

    Private Sub group1_Enter(sender As System.Object, e As System.EventArgs)

    End Sub

End Class
