''' <summary>
''' Lists edit-flagged money records from an ODBC data source in the Grid2 grid for a date range and
''' coin kind. On load, both range ends are set to today and the query runs at once; Button1 re-runs
''' it with the dates typed by the user. Both paths fill the grid the same way: each row gets a cash
''' or token label, in English or Chinese, marked with "#" when the record is flagged, followed by
''' 16 raw columns. The connection strings come from tnmenu, and each run opens its own connection
''' and closes it when done.
''' </summary>
Public Class editlist
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim MDBConn As New OleDb.OleDbConnection
    Dim MDBCom As OleDb.OleDbCommand
    Dim Mrs As OleDb.OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim Branch_ID As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Kindno As Integer
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim bYYMMDD As String
    Dim eYYMMDD As String
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim KindCoin As String
    Dim Kind As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim NewTable As Boolean
    Dim DColor As New DataGridViewCellStyle
    Dim xYYMMDD As String
    Dim user_id As String
    Dim SQL2Conn As New Odbc.OdbcConnection
    Dim SQL2ConnCom As Odbc.OdbcCommand
    Dim INtranet2Str As String
    Dim PTdata(100000, 20) As String
    Dim TotalLines As Integer = 0
    Dim Page As Integer = 0
    Dim Count As Integer = 0
    Dim Lines As Integer = 50
    Dim RowList As Integer = 0
    Dim RT As Integer
    Dim TNMTotal As Long
    Dim tRowList As Integer
    Dim RM As System.Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As System.Drawing.Font
    Dim vbHead As System.Drawing.Font

    Private Sub editlist_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        RM = New System.Resources.ResourceManager("RENVODOR.editlist", System.Reflection.Assembly.GetExecutingAssembly)
        NewTable = tnmenu.New_Table
        ' KindCoin is "" when scoin is checked and "*" otherwise, and the query matches it exactly
        ' against the kindcoin column.
        If scoin.Checked = True Then KindCoin = "" Else KindCoin = "*"
        ' Str puts a leading space before a positive number, and Trim removes it. Right("00" + n,
        ' 2) zero-pads month and day, so March gives "003" and then "03".
        eyy.Text = Trim(Str(DateAndTime.Year(Today)))
        emm.Text = Microsoft.VisualBasic.Right("00" + Trim(Str(DateAndTime.Month(Today))), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" + Trim(Str(DateAndTime.Day(Today))), 2)
        DColor.ForeColor = Color.White
        DColor.BackColor = Color.Red
        byy.Text = Trim(Str(DateAndTime.Year(Today)))
        bmm.Text = Microsoft.VisualBasic.Right("00" + Trim(Str(DateAndTime.Month(Today))), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" + Trim(Str(DateAndTime.Day(Today))), 2)
        user_id = Wordback.WordShow.Text
        ' The dates are built as yyyy-mm-dd text, for example "2024-03-05", so BETWEEN on vdate
        ' works in calendar order only if vdate holds the same format.
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text
        INtranet2Str = tnmenu.INtraNet2_Str
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        ' A row is selected only if its vdate is in the range, overtime is non-empty, kindcoin
        ' equals KindCoin and editok is '1'. Rows are ordered by vdate.
        SQL = "select * from money where vdate between '" & bYYMMDD & "' and '" & eYYMMDD & "' and overtime<>'' and kindcoin='" & KindCoin & "' and editok='1' order by vdate "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Grid2.Rows.Clear()
        KNo = 0
        Do While rs.Read()
            ' A cash value of "1" means cash and anything else means token. The label is English
            ' only when Lang_X is "E".
            If rs("cash") = "1" Then
                Kind = "CASH"
                If tnmenu.Lang_X <> "E" Then Kind = "現金"
            Else
                Kind = "TOKEN"
                If tnmenu.Lang_X <> "E" Then Kind = "代幣"
            End If
            ' A ban value of 1 appends "#" to the label, for example "CASH#".
            If rs("ban") = 1 Then Kind = Kind & "#"
            ' These 17 values must stay in the same order as Grid2's columns, because Rows.Add
            ' fills the cells by position.
            Grid2.Rows.Add(Kind, rs("vdate"), rs("machno"), rs("machser"), rs("machine"), rs("begmeter"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("editok"), rs("cash"), rs("unpri"), rs("bi1range"), rs("userid"), rs("coinno"), rs("dataser"))
        Loop
        Finally
        If rs IsNot Nothing Then rs.Close()
        RfConn.Close()
        End Try
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' If the connection is still open, a query is already under way, so the click is ignored
        ' rather than starting a second one.
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If scoin.Checked = True Then KindCoin = "" Else KindCoin = "*"
        byy.Text = Trim(Str(byy.Text))
        ' Trim before padding lets both "3" and " 3" become "03", while "12" stays "12".
        bmm.Text = Microsoft.VisualBasic.Right("00" + Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" + Trim(bdd.Text), 2)
        eyy.Text = Trim(Str(eyy.Text))
        emm.Text = Microsoft.VisualBasic.Right("00" + Trim(emm.Text), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" + Trim(edd.Text), 2)

        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text
        Grid2.Rows.Clear()

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        ' The ODBC provider binds "?" markers by position and ignores parameter names, so the
        ' three AddWithValue calls must stay in the order bdate, edate, kindcoin.
        SQL = "select * from money where vdate between ? and ? and overtime<>'' and kindcoin=? and editok='1' order by vdate "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader
        Grid2.Rows.Clear()
        KNo = 0
        Do While rs.Read()
            If rs("cash") = "1" Then
                Kind = "CASH"
                If tnmenu.Lang_X <> "E" Then Kind = "現金"
            Else
                Kind = "TOKEN"
                If tnmenu.Lang_X <> "E" Then Kind = "代幣"
            End If
            If rs("ban") = 1 Then Kind = Kind & "#"
            Grid2.Rows.Add(Kind, rs("vdate"), rs("machno"), rs("machser"), rs("machine"), rs("begmeter"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("editok"), rs("cash"), rs("unpri"), rs("bi1range"), rs("userid"), rs("coinno"), rs("dataser"))
        Loop
        Finally
        ' Closing the reader before the connection, and doing both in Finally, leaves the
        ' connection closed even if reading throws, so the guard above does not block later
        ' clicks.
        If rs IsNot Nothing Then rs.Close()
        RfConn.Close()
        End Try
    End Sub

End Class
