' Records machine end-meter readings as cash rows in an ODBC money table and shows the rows not
' yet closed in Grid1. Load works out the business date from the clock and tnmenu.Trans_Time,
' reads the default unit price and fills the grid. The operator then identifies a machine by ID,
' by number and serial, or through the keypad panel and its MachList, and enters the end meter;
' Button2 inserts that reading and adds it to the top of the grid. The field Kindno carries the
' current input mode between handlers and decides whether keypad entry sets the date, picks a
' machine or edits a grid cell through the overlaid TextBox1. Grid edits and date changes write
' straight back to money, and Button6 closes the whole open set by stamping overtime; each action
' opens and closes its own connection, and the main write actions refuse to run while the shared
' connection is still open.
Imports System.Data.OleDb
Public Class machcash

    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim coinReader As Boolean
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr, SQL As String
    ''' <summary>
    ''' Unit price per coin. It starts at 5 on load and is replaced by the first system row's unpri.
    ''' When Var_price is True, machine lookups may replace it. Before a save it is forced back to 5
    ''' if it is zero, and it is written as text into each inserted money row.
    ''' </summary>
    Dim Unpri As Double
    ''' <summary>
    ''' BBEE holds the month column picked from machcurr for the row being saved. LogTime and LogDay
    ''' are the current time as HH:MM:SS and the current date as yyyy-mm-dd; they are rebuilt at the
    ''' start of each action that stamps or validates a row.
    ''' </summary>
    Dim BBEE, LogTime, LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Selects what the keypad and lookups act on. 0 means TNdate date entry, 1 means picking a
    ''' machine, and 2 means editing a grid cell through TextBox1. 3 marks a finished machine lookup
    ''' or ID entry; Button3 will not open the keypad again until a click handler sets another mode.
    ''' </summary>
    Dim Kindno As Integer
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs, rs1 As Odbc.OdbcDataReader
    ''' <summary>
    ''' A new connection is built for each database action and closed when it ends. Button2, Button6
    ''' and TextBox1's Enter handler return early while its State is Open, so they cannot start
    ''' while another action still holds it.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    ''' <summary>
    ''' Set to empty on load. Its value is written into rows when the open set is closed, and it is
    ''' also part of the row match in grid edits.
    ''' </summary>
    Dim RFreaderStr, COM_Port, Kindcoin As String
    ''' <summary>
    ''' Running row number shown in grid column 0. It continues from the loaded count on each save
    ''' and restarts after closing or reloading.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    ''' <summary>
    ''' False on load. Only when it is True do machine lookups overwrite Unpri with the machine's
    ''' own price.
    ''' </summary>
    Dim Var_price As Boolean
    Private RM As Resources.ResourceManager        ' 定義 ResourceManager 變數
    Private CI As System.Globalization.CultureInfo ' 定義文化特性
    Dim vbFP As System.Drawing.Font
    Dim vbHead As System.Drawing.Font

    Private Sub machcash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button7.Text
        RM = New Resources.ResourceManager("RENVODOR.machcash", System.Reflection.Assembly.GetExecutingAssembly)

        ' 設定欲顯示的語系(找相對於語系的檔案，找不到會找預設檔)
        Select Case tnmenu.Lang_X
            Case "T"                                       ' 臺灣用
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"                                       ' 英文
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New Drawing.Font("Arial", 9, FontStyle.Bold)
                vbHead = New Drawing.Font("Arial", 9, FontStyle.Bold)
            ' Case "C" leaves CI unset. The Simplified Chinese captions come instead from the
            ' conversion loop at the end of this method.
            Case "C"                                       ' 中國用
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select


        Button7.Enabled = False
        TNdate.Enabled = False
        ' Only when tnmenu.Edit_OK is 1 can the business date be stepped with the arrow buttons.
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        Kindcoin = ""
        Kind.BackColor = Color.Silver
        userid.Text = Wordback.WordShow.Text
        senddata = ""
        Kindno = 1
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0
        ' Each part is converted with Str, trimmed of Str's leading space, prefixed with "00" and
        ' cut to its last two characters, so 9 hours 5 minutes 7 seconds becomes "09:05:07". The
        ' fixed width is what lets the times be compared as strings below.
        LogTime = Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Second(TimeOfDay))), 2)
        LogDay = Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)
        TNdate.Text = LogDay
        ' The business date can differ from the calendar date. With Time_HL 0, a time earlier than
        ' Trans_Time belongs to the previous day; otherwise a time later than Trans_Time belongs
        ' to the next day. For example, with Time_HL 0 and Trans_Time "06:00:00", a reading at
        ' "02:30:00" is filed under the previous day. The comparison is on strings, which follows
        ' time order when Trans_Time uses the same zero-padded form.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                TNdate.Text = Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                TNdate.Text = Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' The default price of 5 stands only if the system table returns no row.
        Unpri = 5
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            Unpri = rs("unpri")
        End If
        rs.Close()
        coinprice.Text = Unpri
        Var_price = False
        KNo = 0
        ' Only rows with no overtime and cash '1' are shown. Inserting each row at index 0 puts
        ' the highest dataser on top. The column order used throughout this form is: 0 number, 1
        ' vdate, 2 machno, 3 machine, 4 machser, 5 endmeter, 6 coinqty, 7 vtime, 8 machid, 9
        ' begmeter, 10 machfl.
        SQL = "select * from money where overtime='' and cash='1' order by dataser "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            KNo = KNo + 1
            Grid1.Rows.Insert(0, KNo, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))
        Loop
        rs.Close()
        machid.Focus()
        RfConn.Close()
        ' For the "C" language, captions of top-level labels and buttons are converted to
        ' Simplified Chinese with locale 2052, and group boxes and panels are handed to
        ' exChangSimpLe. The index i advances in step with the For Each, so Controls.Item(i) is
        ' the control being visited.
        If tnmenu.Lang_X = "C" Then
            Dim i As Integer = 0
            For Each ctl In Controls
                If TypeOf Me.Controls.Item(i) Is Label Then Me.Controls.Item(i).Text = StrConv(Me.Controls.Item(i).Text, VbStrConv.SimplifiedChinese, 2052)
                If TypeOf Me.Controls.Item(i) Is Button Then Me.Controls.Item(i).Text = StrConv(Me.Controls.Item(i).Text, VbStrConv.SimplifiedChinese, 2052)
                If TypeOf Me.Controls.Item(i) Is GroupBox Then Call exChangSimpLe(Me.Controls.Item(i))
                If TypeOf Me.Controls.Item(i) Is Panel Then Call exChangSimpLe(Me.Controls.Item(i))
                i = i + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves one reading. It validates the machine, ID, date and end meter, reads the month value
    ''' from machcurr, inserts a cash row into money, then adds the row to the top of the grid and
    ''' clears the entry fields. Pressing Enter in endmeter also reaches here through PerformClick.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim MeterN, Meterfunc As Long
        Dim SpaceMark As Integer
        ' Returning while the connection is open stops a repeated Enter or click from starting a
        ' second insert during a save.
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        LogTime = Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Second(TimeOfDay))), 2)
        LogDay = Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)
        If Trim(machine.Text) = "" Then
            MsgBox("機台有誤", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        If Trim(machid.Text) = "" Then
            MsgBox("機台 ID 有誤", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        ' TNdate must be exactly ten characters with no spaces before IsDate is tried. A date
        ' without zero padding is shorter, so it is rejected even if it would parse.
        SpaceMark = 0
        For i = 1 To Len(TNdate.Text)
            If Mid(TNdate.Text, i, 1) = Space(1) Then
                SpaceMark = 1
            End If
        Next
        If (Len(TNdate.Text) = 10) = False Or SpaceMark = 1 Then
            MsgBox("日期格式不對(yyyy-mm-dd)", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        If IsDate(TNdate.Text) = False Then
            MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        ' Meterfunc stays 0, so begmeter is stored as "0" and coinqty equals the end meter; an end
        ' meter of 1250 gives MeterN 1250. Zero, negative or non-numeric input stops here, because
        ' Val returns 0 for text it cannot read.
        Meterfunc = 0
        If Val(endmeter.Text) <= 0 Then
            MsgBox("輸入有誤", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        Else
            MeterN = (Val(endmeter.Text)) - (Meterfunc)
        End If
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        ' The month of TNdate chooses one of the twelve columns bd1m1 to bd1m12; a July date reads
        ' bd1m7. If no machcurr row matches, BBEE keeps whatever value it had before this click.
        SQL = "Select * from machcurr where machno=? and machser=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", machno.Text)
        RFConnCom.Parameters.AddWithValue("?", machserno.Text)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            Select Case Month(CDate(TNdate.Text))
                Case Is = 1
                    BBEE = rs("bd1m1")
                Case Is = 2
                    BBEE = rs("bd1m2")
                Case Is = 3
                    BBEE = rs("bd1m3")
                Case Is = 4
                    BBEE = rs("bd1m4")
                Case Is = 5
                    BBEE = rs("bd1m5")
                Case Is = 6
                    BBEE = rs("bd1m6")
                Case Is = 7
                    BBEE = rs("bd1m7")
                Case Is = 8
                    BBEE = rs("bd1m8")
                Case Is = 9
                    BBEE = rs("bd1m9")
                Case Is = 10
                    BBEE = rs("bd1m10")
                Case Is = 11
                    BBEE = rs("bd1m11")
                Case Is = 12
                    BBEE = rs("bd1m12")
            End Select
        End If
        rs.Close()
        If Unpri = 0 Then Unpri = 5
        ' When the month value is empty, BBEE becomes "01" followed by the trimmed Last_Date
        ' result padded to two digits. A result of 9 gives "0109".
        If Trim(BBEE) = "" Then
            BBEE = "01" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Last_Date(TNdate.Text)), 2)

        End If
        ' Placeholders are positional, so the thirteen AddWithValue calls must stay in the column
        ' order of this list. cash is fixed to '1', which puts the row in the open cash set that
        ' Load queries and Button6 closes.
        SQL = "insert into money (vdate,vtime,machno,machine,begmeter,endmeter,coinqty,userid,machid,machser,machfl,unpri,bi1range,cash) values (?,?,?,?,?,?,?,?,?,?,?,?,?,'1')"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", TNdate.Text)
        ' vtime stores the save moment as date plus time. Grid edits later find this row by that
        ' exact text.
        RFConnCom.Parameters.AddWithValue("?", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("?", machno.Text)
        RFConnCom.Parameters.AddWithValue("?", machine.Text)
        RFConnCom.Parameters.AddWithValue("?", CStr(Meterfunc))
        RFConnCom.Parameters.AddWithValue("?", CStr(Val(endmeter.Text)))
        RFConnCom.Parameters.AddWithValue("?", CStr(MeterN))
        RFConnCom.Parameters.AddWithValue("?", Me.userid.Text)
        RFConnCom.Parameters.AddWithValue("?", machid.Text)
        RFConnCom.Parameters.AddWithValue("?", machser.Text)
        RFConnCom.Parameters.AddWithValue("?", machfl.Text)
        RFConnCom.Parameters.AddWithValue("?", CStr(Unpri))
        RFConnCom.Parameters.AddWithValue("?", BBEE)
        RFConnCom.ExecuteNonQuery()
        Finally
            RfConn.Close()
        End Try
        ' The new grid row follows Load's column order, with MeterN as coinqty and Meterfunc as
        ' begmeter.
        KNo = KNo + 1
        Grid1.Rows.Insert(0, KNo, TNdate.Text, machno.Text, machine.Text, machser.Text, endmeter.Text, MeterN, LogDay & " " & LogTime, machid.Text, Meterfunc, machfl.Text)
        endmeter.Text = ""
        machid.Text = ""
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machser.Text = ""
        machserno.Text = ""
        machfl.Text = ""
        machid.Focus()
    End Sub

    ''' <summary>
    ''' Opens the keypad panel unless a machine lookup or ID entry has just finished (Kindno 3). The
    ''' prompt asks for a YYYYMMDD date in mode 0 and for a machine number otherwise. Clearing
    ''' machid1, machser1 and machfl1 first means chok cannot reuse a pick from an earlier list.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        machser1.Text = ""
        machfl1.Text = ""
        machid1.Text = ""
        If Kindno = 3 Then
            Exit Sub
        End If
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        If Kindno = 0 Then
            Label4.Text = GetLang(tnmenu.Lang_X, "msgopendate") & vbCrLf & "(YYYYMMDD)"
        Else
            Label4.Text = GetLang(tnmenu.Lang_X, "msgmachno")
        End If
        MachList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Confirms the keypad entry in tencum according to Kindno. Mode 0 sets the date. Mode 1 copies
    ''' the MachList pick into the entry fields. Other modes look the number up in machcurr, and in
    ''' mode 2 that lookup also rewrites the selected grid row.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Panel1.Visible = False
        If Kindno = 0 Then
            tencum.Text = Trim(tencum.Text)
            ' Only an eight-character entry is accepted. Characters 1-4, 5-6 and 7-8 are joined
            ' with dashes into LogDay for the IsDate check.
            If Len(tencum.Text) = 8 Then

                LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                If IsDate(LogDay) = False Then
                    MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If
                TNdate.Text = tencum.Text
                ' Changing the date through the keypad re-dates all open cash rows through eddate.
                Call eddate()
            Else
                MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
            End If
            Exit Sub
        End If
        machno.Text = tencum.Text
        ' Mode 1 needs a list item to have been clicked, because MachList_Click is what fills
        ' machid1; without a pick nothing is copied.
        If Kindno = 1 Then
            If machid1.Text = "" Then Exit Sub
            machno1.Text = machno.Text
            machine1.Text = machine.Text
            machid.Text = machid1.Text
            machser.Text = machser1.Text
            machfl.Text = machfl1.Text
            machserno.Text = machser1.Text
            ' The scan has no Exit For, so if several Mach_NO rows share the ID, the last one sets
            ' the price.
            For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                System.Windows.Forms.Application.DoEvents()
                If Trim(tnmenu.Mach_NO(i, 2)) = machid1.Text Then
                    If Var_price = True Then
                        Unpri = Val(tnmenu.Mach_NO(i, 5))
                        coinprice.Text = Unpri
                    End If

                End If
            Next
            Exit Sub
        End If
        ' From here the number is a plain machine lookup. The ID, serial and flag fields are
        ' cleared because a machcurr search by number alone does not choose a serial.
        machid.Text = ""
        machine.Text = ""
        machser.Text = ""
        machfl.Text = ""
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "Select * from machcurr where machno=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", machno.Text)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            machine.Text = rs("machine")
            machno1.Text = rs("machno")
            machine1.Text = rs("machine")
            If Var_price = True Then
                Unpri = rs("unpri")
                coinprice.Text = Unpri
            End If
            ' In grid-edit mode, the money row is found by the vtime in column 7 of the current
            ' row. The edited cell and the machine name in column 3 are then updated to match.
            If Kindno = 2 Then
                TextBox1.Text = tencum.Text
                SQL = "update money set machno=?,machine=? where vtime=?"
                RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machine")))
                RFConnCom.Parameters.AddWithValue("?", CStr(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                RFConnCom.ExecuteNonQuery()
                Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs("machine")
            End If
        Else
            TextBox1.Text = ""
            machno.Text = ""
            MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
        End If
        rs.Close()
        RfConn.Close()
        If Kindno = 2 Then
            Grid1.Enabled = True
            Grid1.Focus()
        End If
        ' Every lookup that reaches this point ends in mode 3, which blocks Button3 until a field
        ' click picks a new mode.
        Kindno = 3
    End Sub

    ''' <summary>
    ''' All ten digit handlers append their own caption to tencum and refresh MachList, so the list
    ''' narrows with each digit typed.
    ''' </summary>
    Private Sub tenkey1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey1.Click
        tencum.Text = tencum.Text & tenkey1.Text
        MachnoList()
    End Sub

    Private Sub tenkey2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey2.Click
        tencum.Text = tencum.Text & tenkey2.Text
        MachnoList()
    End Sub

    Private Sub tenkey3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey3.Click
        tencum.Text = tencum.Text & tenkey3.Text
        MachnoList()
    End Sub

    Private Sub tenkey4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey4.Click
        tencum.Text = tencum.Text & tenkey4.Text
        MachnoList()
    End Sub

    Private Sub tenkey5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey5.Click
        tencum.Text = tencum.Text & tenkey5.Text
        MachnoList()
    End Sub

    Private Sub tenkey6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey6.Click
        tencum.Text = tencum.Text & tenkey6.Text
        MachnoList()
    End Sub

    Private Sub tenkey7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey7.Click
        tencum.Text = tencum.Text & tenkey7.Text
        MachnoList()
    End Sub

    Private Sub tenkey8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey8.Click
        tencum.Text = tencum.Text & tenkey8.Text
        MachnoList()
    End Sub

    Private Sub tenkey9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey9.Click
        tencum.Text = tencum.Text & tenkey9.Text
        MachnoList()
    End Sub

    Private Sub tenkey0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey0.Click
        tencum.Text = tencum.Text & tenkey0.Text
        MachnoList()
    End Sub

    ''' <summary>
    ''' Does nothing on an empty entry. Otherwise it drops the last character and refreshes the list
    ''' for the shorter prefix.
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then
            Exit Sub
        End If
        tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub

    ''' <summary>
    ''' Clears the keypad entry and the pending list pick, so chok in mode 1 copies nothing until
    ''' another item is clicked.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
    End Sub

    ''' <summary>
    ''' Clicking the machine number field switches to machine-pick mode and clears the entry fields,
    ''' so stale machine data cannot be saved.
    ''' </summary>
    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
        Kindno = 1
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machid.Text = ""
        machfl.Text = ""
        machser.Text = ""
    End Sub

    Private Sub machno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles machno.KeyDown

    End Sub

    ''' <summary>
    ''' Enter looks the number up in machcurr and moves on to the serial field. If machcurr has no
    ''' such number, the MACHINE table on the WinGift connection is tried. A match there sets the ID
    ''' to the machine number, the serial to "01" and the flag to "A".
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress

        If Asc(e.KeyChar) = 13 Then
            Kindno = 1
            machine.Text = ""
            machserno.Text = ""
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            BBEE = ""
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("?", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                machserno.Focus()
            Else
                Try
                    WinGiftConn = New Odbc.OdbcConnection(WinGiftStr)
                    WinGiftConn.Open()
                Catch myerror As Exception
                    rs.Close()
                    RfConn.Close()
                    MsgBox("無法連線到資料庫:" & myerror.Message)
                    Exit Sub
                End Try
                SQL = "Select * from MACHINE where machno=?"
                WinGiftConnCom = New Odbc.OdbcCommand(SQL, WinGiftConn)
                WinGiftConnCom.Parameters.AddWithValue("?", machno.Text)
                rs1 = WinGiftConnCom.ExecuteReader
                If rs1.Read Then
                    machine.Text = rs1("machine")
                    machno1.Text = rs1("machno")
                    machine1.Text = rs1("machine")
                    machid.Text = rs1("machno")
                    machser.Text = "01"
                    machserno.Text = "01"
                    machfl.Text = "A"
                    machine.Focus()
                Else
                    machno1.Text = ""
                    machine1.Text = ""
                    machserno.Text = ""
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                End If
                rs1.Close()
                WinGiftConn.Close()
            End If
            rs.Close()
            RfConn.Close()
        End If
        ' Lowercase ASCII letters are shifted down by 32 to uppercase; 'a' (97) becomes 'A' (65).
        ' Enter (13) is outside the range and passes unchanged.
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    ''' <summary>
    ''' Enter resolves the machine number plus serial in machcurr and fills the ID, serial and flag;
    ''' an empty serial is treated as "01". The date is checked first because Button2 reads the
    ''' month from TNdate.
    ''' </summary>
    Private Sub machserno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machserno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If Not IsDate(TNdate.Text) Then
                MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If
            Kindno = 1
            BBEE = ""
            machine.Text = ""
            If machserno.Text = "" Then machserno.Text = "01"
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=? and machser=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("?", machno.Text)
            RFConnCom.Parameters.AddWithValue("?", machserno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                machid.Text = rs("machid")
                machser.Text = rs("machser")
                machfl.Text = rs("machfl")
                If Var_price = True Then
                    Unpri = rs("unpri")
                    coinprice.Text = Unpri
                End If
                ' Focus ends on endmeter, so the operator's next Enter there saves through
                ' Button2.
                machserno.Focus()
                endmeter.Focus()
            Else
                machno1.Text = ""
                machine1.Text = ""
                machserno.Text = ""
                MsgBox("無此機台序號", MsgBoxStyle.OkOnly, "Error")
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    ''' <summary>
    ''' Cancels the keypad. A pending grid edit (mode 2) falls back to machine-pick mode, and the
    ''' grid is enabled again.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Kindno = 2 Then Kindno = 1
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub


    ''' <summary>
    ''' Clicking the date field puts the keypad into date mode for the next Button3.
    ''' </summary>
    Private Sub TNdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TNdate.Click
        Kindno = 0
    End Sub

    ''' <summary>
    ''' Both modes cap the entry at eight characters. Assigning the shortened text raises this event
    ''' again, but at eight characters the length check fails, so the handler runs only once more.
    ''' </summary>
    Private Sub tencum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tencum.TextChanged
        If Kindno = 0 Then
            If Len(tencum.Text) > 8 Then
                tencum.Text = Mid(tencum.Text, 1, 8)
                MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
            Else

            End If
            Exit Sub
        End If
        If Len(tencum.Text) > 8 Then
            tencum.Text = Mid(tencum.Text, 1, 8)
            MsgBox("機台代過長", MsgBoxStyle.OkOnly, "Error")
        Else

        End If
    End Sub

    ''' <summary>
    ''' Closes the open cash set after a Yes answer; No is the default button. Every row with empty
    ''' overtime and cash '1' gets the current timestamp as overtime, Kindcoin, and the price
    ''' re-read from the system table. As a result, every closed row carries that single price.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
            If Grid1.Rows.Count = 0 Then Exit Sub
            If RfConn.State = ConnectionState.Open Then
                Exit Sub
            End If
            Result = MsgBox("是否確認關帳(" & Kind.Text & ")?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "關帳")
            If Result = vbNo Then Exit Sub
            LogTime = Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Second(TimeOfDay))), 2)
            LogDay = Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from system"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                Unpri = rs("unpri")
            End If
            rs.Close()
            SQL = "update money set overtime=?,kindcoin=?,unpri=?  where overtime='' and cash='1'"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("?", LogDay & " " & LogTime)
            RFConnCom.Parameters.AddWithValue("?", Kindcoin)
            RFConnCom.Parameters.AddWithValue("?", CStr(Unpri))
            RFConnCom.ExecuteNonQuery()
            RfConn.Close()
            ' The grid and counter are reset because closed rows no longer match the open-cash
            ' query.
            Grid1.Rows.Clear()
            KNo = 0
            machid.Focus()
    End Sub

    ''' <summary>
    ''' Writes TNdate into the open cash rows, then rebuilds the grid from the database so its
    ''' numbering restarts at 1 and shows a completion message.
    ''' </summary>
    Private Sub eddate()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' This rewrites vdate on every cash row with overtime='', not just the last saved one.
        SQL = "update money set vdate=? where overtime='' and cash='1'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", TNdate.Text)
        RFConnCom.ExecuteNonQuery()
        SQL = "select * from money where overtime='' and cash='1' order by dataser "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Grid1.Rows.Clear()
        KNo = 0
        Do While rs.Read
            KNo = KNo + 1
            ' This reload fills columns 0–10 in the same order as Load.
            Grid1.Rows.Insert(0, KNo, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()
        MsgBox("完成作業", MsgBoxStyle.OkOnly, "完成")
    End Sub

    ''' <summary>
    ''' Refreshes the timestamps, switches to date mode and opens the keypad through Button3, so
    ''' chok treats the next entry as a date.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        LogTime = Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Second(TimeOfDay))), 2)
        LogDay = Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)
        Kindno = 0
        Button3.PerformClick()
    End Sub


    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click

    End Sub

    ''' <summary>
    ''' Enter commits the overlay editor opened by Grid1_DoubleClick. Column 2 takes a new machine
    ''' number and copies the name, ID, serial and flag from machcurr. Column 4 takes a new serial
    ''' for the row's existing machine number. The money row is matched by its vtime (column 7),
    ''' Kindcoin and cash '1', so rows sharing that timestamp text are changed together.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Ignored while another action holds the connection.
            If RfConn.State = ConnectionState.Open Then
                Exit Sub
            End If
            Select Case Grid1.CurrentCell.ColumnIndex
                Case Is = 2
                    machine.Text = ""
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=?"

                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update money set machno=?,machine=?,machid=?,machser=?,machfl=? where vtime=? and  kindcoin=? and cash='1'"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machine")))
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machid")))
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machser")))
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machfl")))
                        RFConnCom.Parameters.AddWithValue("?", CStr(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs("machine")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = rs("machser")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value = rs("machid")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machfl")
                    Else
                        MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
                Case Is = 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=? and machser=?"

                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", CStr(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value))
                    RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update money set machid=?,machser=?,machfl=? where vtime=? and  kindcoin=? and cash='1'"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machid")))
                        RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machfl")))
                        RFConnCom.Parameters.AddWithValue("?", CStr(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value = rs("machid")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machfl")
                    Else
                        MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
            End Select
            ' After either column, and also after an unknown number, the editor is hidden, the
            ' grid is enabled and the mode returns to 1.
            Kindno = 1
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Other keys are uppercased. In column 1, only digits and Backspace (8) are let
            ' through.
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then
                    Exit Sub
                End If
                e.KeyChar = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the machine number (column 2) and serial (column 4) can be edited. TextBox1 is placed
    ''' over the cell by adding the grid's own position to the cell's display rectangle. The grid
    ''' stays disabled until Enter or Button4 ends the edit.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim Colx, Rowx As Integer
        If Grid1.Rows.Count = 0 Then Exit Sub
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 2 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            Kindno = 2
            Dim Rect2 As Rectangle = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            Colx = Rect2.Left + Grid1.Left
            Dim Rect1 As Rectangle = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            Rowx = Rect1.Top + Grid1.Top
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = Rowx
            TextBox1.Left = Colx
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Checks a comma-separated frame. A leading comma is added, the SelData values at positions 2
    ''' to 5 are summed and reduced modulo 256, and the result must equal the value at position 6.
    ''' For example, values 100, 200, 10 and 5 sum to 315, and 315 mod 256 is 59, so the result is
    ''' "OK" only when position 6 holds 59 and "NG" otherwise.
    ''' </summary>
    Private Function EccChk(ByVal data As String) As String
        Dim MSum As Integer
        data = "," & data
        MSum = 0
        For I = 2 To 5
            MSum += Val(SelData("A", data, I, 1))
        Next I
        MSum = MSum Mod 256
        If Val(SelData("A", data, 6, 1)) = MSum Then
            EccChk = "OK"
        Else
            EccChk = "NG"
        End If
    End Function

    ''' <summary>
    ''' Waits at least DT milliseconds while pumping messages, so the form keeps repainting.
    ''' Environment.TickCount wraps from its maximum to a negative value. When the difference turns
    ''' negative, the start point is reset, which restarts the wait from that moment. With DT 500,
    ''' the loop exits once 500 ms have passed since the start.
    ''' </summary>
    Private Sub TimeDelay(ByVal DT As Long)
        Dim TT As Int32 = Environment.TickCount
        Do
            Call System.Windows.Forms.Application.DoEvents()
            If CLng(Environment.TickCount) - TT < 0 Then
                TT = Environment.TickCount
            End If
            If CLng(Environment.TickCount) - TT >= DT Then
                Exit Do
            End If
        Loop
    End Sub


    ''' <summary>
    ''' Lists every Mach_NO row whose number (column 0) begins with the keypad entry; entry "12"
    ''' matches "120" and "1205". Each item is fixed width: 8 characters of number, '#', 3 of serial
    ''' (column 3), 50 of name (column 1), '#', 3 of flag (column 4), '#', then 11 of ID (column 2).
    ''' MachList_Click cuts items at these exact offsets, so the widths must change in both places
    ''' together.
    ''' </summary>
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
        machser1.Text = ""
        machfl1.Text = ""
        machid1.Text = ""
        machserno.Text = ""
        ' In date mode, or with an empty entry, the pending pick is cleared but the list is left
        ' as it was.
        If Kindno = 0 Or tencum.Text = "" Then Exit Sub
        MachList.Items.Clear()
        For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
            System.Windows.Forms.Application.DoEvents()
            If Mid(tnmenu.Mach_NO(i, 0), 1, Len(tencum.Text)) = tencum.Text Then
                MachList.Items.Add(Mid(tnmenu.Mach_NO(i, 0) & Space(8), 1, 8) & "#" & Mid(tnmenu.Mach_NO(i, 3) & Space(3), 1, 3) & Mid(tnmenu.Mach_NO(i, 1) & Space(50), 1, 50) & "#" & Mid(tnmenu.Mach_NO(i, 4) & Space(3), 1, 3) & "#" & Mid(tnmenu.Mach_NO(i, 2) & Space(11), 1, 11))
            End If
        Next
    End Sub


    ''' <summary>
    ''' Splits the selected item at positions 1, 10, 64, 68 and 13 into the number, serial, flag, ID
    ''' and name. Label16 shows the current Unpri when the ID is found in Mach_NO column 2, and 0
    ''' otherwise; it does not read that machine's own price.
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MachList.Click
        Label16.Text = 0
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        machser1.Text = Trim(Mid(MachList.SelectedItem, 10, 3))
        machfl1.Text = Trim(Mid(MachList.SelectedItem, 64, 3))
        machid1.Text = Trim(Mid(MachList.SelectedItem, 68, 11))
        machine.Text = Trim(Mid(MachList.SelectedItem, 13, 50))
        For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
            System.Windows.Forms.Application.DoEvents()
            If Trim(tnmenu.Mach_NO(i, 2)) = machid1.Text Then
                Label16.Text = Unpri
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clicking the machine name field also selects machine-pick mode.
    ''' </summary>
    Private Sub machine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.Click
        Kindno = 1
    End Sub

    ''' <summary>
    ''' Steps the business date one day forward. DateAdd handles month and year ends, and the result
    ''' keeps the zero-padded yyyy-mm-dd form. Text that does not parse as a date is left unchanged.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If IsDate(TNdate.Text) = True Then
            TNdate.Text = Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdate.Text))))) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdate.Text))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdate.Text))))), 2)
        End If
    End Sub

    ''' <summary>
    ''' Same as vdateup, but one day back.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If IsDate(TNdate.Text) = True Then
            TNdate.Text = Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdate.Text))))) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdate.Text))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdate.Text))))), 2)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the ID field selects ID-entry mode (3) and clears the machine fields.
    ''' </summary>
    Private Sub machid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machid.Click
        Kindno = 3
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machid.Text = ""
        machfl.Text = ""
        machser.Text = ""
    End Sub

    ''' <summary>
    ''' Enter searches Mach_NO for the first row whose trimmed column 2 equals the typed ID. It
    ''' fills the number, name, serial and flag from that row, then moves to endmeter. Nothing
    ''' happens in date mode or with an empty ID. A miss clears the ID and shows an error.
    ''' </summary>
    Private Sub machid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machid.KeyPress

        If Asc(e.KeyChar) = 13 Then
            machid.Text = Trim(machid.Text)
            If Kindno = 0 Or machid.Text = "" Then Exit Sub
            Kindno = 3
            machno.Text = ""
            machine.Text = ""
            machno1.Text = ""
            machine1.Text = ""
            machfl.Text = ""
            machser.Text = ""
            machserno.Text = ""
            For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                System.Windows.Forms.Application.DoEvents()
                If Trim(tnmenu.Mach_NO(i, 2)) = machid.Text Then
                    machine.Text = tnmenu.Mach_NO(i, 1)
                    machno.Text = tnmenu.Mach_NO(i, 0)
                    machno1.Text = tnmenu.Mach_NO(i, 0)
                    machine1.Text = tnmenu.Mach_NO(i, 1)
                    machser.Text = tnmenu.Mach_NO(i, 3)
                    machfl.Text = tnmenu.Mach_NO(i, 4)
                    If Var_price = True Then
                        Unpri = Val(tnmenu.Mach_NO(i, 5))
                        coinprice.Text = Unpri
                    End If
                    machserno.Text = machser.Text
                    endmeter.Focus()
                    Exit For
                End If
            Next
            If machine.Text = "" Then
                MsgBox("無此機台 ID", MsgBoxStyle.OkOnly, "Error")
                machid.Text = ""
                machid.Focus()
            End If
            Exit Sub
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    ''' <summary>
    ''' Clears the entry fields without touching the database or the grid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        endmeter.Text = ""
        machid.Text = ""
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machser.Text = ""
        machserno.Text = ""
        machfl.Text = ""
        machid.Focus()
    End Sub


    ''' <summary>
    ''' Enter saves through Button2 first. The filter then blanks the Enter key itself, along with
    ''' every key other than a digit or Backspace.
    ''' </summary>
    Private Sub endmeter_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles endmeter.KeyPress
        If Asc(e.KeyChar) = 13 Then Button2.PerformClick()
        If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then
        Else
            e.KeyChar = ""
        End If
    End Sub

    Private Sub endmeter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles endmeter.TextChanged

    End Sub


    Private Sub machine_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machine.KeyPress

    End Sub


    Private Sub machine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.TextChanged

    End Sub

    Private Sub machid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machid.TextChanged

    End Sub

    Private Sub machserno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machserno.TextChanged

    End Sub

    Private Sub MachList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MachList.KeyPress

    End Sub

    Private Sub MachList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.SelectedIndexChanged

    End Sub

    Private Sub tencum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tencum.Click

    End Sub
End Class
