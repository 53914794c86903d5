' Records coin transfers out of machines into the coinout table, using the ODBC connection string
' RFreaderStr, and shows the open records for the current business day in Grid1, newest first. The
' open records are those with kindno "5" and an empty overtime. The business day in vdate is
' worked out at load from the clock, tnmenu.Time_HL and tnmenu.Trans_Time, and can then be stepped
' one day at a time. An entry line of machno, machine, coinbox and coinqty is filled by typing or
' through a keypad panel whose target field is chosen by KNo; Button6 inserts the row and prepends
' it to the grid. Double-clicking a coinbox or coinqty cell opens TextBox1 over it, and Enter
' writes the edit back with an update keyed on vtime. Every handler shares the single RfConn
' field, and several return early while it is open.
Imports System.Data.Odbc
Public Class freeout
    Dim MDBConn As New OleDb.OleDbConnection
    Dim MDBCom As OleDb.OleDbCommand
    Dim Mrs As OleDb.OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Int64
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Set to "5" at load; it filters every select and update on coinout and is stored with each
    ''' inserted row.
    ''' </summary>
    Dim Kindno As String
    ''' <summary>
    ''' Only its State is read in this form, as a guard before a grid edit is saved.
    ''' </summary>
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    ''' <summary>
    ''' Shared by all handlers, and replaced with a new connection for each query and closed
    ''' afterwards. An Open state is used as a busy flag by the date, keypad and machine-list
    ''' handlers.
    ''' </summary>
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    ''' <summary>
    ''' "*" while gold tokens are selected and "" for silver; Button8 toggles it, and it is stored
    ''' on each insert.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' Chooses the field the keypad panel fills: 1 date, 2 user, 3 machine, 4 coin box, 5 coin
    ''' count. The click handlers of the entry fields set it, and it starts at 3.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
#Region " 多國語系設定 "
    Dim RM As System.Resources.ResourceManager '宣告工作資源對象
    Dim CI As System.Globalization.CultureInfo '宣告文化資訊
    Dim vbFP, vbHead As Font
#End Region

    Private Sub freeout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button25.Text
#Region " 設定多國語系 "
        ' Loads this form's resources from the running assembly. CI is chosen by tnmenu.Lang_X,
        ' with "T" and unknown codes both getting zh-TW. "C" sets no culture here; its text
        ' conversion is done at the end of this handler.
        RM = New System.Resources.ResourceManager("RENVODOR.freeout", System.Reflection.Assembly.GetExecutingAssembly) '設定多全語系？
        '依語系設定文化資訊
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                ' Only English switches vbFP and vbHead to bold 9-point Arial.
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case "V"
                CI = New System.Globalization.CultureInfo("vi")
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select
#End Region
        '新增-自動搬幣
        Button7.Enabled = False '(主管/出納自行選擇搬幣方式)
        ' vdate cannot be typed into, so the day changes only through vdateup and vdatedown, and
        ' those stay enabled only when tnmenu.Edit_OK is 1.
        vdate.Enabled = False
        '-------------------------------------------------------------
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        '設定代幣種類
        kindtitle.Text = Me.Text
        '操作者userid
        userid.Text = Wordback.WordShow.Text
        ' The form opens on gold tokens: Kind shows the gold caption, Kindcoin is "*", and KNo 3
        ' points the keypad at the machine field.
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
        Kind.BackColor = Color.Gold
        Kindcoin = "*"
        Kindno = "5"
        KNo = 3
        '資料庫
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        ' COM_Port is a String, so the integer 0 is stored as "0".
        COM_Port = 0
        ' Builds HH:mm:ss and yyyy-MM-dd by hand. Str puts a leading space before positive
        ' numbers, Trim removes it, and Right("00" & x, 2) pads to two digits, so 7 becomes "07"
        ' and 12 stays "12".
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        vdate.Text = LogDay
        ' Shifts to the business day. With Time_HL 0, a time before Trans_Time belongs to the
        ' previous day; otherwise a time after Trans_Time belongs to the next day. The comparison
        ' is between strings, which matches time order only when both are zero-padded HH:mm:ss.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                ' Each part comes from DateAdd on CDate(LogDay), so a month or year boundary rolls
                ' over correctly. For example, the first of January becomes December 31 of the
                ' year before.
                vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(LogDay))))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        '顯示本日交易資料---------------------------------------------------------------------------------------
        RfConn = New OdbcConnection(RFreaderStr)
        ' Only rows for vdate and Kindno with overtime equal to the empty string are listed,
        ' ordered by vtime descending. Grid columns follow the field order vdate, machno, machine,
        ' coinbox, coinqty, userid, vtime, kindcoin, kindno (0 to 8), and later code relies on
        ' columns 3, 4, 6 and 7.
        RfConn.Open()
        SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", Kindno)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
            '-----------顯示代幣拒入登錄的搬幣資料---------
        Loop
        rs.Close()
        RfConn.Close()
        '----------------------------------------------------------------------------------------------------------
