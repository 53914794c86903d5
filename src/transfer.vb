' Declares the instance state of the transfer form, one part of a designer-generated partial class
' whose only code is a constructor and a Dispose override. The fields cover the form's controls:
' labels, text boxes, buttons, a DataGridView, and a print preview, print dialog and two print
' documents. They also hold a five-byte command buffer with checksum fields, several OleDb and
' ODBC connections with their commands and readers, a large string table with paging counters, and
' fonts. Every other method of the class shares this form-level state, so values left in it
' persist from one use to the next unless reset.
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent creates them, so it runs first,
    ''' before anything touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Form still release its handle and child controls even if
        ' disposing the component container throws.
        Try
            ' The container is cleaned up only on explicit disposal (disposing is True) and only
            ' if it was ever created; during finalization, other managed objects must not be
            ' touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses bind event handlers to them;
    ''' assigning a new control to one of these fields moves the handlers to the new instance.
    ''' </summary>
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents dailylist As System.Windows.Forms.GroupBox
    Friend WithEvents Paycoin As System.Windows.Forms.DataGridView
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents sPrintPre As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' sPrintDoc and tPrintDoc are separate PrintDocument objects, so each raises its own PrintPage
    ''' events and needs its own handler.
    ''' </summary>
    Friend WithEvents sPrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents sPrintDia As System.Windows.Forms.PrintDialog
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents tPrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents csavetotal As System.Windows.Forms.TextBox
    Friend WithEvents bsavetotal As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Tday As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents nday As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents bctotal As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents credit As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label

    ''' <summary>
    ''' VB array bounds give the upper index, so this buffer has five bytes, indices 0 through 4.
    ''' </summary>
    Dim bDataOut(4) As Byte   '用來放入指令的Array
    Dim Chksum As Integer

    Private Buf As String

    ''' <summary>
    ''' As with bDataOut, this holds five integers, indices 0 to 4.
    ''' </summary>
    Dim Eater_NO(4) As Integer
    Dim Ban As String   '機台號碼
    Dim senddata As String
    Dim Branch_ID As String   '分店號碼

    '記錄資料庫物件及變數
    Dim MDBConn As New OleDb.OleDbConnection
    Dim MDBCom As OleDb.OleDbCommand
    Dim Mrs As OleDb.OleDbDataReader
    Dim MDBStr, SQL As String
    '記錄機台的預設參數
    Dim FL_NO As String
    Dim LogTime, LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    ''' <summary>
    ''' Like the other numeric fields, PressSTOP and TransferMON start at 0 until assigned.
    ''' </summary>
    Dim PressSTOP, TransferMON As Integer

    Dim Kindno As String '使用哪一種卡別

    '查詢SQL資料庫
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    '-----查詢時間資料庫

    '查詢時間
    Dim bYYMMDD, eYYMMDD As String
    Dim CHYYMMDD As String
    ''' <summary>
    ''' RfConn, SQL2Conn, SQLConn and SQLxConn are distinct ODBC connection objects, so each can
    ''' carry its own connection string and open state.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String

    Dim COM_Port As String
    Dim KindCoin As String
    Dim Kind As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RowList As Integer

    Dim NewTable As Boolean
    'RF卡存放資料SQL資料庫
    Dim SQL2Conn As New Odbc.OdbcConnection
    Dim SQL2ConnCom As Odbc.OdbcCommand
    Dim INtranet2Str As String
    Dim Listcheck As Integer


    ''-----電子錢包資料庫的設定
    Dim SQLConn As New Odbc.OdbcConnection
    Dim SQLConnCom As Odbc.OdbcCommand
    Dim INtranetStr As String
    ''-----吃到飽資料庫的設定
    Dim rs1 As Odbc.OdbcDataReader
    Dim SQLxConn As New Odbc.OdbcConnection
    Dim SQLxConnCom As Odbc.OdbcCommand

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
    ''' <summary>
    ''' The table has 100001 rows and 21 columns, 2,100,021 string slots allocated when the form is
    ''' constructed; every slot starts as Nothing.
    ''' </summary>
    Dim PTdata(100000, 20) As String
    ''' <summary>
    ''' TotalLines, Page and Count start at 0 and Lines at 50; as form-level fields they keep their
    ''' last values between uses unless reset.
    ''' </summary>
    Dim TotalLines As Integer = 0
    Dim Page As Integer = 0
    Dim Count As Integer = 0
    Dim Lines As Integer = 50

    ''' <summary>
    ''' The resource manager, culture and the four fonts are Nothing until assigned, so any code
    ''' drawing with them needs them set first.
    ''' </summary>
    Dim RM As System.Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As System.Drawing.Font
    Dim vbHead As System.Drawing.Font
    Dim PF As System.Drawing.Font
    Dim HeadPF As System.Drawing.Font

End Class
