' Wires handlers on the transfer form to a checked-state change on scoin, the Load of sPrintPre
' and the Enter of dailylist; each returns at once.
Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    Private Sub scoin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scoin.CheckedChanged

    End Sub
    Private Sub sPrintPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sPrintPre.Load

    End Sub
    Private Sub dailylist_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dailylist.Enter

    End Sub

End Class