#Region " 視窗內容必須在 InitializeComponent 呼叫之後才設定 "
        ' In Simplified Chinese mode, the text of top-level labels and buttons is converted with
        ' StrConv under locale 2052, and group boxes and panels are passed to exChangSimpLe. The
        ' loop reads Controls by its own counter xx, not by key.
        If tnmenu.Lang_X = "C" Then
            Dim key As Object
            Dim xx As Integer = 0
            For Each key In Controls
                If TypeOf (Me.Controls(xx)) Is Label Then Me.Controls(xx).Text = StrConv(Me.Controls(xx).Text, vbSimplifiedChinese, 2052)
                If TypeOf (Me.Controls(xx)) Is Button Then Me.Controls(xx).Text = StrConv(Me.Controls(xx).Text, vbSimplifiedChinese, 2052)
                If TypeOf (Me.Controls(xx)) Is GroupBox Then exChangSimpLe(Me.Controls(xx))
                If TypeOf (Me.Controls(xx)) Is Panel Then exChangSimpLe(Me.Controls(xx))
                xx = xx + 1
            Next
        End If
#End Region
    End Sub

    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        ' Returns while RfConn is open, so a click cannot start a second query on the shared
        ' connection in the middle of a read.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' Text that is not a date leaves vdate as it is and exits. A valid date moves one day
        ' forward and jumps to SHOW, which clears the grid before reloading so no rows of the old
        ' day remain.
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(vdate.Text))))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(vdate.Text))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(vdate.Text))))), 2)
            GoTo SHOW
        End If
        Exit Sub
SHOW:
        '顯示本日交易資料---------------------------------------------------------------------------------------
        Grid1.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", Kindno)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
            '-----------顯示代幣拒入登錄的搬幣資料---------
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        ' Same busy guard as vdateup_Click.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) Then
            ' Mirrors vdateup_Click with DateAdd of -1; the first of a month becomes the last day
            ' of the month before.
            vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(vdate.Text))))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(vdate.Text))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(vdate.Text))))), 2)
            GoTo SHOW
        End If
        Exit Sub
