<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class newtransfer
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer
    Friend WithEvents dailylist As System.Windows.Forms.GroupBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents nday As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Tday As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents csavetotal As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents bsavetotal As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Paycoin As System.Windows.Forms.DataGridView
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bdd As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents byy As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents bmm As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gcoin As System.Windows.Forms.RadioButton
    Friend WithEvents scoin As System.Windows.Forms.RadioButton
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents group1 As System.Windows.Forms.GroupBox
    Friend WithEvents bctotal As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents bfreeout As System.Windows.Forms.TextBox
    Friend WithEvents closs As System.Windows.Forms.TextBox
    Friend WithEvents cfreeout As System.Windows.Forms.TextBox
    Friend WithEvents bloss As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents bnewout As System.Windows.Forms.TextBox
    Friend WithEvents cnewin As System.Windows.Forms.TextBox
    Friend WithEvents cnewout As System.Windows.Forms.TextBox
    Friend WithEvents bnewin As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents userid As System.Windows.Forms.TextBox
    Friend WithEvents label100 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents bmachout As System.Windows.Forms.TextBox
    Friend WithEvents cmachin As System.Windows.Forms.TextBox
    Friend WithEvents cmachout As System.Windows.Forms.TextBox
    Friend WithEvents bmachin As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents batmout As System.Windows.Forms.TextBox
    Friend WithEvents batmin As System.Windows.Forms.TextBox
    Friend WithEvents catmin As System.Windows.Forms.TextBox
    Friend WithEvents catmout As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btrueout As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents bboothout As System.Windows.Forms.TextBox
    Friend WithEvents cboothout As System.Windows.Forms.TextBox
    Friend WithEvents bboothin As System.Windows.Forms.TextBox
    Friend WithEvents cboothin As System.Windows.Forms.TextBox
    Friend WithEvents ctrueout As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ctotal As System.Windows.Forms.TextBox
    Friend WithEvents btotal As System.Windows.Forms.TextBox
    Friend WithEvents ccoinin As System.Windows.Forms.TextBox
    Friend WithEvents overtime As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents bcoinin As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents credit As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents sPrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents sPrintPre As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents sPrintDia As System.Windows.Forms.PrintDialog
    Friend WithEvents tPrintDoc As System.Drawing.Printing.PrintDocument

    Private bDataOut(4) As Byte
    Private Chksum As Integer
    Private Buf As String
    Private Eater_NO(4) As Integer
    Private Ban As String
    Private senddata As String
    Private Branch_ID As String
    Private MDBConn As New System.Data.OleDb.OleDbConnection
    Private MDBCom As System.Data.OleDb.OleDbCommand
    Private Mrs As System.Data.OleDb.OleDbDataReader
    Private MDBStr As String
    Private SQL As String
    Private FL_NO As String
    Private LogTime As String
    Private LogDay As String
    Private Checksum As Long
    Private myerror As Exception
    Private PressSTOP As Integer
    Private TransferMON As Integer
    Private Kindno As String
    Private WinGiftConn As New System.Data.Odbc.OdbcConnection
    Private WinGiftConnCom As System.Data.Odbc.OdbcCommand
    Private WinGiftStr As String
    Private rs As System.Data.Odbc.OdbcDataReader
    Private bYYMMDD As String
    Private eYYMMDD As String
    Private CHYYMMDD As String
    Private RfConn As New System.Data.Odbc.OdbcConnection
    Private RFConnCom As System.Data.Odbc.OdbcCommand
    Private RFreaderStr As String
    Private COM_Port As String
    Private KindCoin As String
    Private Kind As String
    Private KNo As Integer
    Private NewRow As Boolean
    Private Result As MsgBoxResult
    Private RowList As Integer
    Private NewTable As Boolean
    Private SQL2Conn As New System.Data.Odbc.OdbcConnection
    Private SQL2ConnCom As System.Data.Odbc.OdbcCommand
    Private INtranet2Str As String
    Private Listcheck As Integer
    Private SQLConn As New System.Data.Odbc.OdbcConnection
    Private SQLConnCom As System.Data.Odbc.OdbcCommand
    Private INtranetStr As String
    Private rs1 As System.Data.Odbc.OdbcDataReader
    Private SQLxConn As New System.Data.Odbc.OdbcConnection
    Private SQLxConnCom As System.Data.Odbc.OdbcCommand
    Private LUseTime As String
    Private tcol1 As Long
    Private tcol2 As Long
    Private tcol3 As Long
    Private tcol4 As Long
    Private tcol5 As Long
    Private tcol6 As Long
    Private tcol7 As Long
    Private Unpri As Double
    Private tcol8 As Long
    Private tcol9 As Long
    Private tcol10 As Long
    Private tcol11 As Long
    Private tcol12 As Long
    Private tcol13 As Long
    Private tcol14 As Long
    Private PTdata(100000, 20) As String
    Private TotalLines As Integer = 0
    Private Page As Integer = 0
    Private Count As Integer = 0
    Private Lines As Integer = 50
    Private RM As System.Resources.ResourceManager
    Private CI As System.Globalization.CultureInfo
    Private vbFP As Font
    Private vbHead As Font
    Private PF As Font
    Private HeadPF As Font
End Class
