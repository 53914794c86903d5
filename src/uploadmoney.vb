' Declares a Windows Forms form class that holds shared, form-level state: a small serial byte
' buffer, several OleDb and ODBC connection objects with their commands and readers, a large
' string table, and page counters. The only code here is the constructor and Dispose; every other
' member is a field that starts unset or at its default.
Imports System.Data.Odbc
Imports System.IO.Ports
Imports System.Globalization
Imports System.Resources
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class uploadmoney
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Dispose still runs if disposing the components throws.
        Try
            ' Components are released only on an explicit dispose, not during finalization, and
            ' only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents group1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label

    'RS232
    Dim bDataOut(4) As Byte '要傳送出去的資料
    Dim Chksum As Integer
    Dim Buf As String
    ''' <summary>
    ''' The bound of 4 gives five elements, indexed 0 to 4, as with bDataOut.
    ''' </summary>
    Dim Eater_NO(4) As Integer '記錄卡片的員工編號
    Dim Ban As String
    Dim senddata As String
    Dim Branch_ID As String

    ''' <summary>
    ''' The connection object is created with the form but is not opened, and no connection string
    ''' is set here.
    ''' </summary>
    Dim MDBConn As New OleDbConnection '聲明一個新的OleDbConnection對象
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
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    Dim bYYMMDD As String
    Dim eYYMMDD As String
    Dim CHYYMMDD As String
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim KindCoin As String
    Dim Kind As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult '確定視窗回應
    Dim RowList As Integer
    Dim SQL2Conn As New OdbcConnection
    Dim SQL2ConnCom As OdbcCommand
    Dim INtranet2Str As String
    Dim Listcheck As Integer
    Dim SQLConn As New OdbcConnection
    Dim SQLConnCom As OdbcCommand
    Dim INtranetStr As String
    Dim rs1 As OdbcDataReader
    Dim SQLxConn As New OdbcConnection
    Dim SQLxConnCom As OdbcCommand
    Dim LUseTime As String

    Dim tcol1 As Long
    Dim tcol2 As Long
    Dim tcol3 As Long
    Dim tcol4 As Long
    Dim tcol5 As Long
    Dim tcol6 As Long
    Dim tcol7 As Long
    Dim Unpri As Double
    Dim tcol8 As Long
    Dim tcol9 As Long
    Dim tcol10 As Long
    Dim tcol11 As Long
    Dim tcol12 As Long
    Dim tcol13 As Long
    Dim tcol14 As Long
    Dim NewTable As Boolean

    ''' <summary>
    ''' The bounds allocate 100001 by 21 string slots for every form instance, and each slot starts
    ''' as Nothing.
    ''' </summary>
    Dim PTdata(100000, 20) As String '紀錄資料庫撈出來的貨品名稱
    Dim TotalLines As Integer = 0 '總行數
    Dim Page As Integer = 0 '第幾頁
    Dim Count As Integer = 0 '總頁次
    ''' <summary>
    ''' Page size defaults to 50 lines; TotalLines, Page and Count start at zero.
    ''' </summary>
    Dim Lines As Integer = 50 '一頁有幾行

    Dim RM As Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As System.Drawing.Font
    Dim vbHead As System.Drawing.Font

    ''' <summary>
    ''' InitializeComponent must run here before any control field such as group1 is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