SHOW:
        '顯示本日交易資料---------------------------------------------------------------------------------------
        Grid1.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", Kindno)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
            '-----------顯示代幣拒入登錄的搬幣資料---------
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Val reads a blank as 0, so the save is skipped only when both counts are zero. It is
        ' also skipped when either machine field is empty. A row with just one count nonzero is
        ' accepted.
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then Exit Sub
        If machno.Text = "" Or machine.Text = "" Then Exit Sub
        ' vtime is the wall-clock moment of the save (LogDay & " " & LogTime), while vdate is the
        ' business day, so the two can differ on either side of the cutoff. This vtime string
        ' later identifies the row in the grid-edit update.
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        '將 macno 資料搬入 coinout  ----------------------------------
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno) values (?,?,?,?,?,?,?,?,?)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", machno.Text)
        RFConnCom.Parameters.AddWithValue("?", machine.Text)
        ' CStr(Val()) normalizes the counts, so "007" is stored as "7" and a blank as "0".
        RFConnCom.Parameters.AddWithValue("?", CStr(Val(coinbox.Text)))
        RFConnCom.Parameters.AddWithValue("?", CStr(Val(coinqty.Text)))
        RFConnCom.Parameters.AddWithValue("?", userid.Text)
        RFConnCom.Parameters.AddWithValue("?", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
        RFConnCom.Parameters.AddWithValue("?", Kindno)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' The new row goes in at index 0 without a reload, which keeps the newest-first order of
        ' the query.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), userid.Text, LogDay & " " & LogTime, Kindcoin, Kindno)
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machno.Focus()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machno.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The confirmation defaults to No. A Yes flips Kindcoin between "*" (gold) and "" (silver)
        ' and recolours Kind; only rows inserted afterwards carry the new value.
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = MsgBoxResult.No Then Exit Sub
        If Kindcoin = "*" Then
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            Kind.BackColor = Color.Silver
            Kindcoin = ""
        Else
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Kind.BackColor = Color.Gold
            Kindcoin = "*"
        End If
    End Sub

    Private Sub vdate_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        ' A keystroke rejected by vdate's mask points the keypad at the date.
        KNo = 1
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Button7, disabled at load, points the keypad at the date and opens it through Button3.
        KNo = 1
        Button3.PerformClick()
    End Sub

    Private Sub userid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.Click
        KNo = 2
    End Sub

    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
        ' Clicking machno clears the whole entry line as well as pointing the keypad at the
        ' machine.
        KNo = 3
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machno.Focus()
    End Sub

    Private Sub machine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.Click
        KNo = 3
    End Sub

    Private Sub coinbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coinbox.Click
        KNo = 4
    End Sub

    Private Sub coinqty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coinqty.Click
        KNo = 5
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '顯示擬數字畫面 KNo=1 日期 . KNo=2 服務員 . KNo=3 機台 . KNo=4 代幣箱封號  . KNo=5 枚數
        TextBox1.Visible = False
        ' Opens the keypad with an empty buffer and a prompt chosen by KNo; the date prompt asks
        ' for YYYYMMDD digits.
        Panel1.Visible = True
        tencum.Text = ""
        Select Case KNo
            Case 1
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "loginday") & vbCrLf & "(YYYYMMDD)"
            Case 2
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "user")
            Case 3
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "purposcode")
            Case 4
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "coinpack")
            Case 5
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "coinqty")
        End Select
        MachList.Items.Clear()
        ' The full machine list is loaded only for KNo 3. tencum was just cleared, so its part of
        ' the test always passes here.
        If KNo <> 3 Or tencum.Text <> "" Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub
        '-------顯示機台清單----------------
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "Select * from atmno order by atmno"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            ' Only two-character machine codes go into the unfiltered list.
            If Len(rs("atmno")) = 2 Then
                ' Each item is the code padded to 8 characters followed by the name, e.g. "12"
                ' gives "12      " plus the name. MachnoList and MachList_Click split items back
                ' at characters 1-8 and from 9 onward.
                MachList.Items.Add(Mid(rs("atmno") & Space(8), 1, 8) & rs("atmname"))
            End If
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub tenkey1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey1.Click
        ' Each digit key appends its own caption to the buffer and refreshes the machine filter
        ' through MachnoList. The other nine digit handlers below work the same way.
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

    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        ' An empty buffer exits without refreshing; otherwise the last character is dropped and
        ' the filter rerun.
        If Len(tencum.Text) = 0 Then Exit Sub
        tencum.Text = Strings.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Clearing the buffer leaves MachList as it was, since MachnoList is not called.
        tencum.Text = ""
    End Sub
    Private Sub MachnoList()
        ' Filters machines by prefix: a buffer of "1" becomes the LIKE pattern "1%". Unlike
        ' Button3, codes of any length are listed.
        tencum.Text = Trim(tencum.Text)
        If KNo <> 3 Or tencum.Text = "" Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        MachList.Items.Clear()
        SQL = "Select * from atmno where atmno like ? order by atmno"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", tencum.Text & "%")
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            '-------顯示機台資料----------------
            MachList.Items.Add(Mid(rs("atmno") & Space(8), 1, 8) & rs("atmname"))
        Loop
        rs.Close()
        RfConn.Close()
        ' A single match is taken as the choice. The code goes to tencum and machno, the text from
        ' character 9 onward goes to machine, and focus moves to machine. For example, keys "1"
        ' then "2" finish the pick if only one code starts with "12".
        If MachList.Items.Count = 1 Then
            tencum.Text = Trim(Mid(MachList.Items.Item(0), 1, 8))
            If KNo = 3 Then
                machno.Text = tencum.Text
                machine.Text = Trim(Mid(MachList.Items.Item(0), 9, 50))
                machine.SelectAll()
                machine.Focus()
            End If
        End If
    End Sub

    Private Sub MachList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.Click
        ' Splits the selected item at the 8-character padding, in the same way as MachnoList.
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        If KNo = 3 Then
            machno.Text = tencum.Text
            machine.Text = Trim(Mid(MachList.SelectedItem, 9, 50))
            machine.SelectAll()
            machine.Focus()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Cancel hides both the keypad and the cell editor and re-enables Grid1, which is disabled
        ' while a cell is being edited.
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        '確定選項畫面 KNo=1 日期 . KNo=2 服務員 . KNo=3 機台 . KNo=4 代幣箱封號  . KNo=5 枚數
        Select Case KNo
            Case 1
                ' The eight keypad digits are rearranged into yyyy-MM-dd only for the IsDate
                ' check. vdate then receives the raw keypad text without dashes.
                LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                If IsDate(LogDay) = False Then
                    MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If
                vdate.Text = tencum.Text
            Case 2
            ' For the machine, confirm only moves focus, since machno and machine were already
            ' filled by MachnoList or MachList_Click. KNo 2 changes nothing.
            Case 3
                machine.SelectAll()
                machine.Focus()
            Case 4
                ' Val drops leading zeros and stops at the first non-digit, so "0120" becomes 120.
                coinbox.Text = Val(tencum.Text)
            Case 5
                coinqty.Text = Val(tencum.Text)
        End Select
        Panel1.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machno.Focus()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' On Enter, only columns 3 (coinbox) and 4 (coinqty) write to the database. Any other
        ' column just closes the editor.
        If Asc(e.KeyChar) = 13 Then
            '----------------------------------------------------------------------
            If WinGiftConn.State = ConnectionState.Open Then Exit Sub
            '----------------------------------------------------------------------
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 3  '代幣箱封號
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    ' vtime from grid column 6 identifies the row, together with Kindno and the
                    ' row's own kindcoin (column 7), as the grid lists both kinds.
                    SQL = "update coinout set coinbox=? where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("?", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.Parameters.AddWithValue("?", Kindno)
                    RFConnCom.Parameters.AddWithValue("?", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    ' The grid and the database both get the Val form, so "012" becomes 12.
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                ' Same update as column 3, applied to coinqty.
                Case 4  '搬幣枚數
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinqty=? where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("?", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.Parameters.AddWithValue("?", Kindno)
                    RFConnCom.Parameters.AddWithValue("?", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
            End Select
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Lower-case letters are upper-cased by subtracting 32 from the code, e.g. "a" (97)
            ' becomes "A" (65). In column 1 only digits 0-9 and backspace (8) pass; other keys are
            ' blanked.
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then
                    Exit Sub
                Else
                    e.KeyChar = ""
                End If
            End If
        End If
    End Sub

    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim x, y As Integer
        ' An empty grid has no current cell to edit.
        If Grid1.Rows.Count = 0 Then Exit Sub
        ' The editor opens only over column 3 or 4 and only if it is not already showing. It is
        ' placed by adding Grid1's position to the cell's display rectangle and sized to the
        ' column width. The grid stays disabled until Enter or cancel.
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            x = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Left + Grid1.Left
            y = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Top + Grid1.Top
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = y
            TextBox1.Left = x
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Enter looks up the code only when it is exactly two characters. An exact match fills
            ' machine and moves focus to it; no match shows an error and clears machno.
            If Len(machno.Text) <> 2 Then Exit Sub
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from atmno where atmno=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("?", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machno.Text = rs("atmno")
                machine.Text = rs("atmname")
                machine.SelectAll()
                machine.Focus()
            Else
                MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                machno.Text = ""
                machno.Focus()
            End If
            rs.Close()
            RfConn.Close()
        End If
        ' Letters typed into machno are upper-cased, the same way as in the grid editor.
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Enter here moves to coinqty, and Enter in coinqty saves through Button6. Keyboard
            ' entry therefore runs machno, machine, coinbox, coinqty, then save.
            coinqty.Focus()
            Exit Sub
        End If
        ' Only digits (48-57) and backspace pass; any other key is blanked.
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then
            Exit Sub
        Else
            e.KeyChar = ""
        End If
    End Sub

    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Saving through PerformClick applies Button6's checks, so an empty machine or two
            ' zero counts saves nothing.
            Button6.PerformClick()
            Exit Sub
        End If
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then
            Exit Sub
        Else
            e.KeyChar = ""
        End If
    End Sub

    Private Sub machine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machine.KeyPress
        ' Enter moves on to coinbox.
        If Asc(e.KeyChar) = 13 Then coinbox.Focus()
    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub

    Private Sub MachList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.DoubleClick

    End Sub

    Private Sub MachList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MachList.SelectedIndexChanged

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
