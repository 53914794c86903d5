Imports System.Data.OleDb    'mdb
Imports System.Globalization
Imports System.Resources
Public Class atmmoney

    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader

    Dim MDBStr As String
    Dim SQL As String
    Dim LogTime, LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Set to "7" at load and never changed; written into each inserted row and part of every
    ''' coinin select, insert and update key.
    ''' </summary>
    Dim Kindno As String

    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs, rs1 As Odbc.OdbcDataReader

    ''' <summary>
    ''' Each handler that queries opens a new connection into this shared field and closes it when
    ''' done. TextBox1_KeyPress, vdateup and vdatedown treat State = Open as a query still in
    ''' progress and ignore the event.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String

    Dim COM_Port As String

    ''' <summary>
    ''' Token kind used as filter and as the stored coinin.kindcoin value: empty for silver, "*" for
    ''' gold. Only Button8 changes it after load.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' Selects what the ten-key panel edits: 1 date, 2 user, 3 machine code for a new entry, 4
    ''' coinbox, 5 coinqty, 6 machine code of the selected grid row. The field click handlers and
    ''' Grid1_DoubleClick set it; saving resets it to 3.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RM As ResourceManager
    Dim CI As CultureInfo
    Private vbFP As Font
    Private vbHead As Font
    Private Sub atmmoney_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button27.Text
        RM = New ResourceManager("RENVODOR.atmmoney", System.Reflection.Assembly.GetExecutingAssembly())
        ' Case "C" leaves CI unset, and only English sets the vbFP and vbHead fonts.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New CultureInfo("zh-TW")
            Case "E"
                CI = New CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case "C"

            Case Else
                CI = New CultureInfo("zh-TW")
        End Select
        vdate.Enabled = False
        ' Without edit rights (Edit_OK other than 1) the date cannot be stepped or typed through
        ' Button7, so entries go only to the computed business date.
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
            Button7.Enabled = False
        End If
        kindtitle.Text = Me.Text
        userid.Text = Wordback.WordShow.Text
        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        Kindno = "7"
        KNo = 3
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str     'odbc資料庫字串
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0
        ' Str$ puts a leading space before positive numbers, hence Trim; prefixing "00" and
        ' keeping the right two characters zero-pads, e.g. hour 7 gives "007" and then "07".
        LogTime = Strings.Right("00" & Trim(Str$(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str$(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str$(Second(TimeOfDay))), 2)
        LogDay = Trim(Str$(Year(Today))) & "-" & Strings.Right("00" & Trim(Str$(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str$(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        vdate.Text = LogDay
        ' Business-day rollover. With Time_HL 0 the day starts at Trans_Time, so a clock time
        ' before it belongs to the previous date; otherwise a time after Trans_Time already counts
        ' as the next date. The test compares strings, so it orders correctly when Trans_Time uses
        ' the same zero-padded hh:mm:ss form, e.g. "03:15:00" < "06:00:00" selects yesterday.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                vdate.Text = Trim(Str$(Year(DateAdd("d", -1, CDate(LogDay))))) & "-" & Strings.Right("00" & Trim(Str$(Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" & Trim(Str$(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                vdate.Text = Trim(Str$(Year(DateAdd("d", 1, CDate(LogDay))))) & "-" & Strings.Right("00" & Trim(Str$(Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" & Trim(Str$(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        Label9.Text = ""
        RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
        RfConn.Open()           '開啟資料庫連線
        ' Lists only rows with an empty overtime for this date and token kind, newest first.
        ' Values go in Grid1's column order, which the edit code relies on: 1 machno, 2 machine, 3
        ' coinbox, 4 coinqty, 6 vtime, 9 machser, 10 machid, 11 machfl.
        SQL = "select * from coinin where " & "vdate='" & vdate.Text & "' " & " and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "'" & " order by vtime desc "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read()
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' Saves one entry. It checks the date text and that a machine has been resolved (machid1 is
    ''' filled by MachList_Click, machno_KeyPress or machser_KeyPress), inserts into coinin, then
    ''' adds the row at the top of the grid to match the newest-first order.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim x As Integer
        Dim count As Integer
        count = 0
        ' A space means the masked date is not fully typed; with the length check this requires
        ' the exact yyyy-mm-dd shape before IsDate tests the value itself.
        For x = 1 To Len(vdate.Text)
            If Mid(vdate.Text, x, 1) = Space(1) Then
                count = 1
            End If
        Next
        If Len(vdate.Text) <> 10 Or count = 1 Then
            MsgBox("日期格式不對(yyyy-mm-dd)", , "Error")
            Exit Sub
        End If
        If Not IsDate(vdate.Text) Then
            MsgBox("日期有誤", , "Error")
            Exit Sub
        End If
        ' If both counts are zero, or non-numeric (Val then returns 0), the save is skipped
        ' without any message.
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then
            Exit Sub
        End If
        If machno.Text = "" Or machine.Text = "" Then
            Exit Sub
        End If
        If machid1.Text = "" Then   '空代碼
            MsgBox("機台ID有誤", , "Error")
            Exit Sub
        End If
        ' The time is read again here so vtime is the moment of saving. vdate stays the business
        ' date, so the two may fall on different calendar days.
        LogTime = Strings.Right("00" & Trim(Str$(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str$(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str$(Second(TimeOfDay))), 2)
        LogDay = Trim(Str$(Year(Today))) & "-" & Strings.Right("00" & Trim(Str$(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str$(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
        RfConn.Open()           '開啟資料庫連線
        ' vtime, with kindno and kindcoin, is what later edits use to find this row. Only machno
        ' goes through the positional ? parameter; the other text fields are passed through
        ' tTransfer and embedded in the SQL string.
        SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl) values ('" & vdate.Text & "',?,'" & tTransfer(machine.Text) & "','" & Val(coinbox.Text) & "','" & Val(coinqty.Text) & "','" & tTransfer(userid.Text) & "','" & LogDay & " " & LogTime & "','" & Kindcoin & "','" & Kindno & "','" & tTransfer(machid1.Text) & "','" & tTransfer(machser1.Text) & "','" & tTransfer(machfl1.Text) & "')"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' Uses the same column order as the loaded rows; coinbox and coinqty are shown as their
        ' Val numbers.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), userid.Text, LogDay & " " & LogTime, Kindcoin, Kindno, machser1.Text, machid1.Text, machfl1.Text)
        machno.Text = ""
        machine.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        Label9.Text = ""
        machser.Text = ""
        ' Back to machine-code mode so the ten-key panel and MachnoList serve the next entry.
        KNo = 3
        machno.Focus()
    End Sub

    ''' <summary>
    ''' Discards the current entry without saving; unlike Button1 it leaves machser unchanged.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        Label9.Text = ""
        machno.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Asks for confirmation with No as the default button, then toggles silver and gold. The
        ' grid is reloaded because the list is filtered by kindcoin.
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = MsgBoxResult.No Then
            Exit Sub
        End If
        If Kindcoin = "*" Then
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            Kind.BackColor = Color.Silver
            Kindcoin = ""
        Else
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Kind.BackColor = Color.Gold
            Kindcoin = "*"
        End If
        Grid1.Rows.Clear()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
        RfConn.Open()           '開啟資料庫連線
        SQL = "select * from coinin where " & "vdate='" & vdate.Text & "' " & " and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "'" & " order by vtime desc "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read()
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' A rejected keystroke in the masked date points the ten-key panel at the date.
    ''' </summary>
    Private Sub vdate_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub

    ''' <summary>
    ''' Opens the ten-key panel in date mode; this button is disabled at load without edit rights.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Button3.PerformClick()
    End Sub

    Private Sub userid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.Click
        KNo = 2
    End Sub

    ''' <summary>
    ''' Clicking machno also drops a half-entered record, so a new machine has to be resolved.
    ''' </summary>
    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
        KNo = 3
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        Label9.Text = ""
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

    ''' <summary>
    ''' Shows the ten-key panel titled for the current KNo target, with an empty buffer tencum and
    ''' an empty pick list.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        Select Case KNo
            Case 1      '登入日期(YYYYMMDD)
                Label4.Text = "登入日期" & vbCrLf & "(YYYYMMDD)"
            Case 2
                Label4.Text = "登入人員"
            Case 3
                Label4.Text = "兌幣機代碼"
            Case 4
                Label4.Text = "包數"
            Case 5
                Label4.Text = "枚數"
            Case 6
                Label4.Text = "機台代碼"
        End Select
        MachList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Each digit key appends its caption to tencum and refreshes the pick list; tenkey2 to tenkey0
    ''' work the same way.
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
    ''' Backspace on an empty buffer does nothing; otherwise it drops the last character and
    ''' refreshes the list.
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then
            Exit Sub
        End If
        tencum.Text = Strings.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub

    ''' <summary>
    ''' Clears the buffer and any picked machine, so chok rejects mode 3 until a new pick is made.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        Label9.Text = ""
    End Sub

    ''' <summary>
    ''' Fills MachList with tnmenu.Mach_NO rows whose column 0 starts with the typed digits, e.g.
    ''' "12" matches "123" but not "312". Items are fixed width: col 0 in chars 1-8, "#", col 3 in
    ''' 10-12, col 1 in 13-62, "#", col 4 in 64-66, "#", col 2 in 68-78. MachList_Click reads these
    ''' same positions, so both must change together.
    ''' </summary>
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
        ' Because machid1 is cleared on every keystroke, a machine counts as resolved only when it
        ' is picked from the list after the last key.
        If (KNo = 3 Or KNo = 6) And tencum.Text <> "" Then
            machid1.Text = ""
            machser1.Text = ""
            machfl1.Text = ""
            machine.Text = ""
            MachList.Items.Clear()
            For I = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                ' Lets the form keep handling input while a large array is scanned.
                Application.DoEvents()
                If Mid(tnmenu.Mach_NO(I, 0), 1, Len(tencum.Text)) = tencum.Text Then
                    MachList.Items.Add(Mid(tnmenu.Mach_NO(I, 0) & Space(8), 1, 8) & "#" & Mid(tnmenu.Mach_NO(I, 3) & Space(3), 1, 3) & Mid(tnmenu.Mach_NO(I, 1) & Space(50), 1, 50) & "#" & Mid(tnmenu.Mach_NO(I, 4) & Space(3), 1, 3) & "#" & Mid(tnmenu.Mach_NO(I, 2) & Space(11), 1, 11))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Cancels the ten-key panel or the inline editor without writing anything.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    ''' <summary>
    ''' Applies the ten-key buffer to the field chosen by KNo, then closes the panel. A failed check
    ''' exits early and leaves the panel open for another try.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Select Case KNo
            Case 1      '登入日期(YYYYMMDD)
                If Len(tencum.Text) = 8 Then
                    ' Eight digits YYYYMMDD are split into YYYY-MM-DD only for the IsDate test;
                    ' vdate gets the raw digits and the grid is not reloaded. Button6 recomputes
                    ' LogDay before using it.
                    LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                    If Not IsDate(LogDay) Then
                        MsgBox("日期有誤", , "Error")
                        Exit Sub
                    End If
                    vdate.Text = tencum.Text
                Else
                    MsgBox("日期有誤", , "Error")
                    Exit Sub
                End If

            Case 2
            Case 3
                machno.Text = tencum.Text
                ' machid1 is set only by a MachList pick after the last key, so a typed code
                ' without a pick is rejected.
                If machid1.Text = "" Then
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", , "Error")
                Else
                    coinbox.Focus()
                End If
            ' Changes the machine code of the selected grid row. The code must exist in machcurr;
            ' the row takes machcurr's machine name, and machid, machser and machfl are blanked,
            ' so they must be set again through column 9.
            Case 6
                machno.Text = tencum.Text
                machine.Text = ""
                RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
                RfConn.Open()           '開啟資料庫連線
                SQL = "Select * from machcurr where machno=?"
                RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs = RFConnCom.ExecuteReader()
                If rs.Read() Then
                    TextBox1.Text = tencum.Text
                    ' ODBC parameters are positional, so the AddWithValue order must follow the ?
                    ' marks: machno, vtime, kindno, kindcoin. The names are ignored.
                    SQL = "update coinin set machno=?,machine='" & tTransfer(rs("machine")) & "',machid='',machser='',machfl=''" & " where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    ' The row is found by its vtime cell (column 6) plus the current token kind.
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value = TextBox1.Text
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(9).Value = ""
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = ""
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = ""
                Else
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", , "Error")
                End If
                rs.Close()
                RfConn.Close()
                ' Returns to new-entry mode once the row edit is done, whether or not it
                ' succeeded.
                KNo = 3
                machno.Focus()

            Case 4
                ' Val turns input with no leading digits into 0 before it is stored.
                coinbox.Text = Val(tencum.Text)
            Case 5
                coinqty.Text = Val(tencum.Text)
        End Select


        Panel1.Visible = False
        Grid1.Enabled = True
    End Sub

    ''' <summary>
    ''' Parses the selected fixed-width item back into fields at the positions MachnoList wrote.
    ''' Label9 shows machid#machfl as a sign that a machine is resolved.
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.Click
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        machser1.Text = Trim(Mid(MachList.SelectedItem, 10, 3))
        machfl1.Text = Trim(Mid(MachList.SelectedItem, 64, 3))
        machid1.Text = Trim(Mid(MachList.SelectedItem, 68, 11))
        machine.Text = Trim(Mid(MachList.SelectedItem, 13, 50))
        Label9.Text = machid1.Text & "#" & machfl1.Text
        machser.Text = machser1.Text
    End Sub

    ''' <summary>
    ''' Same as Button5, but also clears machser.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        Label9.Text = ""
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machser.Text = ""
        machno.Focus()
    End Sub

    Private Sub TextBox1_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles TextBox1.HelpRequested

    End Sub

    ''' <summary>
    ''' Enter commits the inline edit opened by Grid1_DoubleClick for the current column and updates
    ''' only that column (plus the columns that depend on it) in the matching coinin row. Other keys
    ''' are uppercased, and in column 1 only digits and backspace pass.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Enter is ignored while another query still has RfConn open.
            If RfConn.State = ConnectionState.Open Then
                Exit Sub
            End If
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 1
                    TextBox1.Text = Trim(TextBox1.Text)
                    SQL = "Select * from machcurr where machno=?"
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
                    RfConn.Open()           '開啟資料庫連線
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader()
                    ' Same update as chok case 6: new code and name, with machid, machser and
                    ' machfl blanked in both the database and the grid.
                    If rs.Read() Then
                        SQL = "update coinin set machno=?,machine='" & tTransfer(rs("machine")) & "',machid='',machser='',machfl=''" & " where vtime=? and kindno=? and kindcoin=?"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = ""
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(9).Value = ""
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = ""
                    Else
                        MsgBox("無此機台代碼", , "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
                Case 3
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
                    RfConn.Open()           '開啟資料庫連線
                    ' Counts are stored as Val numbers, e.g. "12a" stores 12.
                    SQL = "update coinin set coinbox='" & Val(TextBox1.Text) & "' where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
                    RfConn.Open()           '開啟資料庫連線
                    SQL = "update coinin set coinqty='" & Val(TextBox1.Text) & "' where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                ' Column 9 changes the serial. The row's machno (column 1) with the new serial
                ' must exist in machcurr, and machid and machfl are copied from that record.
                Case 9
                    TextBox1.Text = Trim(TextBox1.Text)
                    SQL = "Select * from machcurr where machno=? and machser=?"
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
                    RfConn.Open()           '開啟資料庫連線
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value)
                    RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader()
                    If rs.Read() Then
                        SQL = "update coinin set machser=?,machid=?,machfl=?" & " where vtime=? and kindno=? and kindcoin=?"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@machid", rs("machid"))
                        RFConnCom.Parameters.AddWithValue("@machfl", rs("machfl"))
                        RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machid")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = rs("machfl")
                    Else
                        MsgBox("無此機台代碼", , "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
            End Select
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Subtracting 32 maps a-z to A-Z in ASCII, e.g. 'b' (98) becomes 'B' (66).
            If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then   '將英文小寫變大寫
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 1
                    ' Setting KeyChar to Chr(0) swallows the key. Keys.Back is 8, so backspace
                    ' still passes; letters were already uppercased above and are rejected here.
                    If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or (Asc(e.KeyChar) = Keys.Back) Then
                    Else
                        e.KeyChar = Chr(0)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Opens TextBox1 over the current cell for columns 1, 3, 4 and 9 when the user has edit
    ''' rights. The grid stays disabled until TextBox1_KeyPress or Button4 enables it again.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim x As Integer, y As Integer
        If Grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        If tnmenu.Edit_OK <> 1 Then
            MsgBox("無修改權限", , "Error")
            Exit Sub
        End If
        If Not TextBox1.Visible And (Grid1.CurrentCell.ColumnIndex = 1 Or Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4 Or Grid1.CurrentCell.ColumnIndex = 9) Then
            ' KNo 6 makes the ten-key panel, if opened now, edit this row's machine code through
            ' chok.
            KNo = 6
            ' The cell rectangle is relative to Grid1, so adding Grid1's Left and Top gives the
            ' position in Grid1's container.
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

    ''' <summary>
    ''' Enter resolves the typed code. machcurr is tried first: a hit only fills the name and moves
    ''' to machser, where the serial decides machid. Otherwise the WinGift MACHINE table is tried: a
    ''' hit uses machno as machid with serial "01" and machfl "A", and skips to coinbox.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
            RfConn.Open()           '開啟資料庫連線
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            rs = RFConnCom.ExecuteReader()
            If rs.Read() Then
                machine.Text = rs("machine")
                machser.Focus()
            Else

                'WinGift_mdb資料庫連接1
                Try
                    WinGiftConn = New Odbc.OdbcConnection(WinGiftStr)    '建連線物件
                    WinGiftConn.Open()           '開啟資料庫連線
                Catch ex As Exception
                    MsgBox("無法連線到資料庫:" & ex.Message)
                    rs.Close()
                    RfConn.Close()
                    Exit Sub
                End Try
                SQL = "Select * from MACHINE where machno=?"
                WinGiftConnCom = New Odbc.OdbcCommand(SQL, WinGiftConn)
                WinGiftConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs1 = WinGiftConnCom.ExecuteReader()
                If rs1.Read() Then
                    machine.Text = rs1("machine")
                    machid1.Text = rs1("machno")
                    machser1.Text = "01"
                    machser.Text = "01"
                    machfl1.Text = "A"
                    Label9.Text = machid1.Text & "#" & machfl1.Text
                    coinbox.Focus()
                Else
                    machine.Text = ""
                    machid1.Text = ""
                    machser1.Text = ""
                    machfl1.Text = ""
                    Label9.Text = ""
                    MsgBox("無此機台代碼", , "Error")

                End If
                rs1.Close()
                WinGiftConn.Close()
            End If
            rs.Close()
            RfConn.Close()
        Else
            If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then   '將英文小寫變大寫
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up machno with the serial in machcurr; an empty serial becomes "01". Fields are
    ''' cleared first, so a failed lookup leaves no stale machid for Button6.
    ''' </summary>
    Private Sub machser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machser.KeyPress
        If Asc(e.KeyChar) = 13 Then
            machid1.Text = ""
            machser1.Text = ""
            machfl1.Text = ""
            Label9.Text = ""
            If machser.Text = "" Then
                machser.Text = "01"
            End If
            RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
            RfConn.Open()           '開啟資料庫連線
            SQL = "Select * from machcurr where machno=? and  machser=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("@machser", machser.Text)
            rs = RFConnCom.ExecuteReader()
            If rs.Read() Then
                machid1.Text = rs("machid")
                machser1.Text = rs("machser")
                machfl1.Text = rs("machfl")
                Label9.Text = rs("machid") & "#" & rs("machfl")
                coinbox.Focus()
            Else
                machser.Text = ""
                MsgBox("無此機台序號", , "Error")
                machser.Focus()
            End If
            rs.Close()
            RfConn.Close()
        Else
            If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then   '將英文小寫變大寫
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
        End If
    End Sub

    Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        ' Enter moves on to coinqty; otherwise only digits and backspace are accepted.
        If Asc(e.KeyChar) = 13 Then
            coinqty.Focus()
        Else
            If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or (Asc(e.KeyChar) = Keys.Back) Then
            Else
                e.KeyChar = Chr(0)
            End If
        End If
    End Sub

    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Enter in the last field saves the entry through Button6.
            Button6.PerformClick()
        Else
            If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or (Asc(e.KeyChar) = Keys.Back) Then
            Else
                e.KeyChar = Chr(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the date one day forward and reloads; the click is skipped while a query is open or
    ''' the date text is not a valid date.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If Not IsDate(vdate.Text) Then
            Exit Sub
        End If
        ' DateAdd carries over month and year ends, and the parts are padded back to yyyy-mm-dd.
        vdate.Text = Trim(Str$(Year(DateAdd("d", 1, CDate(vdate.Text))))) & "-" & Strings.Right("00" & Trim(Str$(Month(DateAdd("d", 1, CDate(vdate.Text))))), 2) & "-" & Strings.Right("00" & Trim(Str$(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(vdate.Text))))), 2)

        Grid1.Rows.Clear()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
        RfConn.Open()           '開啟資料庫連線
        SQL = "select * from coinin where " & "vdate='" & vdate.Text & "' " & " and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "'" & " order by vtime desc "

        ' This second assignment replaces the first, so after stepping, the list has no
        ' overtime='' filter and shows rows with overtime set, unlike load and Button8.
        SQL = "select * from coinin where " & "vdate='" & vdate.Text & "' " & " and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "'" & " order by vtime desc "

        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read()
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' Same as vdateup, one day back.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If Not IsDate(vdate.Text) Then
            Exit Sub
        End If
        vdate.Text = Trim(Str$(Year(DateAdd("d", -1, CDate(vdate.Text))))) & "-" & Strings.Right("00" & Trim(Str$(Month(DateAdd("d", -1, CDate(vdate.Text))))), 2) & "-" & Strings.Right("00" & Trim(Str$(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(vdate.Text))))), 2)
        Grid1.Rows.Clear()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)    '建連線物件
        RfConn.Open()           '開啟資料庫連線
        SQL = "select * from coinin where " & "vdate='" & vdate.Text & "' " & " and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' " & " order by vtime desc "
        ' As in vdateup, this query replaces the one before it, so rows are listed whatever their
        ' overtime value.
        SQL = "select * from coinin where " & "vdate='" & vdate.Text & "' " & " and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "' " & " order by vtime desc "

        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read()
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

End Class
