' Binds three control events of this form (a check change, a print-preview load and a list gaining
' focus) to handlers with empty bodies.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Because of the Handles clause, this runs on every toggle of scoin, but it does nothing.
    ''' </summary>
    Private Sub scoin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scoin.CheckedChanged

    End Sub

    Private Sub sPrintPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sPrintPre.Load

    End Sub

    Private Sub dailylist_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dailylist.Enter

    End Sub
End Class
