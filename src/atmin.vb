' Records coin or token entries for game machines against a business date, keeping them in a
' `coinin` table reached over ODBC and listing them in `Grid1`. Load works out the business date
' from the clock, `tnmenu.Trans_Time` and `tnmenu.Time_HL`, then fills the grid with that date's
' open rows for the current token kind. An entry is built as follows: a machine number is typed or
' picked from the on-screen keypad, its serial is looked up in `machcurr` (falling back to the
' WinGift `MACHINE` table), then coin box and quantity are entered, and `Button6` inserts the row
' and puts it at the top of the grid. Saved rows are edited in place by double-clicking a grid
' cell, and each update finds its row by `vtime`, `kindno` and `kindcoin`. The field `KNo` is
' shared by all handlers and decides which input the keypad buffer `tencum` feeds.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Globalization
Imports System.Resources
''' <summary>
''' Each database action opens `RfConn`, runs its commands and closes it again before the handler
''' returns, so no connection stays open between events.
''' </summary>
Public Class atmin



    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Int64
    Dim myerror As Exception
    Dim PressSTOP As Int32
    Dim TransferMON As Int32

    ''' <summary>
    ''' Set to "2" at load and never changed; every select, insert and update on `coinin` filters or
    ''' stamps rows with it.
    ''' </summary>
    Dim Kindno As String
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim rs1 As Odbc.OdbcDataReader
    ''' <summary>
    ''' Created at declaration so `State` can be read before any handler has opened it; the edit and
    ''' date-step handlers return early while it is `Open`.
    ''' </summary>
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String

    ''' <summary>
    ''' Token kind: "" means silver and "*" means gold. `Button8` toggles it, and it is part of
    ''' every `coinin` filter, so the grid only ever shows one kind.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' Keypad target shared across handlers: 1 date, 2 user, 3 machine number, 4 coin box, 5 coin
    ''' quantity, 6 machine number of the selected grid row.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RM As ResourceManager
    Dim CI As CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font

    ''' <summary>
    ''' Sets language, enables the date controls, computes the business date and loads the grid. The
    ''' steps run in this order because the query needs `vdate.Text` to be set first.
    ''' </summary>
    Private Sub atmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = tnmenu.Button11.Text

        RM = New ResourceManager("RENVODOR.atmin", _
           System.Reflection.Assembly.GetExecutingAssembly())
        ' For `Lang_X` "C" no culture is assigned here; for that language the control text is
        ' converted to Simplified Chinese at the end of Load instead.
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

        ' `Button7` opens the keypad in date mode, and it starts disabled. The date can also be
        ' stepped with the up/down buttons, but only when `tnmenu.Edit_OK` is 1.
        Button7.Enabled = False

        vdate.Enabled = False
        If tnmenu.Edit_OK <> 1 Then

            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        kindtitle.Text = Me.Text

        userid.Text = Wordback.WordShow.Text

        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        ' `KNo` starts at 3, so the first keypad use targets the machine number.
        Kindno = "2"
        KNo = 3
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0

        ' Zero-padded HH:mm:ss, e.g. 7:05:09 becomes "07:05:09". The fixed width lets the plain
        ' string comparisons against `Trans_Time` below order times correctly.
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        ' Calendar day as yyyy-MM-dd; this is the clock date, while `vdate` holds the business
        ' date, and the two can differ.
        LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

        vdate.Text = LogDay

        ' With `Time_HL` 0 the business day starts at `Trans_Time`, so earlier times belong to the
        ' day before. For example, at "03:15:00" with `Trans_Time` "06:00:00", `vdate` becomes
        ' yesterday.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)

            End If

        Else

            ' With any other `Time_HL`, times after `Trans_Time` already count as the next
            ' business day.
            If LogTime > tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(LogDay))))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)


            End If

        End If


        Label9.Text = ""
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Only rows with an empty `overtime` are listed, newest `vtime` first; `Button6` keeps
        ' that order by inserting new rows at index 0.
        SQL = "select * from coinin where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", Kindno)
        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
        rs = RFConnCom.ExecuteReader

        Do While rs.Read
            ' Grid column layout used by every cell index in this form: 0 vdate, 1 machno, 2
            ' machine, 3 coinbox, 4 coinqty, 5 userid, 6 vtime, 7 kindcoin, 8 kindno, 9 machser,
            ' 10 machid, 11 machfl. Column 6 is the row key for all later updates.
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()
        If tnmenu.Lang_X = "C" Then
            ' `myindex` runs in step with the For Each so the control is read through
            ' `Me.Controls` by position; labels and buttons are converted directly, while group
            ' boxes and panels are handed to `exChangSimpLe`.
            Dim myindex As Integer = 0
            For Each mych As Object In Me.Controls

                If TypeOf Me.Controls(myindex) Is Label Then
                    Me.Controls(myindex).Text = StrConv(Me.Controls(myindex).Text, VbStrConv.SimplifiedChinese, &H804)
                End If

                If TypeOf Me.Controls(myindex) Is Button Then
                    Me.Controls(myindex).Text = StrConv(Me.Controls(myindex).Text, VbStrConv.SimplifiedChinese, &H804)
                End If
                If TypeOf Me.Controls(myindex) Is GroupBox Then
                    exChangSimpLe(Me.Controls(myindex))
                End If
                If TypeOf Me.Controls(myindex) Is Panel Then
                    exChangSimpLe(Me.Controls(myindex))
                End If
                myindex = myindex + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Saves the entry. The checks run in order: date shape, real date, a non-zero amount, machine
    ''' number and name present, and a machine ID present; the first failure exits without writing
    ''' anything.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim i As Int32
        Dim IsDateBad As Integer
        IsDateBad = 0
        ' Unfilled positions of the date mask show as spaces, so any space means the date is
        ' incomplete even when the length is 10.
        For i = 1 To Len(vdate.Text)
            If Mid(vdate.Text, i, 1) = Space(1) Then
                IsDateBad = 1
            End If

        Next
        If Not Len(vdate.Text) = 10 Or IsDateBad = 1 Then
            MsgBox("日期格式不對(yyyy-mm-dd)", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        If Not IsDate(vdate.Text) Then
            MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        ' `Val` of an empty box is 0, so leaving both amounts blank exits silently with no
        ' message.
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then
            Exit Sub

        End If
        If machno.Text = "" Or machine.Text = "" Then
            Exit Sub
        End If
        ' `machid1` is only filled by a successful serial lookup, a list pick or the WinGift
        ' fallback, so this blocks saving a machine whose serial was never resolved.
        If machid1.Text = "" Then
            MsgBox("機台ID有誤", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        ' Fresh timestamp; `LogDay & " " & LogTime` becomes the row's `vtime`, the value later
        ' edits use to find this row again.
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)


        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl) values (?,?,'" & tTransfer(machine.Text) & "','" & Val(coinbox.Text) & "','" & Val(coinqty.Text) & "','" & tTransfer(userid.Text) & "',?,?,?,'" & tTransfer(Me.machid1.Text) & "','" & tTransfer(Me.machser1.Text) & "','" & tTransfer(Me.machfl1.Text) & "')"

        RFConnCom = New OdbcCommand(SQL, RfConn)
        ' ODBC parameters are positional, so these five must follow the order of the ? marks:
        ' vdate, machno, vtime, kindcoin, kindno. The other columns are written into the SQL text
        ' itself.
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", machno.Text)
        RFConnCom.Parameters.AddWithValue("?", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
        RFConnCom.Parameters.AddWithValue("?", Kindno)

        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' Mirrors the inserted row into grid row 0 using the same column layout as the load query,
        ' so no reload is needed.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), userid.Text, LogDay & " " & LogTime, Kindcoin, Kindno, Me.machser1.Text, Me.machid1.Text, Me.machfl1.Text)

        machno.Text = ""
        machine.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        Label9.Text = ""
        machser.Text = ""
        ' Resets the keypad target to the machine number for the next entry.
        KNo = 3
        machno.Focus()

    End Sub

    ''' <summary>
    ''' Clears the entry fields only; the grid and the database are untouched, and `machser` is left
    ''' as it was.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.machid1.Text = ""
        Me.machser1.Text = ""
        Me.machfl1.Text = ""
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
        ' `DefaultButton2` makes "No" the default, so pressing Enter in the prompt does not switch
        ' kinds.
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
        If Result <> MsgBoxResult.Yes Then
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


        ' The grid is cleared and reloaded because the kind is part of the query filter and the
        ' grid only ever shows one kind.
        Me.Grid1.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinin where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", Kindno)
        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
        rs = RFConnCom.ExecuteReader

        Do While rs.Read
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' A rejected keystroke in the date mask points the keypad at the date, so the next `Button3`
    ''' asks for YYYYMMDD.
    ''' </summary>
    Private Sub vdate_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Button3.PerformClick()
    End Sub

    Private Sub userid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.Click
        KNo = 2
    End Sub

    ''' <summary>
    ''' Clicking the machine number starts a fresh entry: all machine-related fields are cleared so
    ''' an ID from an earlier pick cannot pass `Button6`'s check.
    ''' </summary>
    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
        KNo = 3
        Me.machid1.Text = ""
        Me.machser1.Text = ""
        Me.machfl1.Text = ""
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
    ''' Opens the keypad panel with an empty buffer and an empty machine list, and labels the panel
    ''' from `KNo`; for values outside 1 to 6 the label keeps its previous text.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Visible = False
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
            Case 6
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "msgmachno")
        End Select
        MachList.Items.Clear()

    End Sub

    ''' <summary>
    ''' Each digit key appends to `tencum` and rebuilds the machine list, so the list narrows with
    ''' every digit typed.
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
    ''' refilters, e.g. "123" becomes "12".
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then
            Exit Sub
        End If

        tencum.Text = Strings.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()

    End Sub

    ''' <summary>
    ''' Clearing also drops the picked machine's ID, so `chok` in machine mode will reject until a
    ''' new list pick is made.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
        Me.machid1.Text = ""
        Me.machser1.Text = ""
        Me.machfl1.Text = ""
        Me.Label9.Text = ""
    End Sub

    ''' <summary>
    ''' Refills `MachList` with machines whose number starts with the buffer, but only in modes 3
    ''' and 6 with a non-empty buffer. Any change also clears the chosen machine, so a pick must
    ''' follow the last keystroke.
    ''' </summary>
    Private Sub MachnoList()
        Dim i As Integer
        tencum.Text = Trim(tencum.Text)
        If (KNo = 3 Or KNo = 6) And tencum.Text <> "" Then
            Me.machid1.Text = ""
            machser1.Text = ""
            machfl1.Text = ""
            machine.Text = ""
            MachList.Items.Clear()
            ' `tnmenu.Mach_NO` is read as a two-dimensional array with columns 0 to 4: number,
            ' name, ID, serial, and the value that goes to `machfl1`.
            For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                Application.DoEvents()

                ' Prefix match: a buffer of "12" keeps numbers like "120" and "1205" but not
                ' "312".
                If Mid(tnmenu.Mach_NO(i, 0), 1, Len(tencum.Text)) = tencum.Text Then
                    ' Fixed-width item that `MachList_Click` slices by position: chars 1-8 number,
                    ' 9 '#', 10-12 serial, 13-62 name, 63 '#', 64-66 `machfl1` value, 67 '#',
                    ' 68-78 ID. Longer values are cut to these widths.
                    MachList.Items.Add(Mid(tnmenu.Mach_NO(i, 0) & Space(8), 1, 8) & "#" & Mid(tnmenu.Mach_NO(i, 3) & Space(3), 1, 3) & Mid(tnmenu.Mach_NO(i, 1) & Space(50), 1, 50) & "#" & Mid(tnmenu.Mach_NO(i, 4) & Space(3), 1, 3) & "#" & Mid(tnmenu.Mach_NO(i, 2) & Space(11), 1, 11))

                End If
            Next

        Else

        End If


    End Sub

    ''' <summary>
    ''' Closes the keypad and any cell editor without applying the buffer, and gives control back to
    ''' the grid.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    ''' <summary>
    ''' Applies the keypad buffer to the input chosen by `KNo`, then hides the panel.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click

        Select Case KNo

            Case 1
                ' Eight digits are reshaped only to test validity, e.g. "20240131" becomes
                ' "2024-01-31"; the raw digits are what go into the `vdate` mask. The grid is not
                ' reloaded here.
                If Len(tencum.Text) = 8 Then
                    LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                    If Not IsDate(LogDay) Then
                        MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                        Exit Sub
                    Else
                        vdate.Text = tencum.Text
                    End If
                Else
                    MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                    Exit Sub


                End If
            Case 2

            Case 3
                ' Success depends on `machid1`, which only a `MachList` pick after the last
                ' keystroke sets; typing digits without picking leads to the error and a cleared
                ' number.
                machno.Text = tencum.Text
                If Me.machid1.Text = "" Then
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                Else
                    coinbox.Focus()
                End If
            Case 6
                ' Keypad path for changing a saved row's machine: the row is found through grid
                ' column 6, and its serial, ID and `machfl` are blanked because they belonged to
                ' the old machine.
                machno.Text = tencum.Text
                machine.Text = ""
                RfConn = New OdbcConnection(RFreaderStr)
                RfConn.Open()
                SQL = "Select * from machcurr where machno=?"
                RFConnCom = New OdbcCommand(SQL, RfConn)
                RFConnCom.Parameters.AddWithValue("?", machno.Text)
                rs = RFConnCom.ExecuteReader
                If rs.Read Then
                    TextBox1.Text = tencum.Text
                    ' This update matches on vtime together with kindno and kindcoin.
                    SQL = "update coinin set machno=?,machine='" & tTransfer(rs("machine")) & "',machid='',machser='',machfl='' where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("?", Convert.ToString(Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                    RFConnCom.Parameters.AddWithValue("?", Kindno)
                    RFConnCom.Parameters.AddWithValue("?", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value = TextBox1.Text
                    Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                    Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(9).Value = ""
                    Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = ""
                    Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = ""
                Else
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                End If
                rs.Close()
                RfConn.Close()
                ' Leaves edit mode so the keypad and the clicks go back to entering new rows.
                KNo = 3
                machno.Focus()

            Case 4
                ' `Val` stores the number only, e.g. "007" becomes 7.
                coinbox.Text = Val(tencum.Text)
            Case 5
                coinqty.Text = Val(tencum.Text)

        End Select

        Panel1.Visible = False
        Grid1.Enabled = True

    End Sub

    ''' <summary>
    ''' Reads the fixed positions written by `MachnoList`; the ID and `machfl1` value are joined
    ''' with '#' in `Label9`.
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MachList.Click

        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        machser1.Text = Trim(Mid(MachList.SelectedItem, 10, 3))
        machfl1.Text = Trim(Mid(MachList.SelectedItem, 64, 3))
        machid1.Text = Trim(Mid(MachList.SelectedItem, 68, 11))
        machine.Text = Trim(Mid(MachList.SelectedItem, 13, 50))
        Label9.Text = machid1.Text + "#" + machfl1.Text
        machser.Text = machser1.Text

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.machid1.Text = ""
        Me.machser1.Text = ""
        Me.machfl1.Text = ""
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
    ''' Enter commits the cell editor to the database and the grid, acting on the grid's current
    ''' column. Other keys are uppercased, and column 1 accepts only digits and backspace.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        If Asc(e.KeyChar) = 13 Then
            ' Ignores Enter while another handler holds the connection open, so a second commit
            ' cannot start inside the first.
            If RfConn.State = ConnectionState.Open Then
                Exit Sub
            End If
            Select Case Grid1.CurrentCell.ColumnIndex
                ' New machine number: it must exist in `machcurr`. The name is taken from there,
                ' and the serial, ID and `machfl` are blanked for both the row and the grid.
                Case 1
                    TextBox1.Text = Trim(TextBox1.Text)

                    SQL = "Select * from machcurr where machno=?"
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update coinin set machno=?,machine='" & tTransfer(rs("machine")) & "',machid='',machser='',machfl='' where vtime=? and kindno=? and kindcoin=?"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                        RFConnCom.Parameters.AddWithValue("?", Kindno)
                        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                        Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = ""
                        Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(9).Value = ""
                        Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = ""
                    Else
                        MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
                ' Coin box and quantity edits store `Val` of the text, so non-numeric input saves
                ' as 0.
                Case 3
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinin set coinbox='" & Val(TextBox1.Text) & "' where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", Convert.ToString(Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                    RFConnCom.Parameters.AddWithValue("?", Kindno)
                    RFConnCom.Parameters.AddWithValue("?", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 4
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinin set coinqty='" & Val(TextBox1.Text) & "' where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", Convert.ToString(Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                    RFConnCom.Parameters.AddWithValue("?", Kindno)
                    RFConnCom.Parameters.AddWithValue("?", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)

                ' New serial: it is checked against the row's own machine number in grid column 1,
                ' and the matching ID and `machfl` are copied into the row.
                Case 9
                    TextBox1.Text = Trim(TextBox1.Text)
                    SQL = "Select * from machcurr where machno=? and machser=?"
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("?", Convert.ToString(Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value))
                    RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update coinin set machser=?,machid=?,machfl=? where vtime=? and kindno=? and kindcoin=?"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("?", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machid")))
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(rs("machfl")))
                        RFConnCom.Parameters.AddWithValue("?", Convert.ToString(Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                        RFConnCom.Parameters.AddWithValue("?", Kindno)
                        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machid")
                        Me.Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = rs("machfl")

                    Else
                        MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()

            End Select
            TextBox1.Visible = False

            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Lowercase a to z (97 to 122) is shifted by 32 to uppercase, e.g. 'b' 98 becomes 'B'
            ' 66.
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
            If Grid1.CurrentCell.ColumnIndex = 1 Then

                ' VB `And` binds tighter than `Or`, so this reads as (digit) Or backspace; any
                ' other key is replaced with Chr(0) and dropped.
                If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then Exit Sub
                e.KeyChar = Chr(0)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Opens the inline editor over the current cell, only for columns 1, 3, 4 and 9. The grid is
    ''' disabled until Enter in `TextBox1` or `Button4` re-enables it.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim vvx As Integer, vvy As Integer
        If Grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 1 Or Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4 Or Grid1.CurrentCell.ColumnIndex = 9) Then
            KNo = 6
            ' Cell rectangles are relative to the grid, so the grid's own position is added to
            ' place `TextBox1` on the form.
            vvx = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Left + Grid1.Left
            vvy = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Top + Grid1.Top
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = vvy
            TextBox1.Left = vvx
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up the typed machine. A hit in `machcurr` fills the name and moves to the serial
    ''' box. A miss falls back to the WinGift `MACHINE` table, where a hit fills everything with
    ''' serial "01" and `machfl1` "A" and skips the serial step.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress

        If Asc(e.KeyChar) = 13 Then
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("?", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs("machine")
                machser.Focus()
            Else
                Try
                    WinGiftConn = New OdbcConnection(WinGiftStr)
                    WinGiftConn.Open()
                Catch ex As Exception
                    MsgBox("無法連線到資料庫:" & ex.Message)
                    rs.Close()
                    RfConn.Close()
                    Exit Sub
                End Try

                SQL = "Select * from MACHINE where machno=?"
                WinGiftConnCom = New OdbcCommand(SQL, WinGiftConn)
                WinGiftConnCom.Parameters.AddWithValue("?", machno.Text)
                rs1 = WinGiftConnCom.ExecuteReader
                If rs1.Read Then
                    machine.Text = rs1("machine")
                    machid1.Text = rs1("machno")
                    machser1.Text = "01"
                    machser.Text = "01"
                    machfl1.Text = "A"
                    Label9.Text = machid1.Text + "#" + machfl1.Text
                    coinbox.Focus()
                Else
                    machine.Text = ""
                    machid1.Text = ""
                    machser1.Text = ""
                    machfl1.Text = ""
                    Label9.Text = ""
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                End If
                rs1.Close()
                WinGiftConn.Close()
            End If
            rs.Close()
            RfConn.Close()

        End If

        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Enter resolves machine number plus serial in `machcurr`; a blank serial defaults to "01".
    ''' Success fills the ID fields and moves to coin box, while failure clears the serial and keeps
    ''' focus there.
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

            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=? and  machser=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("?", machno.Text)
            RFConnCom.Parameters.AddWithValue("?", machser.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machid1.Text = rs("machid")
                machser1.Text = rs("machser")
                machfl1.Text = rs("machfl")
                Label9.Text = rs("machid") & "#" & rs("machfl")
                coinbox.Focus()
            Else
                machser.Text = ""
                MsgBox("無此機台序號", MsgBoxStyle.OkOnly, "Error")
                machser.Focus()
            End If
            rs.Close()
            RfConn.Close()

        End If

        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Only digits and backspace are accepted; Enter moves on to the quantity, which leads the
    ''' keyboard path toward saving.
    ''' </summary>
    Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        If Asc(e.KeyChar) = 13 Then
            coinqty.Focus()
        Else
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then Exit Sub
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        ' Enter here saves the entry through `Button6`, so typing the quantity and pressing Enter
        ' completes a row.
        If Asc(e.KeyChar) = 13 Then
            Button6.PerformClick()
        Else
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then Exit Sub
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Moves the business date forward one day and reloads the grid. `DateAdd` handles month and
    ''' year rollover, and the result is zero-padded back to yyyy-MM-dd.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub

        End If

        If Not IsDate(vdate.Text) Then

            Exit Sub
        End If

        vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(vdate.Text))))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(vdate.Text))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(vdate.Text))))), 2)

        Me.Grid1.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinin where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", Kindno)
        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
        rs = RFConnCom.ExecuteReader

        Do While rs.Read
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()

    End Sub

    ''' <summary>
    ''' Same as `vdateup_Click` but one day back; it is skipped while a query holds the connection
    ''' or the mask holds an invalid date.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub

        End If
        If Not IsDate(vdate.Text) Then

            Exit Sub
        End If
        vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(vdate.Text))))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(vdate.Text))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(vdate.Text))))), 2)

        Me.Grid1.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinin where vdate=?  and kindno=? and overtime='' and kindcoin=?  order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("?", vdate.Text)
        RFConnCom.Parameters.AddWithValue("?", Kindno)
        RFConnCom.Parameters.AddWithValue("?", Kindcoin)
        rs = RFConnCom.ExecuteReader

        Do While rs.Read
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub

    Private Sub machser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machser.TextChanged

    End Sub

    Private Sub MachList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.SelectedIndexChanged

    End Sub


    Private Sub machine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.TextChanged

    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub
End Class
