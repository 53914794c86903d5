' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not implement and
' which cannot be had off Windows: the program's forms create an OleDbConnection each, and only
' tnmenu opens one, when ftp.mdb lies beside the program. Opening fails as it does on a machine
' without the provider. Compiled into the program only off Windows (src/RENVODOR.vbproj).
Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Public ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal ConnectionString As String)
            Me.ConnectionString = ConnectionString
        End Sub

        Public Sub Open()
            Throw New InvalidOperationException("The 'Microsoft.Jet.OLEDB.4.0' provider is not registered on the local machine.")
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Throw New InvalidOperationException("The connection is not open.")
        End Function

        Public Function ExecuteNonQuery() As Integer
            Throw New InvalidOperationException("The connection is not open.")
        End Function
    End Class

    Public Class OleDbDataReader
        Public Sub Close()
        End Sub
    End Class
End Namespace
