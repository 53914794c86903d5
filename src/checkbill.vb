' Holds the shared state of the checkbill class: byte and string buffers, OleDb and ODBC
' connection objects with their commands and readers, fourteen Long amount totals, a large string
' table with page counters, and resource, culture and font fields for multilingual text. The
' constructor only runs InitializeComponent.
Imports System
Imports System.IO.Ports
Imports System.Text.Encoding
Imports System.Math
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports System.Resources
Imports System.Globalization

Partial Public Class checkbill

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds five bytes, indices 0 to 4.
    ''' </summary>
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    ''' <summary>
    ''' Five integers, indices 0 to 4, all starting at zero.
    ''' </summary>
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim Branch_ID As String
    ''' <summary>
    ''' Created without a connection string, so ConnectionString must be set before Open is called.
    ''' </summary>
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim FL_NO As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception

    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Kindno As String
    ''' <summary>
    ''' Like every ODBC connection here, it is constructed empty and needs its connection string
    ''' before opening.
    ''' </summary>
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim bYYMMDD As String
    Dim eYYMMDD As String
    Dim CHYYMMDD As String
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim KindCoin As String
    Dim Kind As String
    Dim KNo As Integer
    '-------列表顯示
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RowList As Integer
    Dim SQL2Conn As New Odbc.OdbcConnection
    Dim SQL2ConnCom As Odbc.OdbcCommand
    Dim INtranet2Str As String
    Dim Listcheck As Integer
    Dim SQLConn As New Odbc.OdbcConnection
    Dim SQLConnCom As Odbc.OdbcCommand
    Dim INtranetStr As String
    Dim rs1 As Odbc.OdbcDataReader
    Dim SQLxConn As New Odbc.OdbcConnection
    Dim SQLxConnCom As Odbc.OdbcCommand
    Dim LUseTime As String


    '----金額總計
    Dim tcol1 As Long
    Dim tcol2 As Long
    Dim tcol3 As Long
    Dim tcol4 As Long
    Dim tcol5 As Long
    Dim tcol6 As Long
    Dim tcol7 As Long
    Dim tcol8 As Long
    Dim tcol9 As Long
    Dim tcol10 As Long
    Dim tcol11 As Long
    Dim tcol12 As Long
    Dim tcol13 As Long
    Dim tcol14 As Long

    ''' <summary>
    ''' Allocated with the instance as 100001 rows by 21 columns of strings, all Nothing at first.
    ''' </summary>
    Dim PTdata(100000, 20) As String
    Dim TotalLines As Integer = 0
    Dim Page As Integer = 0 '頁數
    Dim Count As Integer = 0
    Dim Lines As Integer = 50 '每頁50行

    '多國語言部份
    Dim RM As ResourceManager
    Dim CI As CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font

    ''' <summary>
    ''' Field initializers such as the New connections run before this body, so they already exist
    ''' when the designer controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
