' Part of the transfer form that closes the form when Button3 is clicked and takes no action when
' gcoin changes.
Imports System.Data.SqlClient

Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub gcoin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles gcoin.CheckedChanged


    End Sub

End Class
