' Records coin-out entries for game machines in the coinout table of the RFreader ODBC database,
' and lets an operator correct them. Each entry is keyed by the business date in vdate, the fixed
' Kindno, the silver or gold kind in Kindcoin and a vtime timestamp. Every load, insert and update
' filters on these keys, and column 6 of Grid1 carries vtime back as the row key. A machine is
' resolved in one of two ways: by typing into machno and machser, which query machcurr and fall
' back to the MACHINE table of the WinGift database, or through the on-screen keypad, whose target
' is chosen by KNo and which matches codes against tnmenu.Mach_NO. Handlers share one connection
' field, one command field and one reader field, and each opens and closes them within a single
' call.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Resources
Imports System.Globalization

Public Class atmout
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    ''' <summary>
    ''' Current time as zero-padded HH:mm:ss. The fixed width lets Load compare it with
    ''' tnmenu.Trans_Time as plain strings, and Button6 joins it to LogDay to form vtime.
    ''' </summary>
    Dim LogTime As String
    ''' <summary>
    ''' Today's date as yyyy-MM-dd. Button6 recomputes it before building vtime, and chok_Click also
    ''' uses it to hold a date while it checks it.
    ''' </summary>
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Kind number written with every insert and used in every coinout filter and update key. Load
    ''' sets it to "2", and no handler on this form changes it.
    ''' </summary>
    Dim Kindno As String

    ''' <summary>
    ''' Second connection, used only by machno_KeyPress when a code is not found in machcurr.
    ''' </summary>
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    ''' <summary>
    ''' Reader reused by every handler that queries the RFreader database. Each assignment replaces
    ''' the previous reader, so handlers close it before they return.
    ''' </summary>
    Dim rs As OdbcDataReader
    Dim rs1 As OdbcDataReader
    ''' <summary>
    ''' Connection to the RFreader database. Handlers replace it with a new one for each action and
    ''' close it when done. An Open state therefore means a query is still in progress, and vdateup,
    ''' vdatedown, machser_Click and TextBox1_KeyPress check for that before they start.
    ''' </summary>
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    ''' <summary>
    ''' Token kind: an empty string for silver and "*" for gold. Only Button8 toggles it, and it is
    ''' written with each insert and is part of every filter and update key.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' Chooses what the keypad edits: 1 date, 2 user, 3 machine code, 4 coin box, 5 coin count, 6
    ''' the machine code of the selected grid row. Button3 labels the prompt from it, MachnoList
    ''' lists machines only for 3 and 6, and chok_Click branches on it.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RM As ResourceManager
    Dim CI As CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font

    ''' <summary>
    ''' Prepares the form. It picks the culture, locks date editing, starts on silver tokens, works
    ''' out the business date, and fills Grid1 with that date's entries whose overtime is empty.
    ''' </summary>
    Private Sub atmout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button10.Text
        RM = New ResourceManager("RENVODOR.atmout", System.Reflection.Assembly.GetExecutingAssembly())
        ' Lang_X picks the culture. "E" also sets bold Arial fonts, while "T" and unrecognised
        ' values use zh-TW.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New CultureInfo("zh-TW")
            Case "E"
                CI = New CultureInfo("en")
                vbFP = New Font("Arial", 9.0!, FontStyle.Bold)
                vbHead = New Font("Arial", 9.0!, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New CultureInfo("zh-TW")
        End Select

        ' vdate is changed only through vdateup, vdatedown or the keypad. Unless tnmenu.Edit_OK is
        ' 1, the step buttons are locked as well, so the operator stays on the computed business
        ' date.
        Button7.Enabled = False
        vdate.Enabled = False
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        kindtitle.Text = Me.Text
        userid.Text = Wordback.WordShow.Text
        ' Starts on the silver kind with Kindno "2" and KNo 3, so the keypad first targets the
        ' machine code.
        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        Kindno = "2"
        KNo = 3
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0
        ' Right("00" & n, 2) zero-pads each part: hour 7 gives "007" and then "07". LogTime is
        ' therefore eight characters, such as "07:05:09".
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

        vdate.Text = LogDay
        ' Entries belong to a business day that changes at tnmenu.Trans_Time rather than at
        ' midnight. With Time_HL = 0, a time before the cutoff counts as the previous day, e.g.
        ' 03:15:00 against 06:00:00. Otherwise a time after the cutoff counts as the next day,
        ' e.g. 23:30:00 against 22:00:00. The string comparison orders times correctly only when
        ' Trans_Time has the same HH:mm:ss shape.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                ' DateAdd works on the parsed date, so month and year boundaries roll over. The
                ' result is reformatted to yyyy-MM-dd so that queries match the stored vdate text.
                vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        Label9.Text = ""

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Shows only entries with an empty overtime for this date, Kindno and token kind, newest
        ' vtime first. Button6 inserts new rows at the top to keep that order.
        SQL = "select * from coinout where vdate='" & vdate.Text & "'  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            ' This order fixes the twelve grid columns, which the edit handlers index directly: 1
            ' machno, 2 machine, 3 coinbox, 4 coinqty, 6 vtime, 9 machser, 10 machid, 11 machfl.
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()

        ' For simplified Chinese, label and button captions are converted with StrConv using
        ' locale 2052. Group boxes and panels are instead passed to rfpcb_lib.exChangSimpLe.
        If tnmenu.Lang_X = "C" Then
            Dim CtlInt As Integer
            CtlInt = 0
            For Each ctl In Me.Controls
                ' CtlInt advances in step with the For Each loop, so each control is reached by
                ' its index rather than through ctl.
                If TypeOf (Me.Controls.Item(CtlInt)) Is Label Then
                    Me.Controls.Item(CtlInt).Text = StrConv(Me.Controls.Item(CtlInt).Text, VbStrConv.SimplifiedChinese, 2052)

                End If
                If TypeOf (Me.Controls.Item(CtlInt)) Is Button Then
                    Me.Controls.Item(CtlInt).Text = StrConv(Me.Controls.Item(CtlInt).Text, VbStrConv.SimplifiedChinese, 2052)

                End If
                If TypeOf (Me.Controls.Item(CtlInt)) Is GroupBox Then
                    rfpcb_lib.exChangSimpLe(Me.Controls.Item(CtlInt))

                End If
                If TypeOf (Me.Controls.Item(CtlInt)) Is Panel Then
                    rfpcb_lib.exChangSimpLe(Me.Controls.Item(CtlInt))

                End If
                CtlInt += 1
            Next

        End If

    End Sub

    ''' <summary>
    ''' Saves the entry fields as a new coinout row and puts it at the top of Grid1. It runs from
    ''' the button or from Enter in coinqty.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim x As Integer
        Dim space_code As Integer = 0
        ' Rejects a date that is not exactly ten characters or that contains a space, before
        ' checking whether it parses.
        For x = 1 To Len(vdate.Text)
            If Mid(vdate.Text, x, 1) = Space$(1) Then
                space_code = 1
            End If
        Next
        If Len(vdate.Text) <> 10 Or space_code = 1 Then
            MsgBox("日期格式不對(yyyy-mm-dd)", , "Error")
            Exit Sub
        End If
        If IsDate(vdate.Text) = False Then
            MsgBox("日期有誤", , "Error")
            Exit Sub

        End If
        ' Returns without a message when both counts are zero. Val turns blank or non-numeric text
        ' into 0, so "" and "0" both count as zero.
        If Val((coinqty.Text)) = 0 And Val((coinbox.Text)) = 0 Then
            Exit Sub
        End If


        ' A missing code or name also returns silently, but a missing machid1 is reported. machid1
        ' is filled only once a machine is resolved through machser, the keypad list or the
        ' WinGift lookup.
        If machno.Text = "" Or machine.Text = "" Then
            Exit Sub
        End If
        If machid1.Text = "" Then
            MsgBox("機台ID有誤", , "Error")
            Exit Sub
        End If


        ' The time is taken again at save time, so vtime records when the entry was saved, not
        ' when the form opened. Later updates use vtime to find this row.
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()


        ' OdbcCommand binds ? markers by position and ignores the parameter names. The
        ' AddWithValue calls below must therefore stay in the order vdate, machno, coinbox,
        ' coinqty, vtime, kindcoin, kindno. The remaining values are placed in the text after
        ' passing through rfpcb_lib.tTransfer.
        SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl) values (?,?,'" & rfpcb_lib.tTransfer(machine.Text) & "',?,?,'" & rfpcb_lib.tTransfer(userid.Text) & "',?,?,?,'" & rfpcb_lib.tTransfer(machid1.Text) & "','" & rfpcb_lib.tTransfer(machser1.Text) & "','" & rfpcb_lib.tTransfer(machfl1.Text) & "')"

        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
        ' Counts are stored as the text of their Val result, e.g. "12" for the input "012".
        RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(coinbox.Text)))
        RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(coinqty.Text)))
        RFConnCom.Parameters.AddWithValue("@vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' Inserting at index 0 keeps the grid newest-first, like the load query. The cell order
        ' must match the column layout used in Load, with machser before machid.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), userid.Text, LogDay & " " & LogTime, Kindcoin, Kindno, machser1.Text, machid1.Text, machfl1.Text)
        ' Resets the form for the next entry, and KNo returns to 3 so the keypad targets the
        ' machine code again.
        machno.Text = ""
        machine.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        Label9.Text = ""
        machser.Text = ""

        KNo = 3
        machno.Focus()
    End Sub

    ''' <summary>
    ''' Clears the entry fields except machser, then returns focus to machno.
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
        ' The confirmation defaults to No, so pressing Enter alone keeps the current kind.
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
        If Result <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        ' Kindcoin is part of every query and update, so switching kind changes which rows the
        ' form can see and edit. The grid is reloaded for the new kind.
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

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinout where vdate='" & vdate.Text & "'  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
        Loop
        rs.Close()
        RfConn.Close()

    End Sub

    ''' <summary>
    ''' After vdate rejects input, the keypad targets the date (KNo 1).
    ''' </summary>
    Private Sub vdate_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub

    ''' <summary>
    ''' Opens the keypad in date mode by setting KNo before triggering Button3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Button3.PerformClick()
    End Sub

    ''' <summary>
    ''' Clicking an entry field picks the keypad target through KNo.
    ''' </summary>
    Private Sub userid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.Click
        KNo = 2

    End Sub

    ''' <summary>
    ''' Clicking machno also clears the whole entry, so a new machine has to be chosen.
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
    ''' Opens the keypad panel, labels it from KNo, and empties the typed value and the machine
    ''' list. Under KNo 6 this hides TextBox1, so a grid edit can instead go through the keypad and
    ''' chok_Click.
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
    ''' Each digit key appends its caption to tencum and refreshes the machine list, which changes
    ''' only for KNo 3 or 6.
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
    ''' Deletes the last typed character. Empty input returns early because Left would otherwise get
    ''' a length of -1.
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then
            Exit Sub
        End If
        tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()

    End Sub

    ''' <summary>
    ''' Clears the typed value and the resolved id, serial and machfl. A code entered in chok_Click
    ''' is then refused until a list item is picked again.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""

        Label9.Text = ""
    End Sub
    ''' <summary>
    ''' Fills MachList with every tnmenu.Mach_NO row whose code starts with the typed digits, e.g.
    ''' "12" lists "1203" but not "3120". It clears the resolved machine fields first, so a new
    ''' choice from the list is required.
    ''' </summary>
    Private Sub MachnoList()
        Dim X As Integer
        tencum.Text = Trim(tencum.Text)

        If (KNo = 3 Or KNo = 6) And tencum.Text <> "" Then
            machid1.Text = ""
            machser1.Text = ""
            machfl1.Text = ""
            machine.Text = ""
            MachList.Items.Clear()


            ' Column 0 is the code compared here. The whole array is scanned on every key press,
            ' and DoEvents keeps the form responsive during the scan.
            For X = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                System.Windows.Forms.Application.DoEvents()
                If Mid(tnmenu.Mach_NO(X, 0), 1, Len(tencum.Text)) = tencum.Text Then
                    ' Each item is built at fixed widths so MachList_Click can split it by
                    ' position: code in 1-8, '#' at 9, serial (column 3) in 10-12, name (column 1)
                    ' in 13-62, '#' at 63, machfl (column 4) in 64-66, '#' at 67, id (column 2) in
                    ' 68-78. Longer values are cut, e.g. a 60-character name keeps its first 50.
                    MachList.Items.Add(Mid(tnmenu.Mach_NO(X, 0) + Space(8), 1, 8) & "#" & Mid(tnmenu.Mach_NO(X, 3) + Space(3), 1, 3) & Mid(tnmenu.Mach_NO(X, 1) + Space(50), 1, 50) & "#" & Mid(tnmenu.Mach_NO(X, 4) + Space(3), 1, 3) & "#" & Mid(tnmenu.Mach_NO(X, 2) + Space(11), 1, 11))
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Cancels keypad and inline editing without saving anything and hands focus back to the grid.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()

    End Sub

    ''' <summary>
    ''' Applies the keypad value to the field chosen by KNo. When a date is rejected the panel stays
    ''' open so the operator can type it again.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click

        Select Case KNo
            Case 1 ' 日期
                ' Eight digits in yyyyMMdd order are regrouped as yyyy-MM-dd so IsDate can check
                ' them. Button6 recomputes LogDay before it uses it.
                If Len(tencum.Text) = 8 Then
                    LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                    If IsDate(LogDay) = False Then
                        MsgBox("日期有誤", , "Error")
                        Exit Sub
                    End If
                    vdate.Text = tencum.Text
                Else
                    MsgBox("日期有誤", , "Error")
                    Exit Sub

                End If


            Case 2

            Case 3 ' 機台代碼
                machno.Text = tencum.Text
                ' machid1 is filled only by picking from MachList, so a typed code with no
                ' selection is refused and cleared.
                If machid1.Text = "" Then
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", , "Error")
                Else

                    coinbox.Focus()

                End If
            ' Grid edit through the keypad: the typed code must exist in machcurr. The current
            ' row's coinout record then takes the new code and name and loses its machid, serial
            ' and machfl, both in the database and in columns 9-11.
            Case 6
                machno.Text = tencum.Text
                machine.Text = ""
                RfConn = New OdbcConnection(RFreaderStr)
                RfConn.Open()
                SQL = "Select * from machcurr where machno=?"
                RFConnCom = New OdbcCommand(SQL, RfConn)
                RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs = RFConnCom.ExecuteReader
                If rs.Read Then
                    TextBox1.Text = tencum.Text
                    ' This path matches the stored row by vtime, kindno and kindcoin.
                    SQL = "update coinout set machno=?,machine='" & rfpcb_lib.tTransfer(rs("machine")) & "',machid='',machser='',machfl='' where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("@vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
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
                ' Afterwards the keypad targets the entry form's machine code again.
                KNo = 3
                machno.Focus()

            Case 4 ' 投幣盒
                ' Val drops anything after the leading digits and gives 0 for empty input.
                coinbox.Text = Val(tencum.Text)
            Case 5 ' 投幣張數


                coinqty.Text = Val(tencum.Text)

            Case Else
        End Select

        ' Every path that does not exit early ends here, including a refused code in case 3, so
        ' the panel closes and the grid is usable again.
        Panel1.Visible = False

        Grid1.Enabled = True

    End Sub

    ''' <summary>
    ''' Splits the selected item back into fields at the fixed positions built in MachnoList and
    ''' shows machid#machfl in Label9. The code goes into tencum so chok_Click can copy it to
    ''' machno.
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
    ''' Clears every entry field, including machser, unlike Button5.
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
    ''' On Enter, commits an inline grid edit to the coinout row found by that row's vtime (column
    ''' 6) together with the current Kindno and Kindcoin. Other keys are filtered.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then


            ' Skips the commit while the shared connection is still open from another query.
            If RfConn.State = ConnectionState.Open Then
                Exit Sub
            End If
            ' Grid1_DoubleClick opens only columns 1, 3, 4 and 9 for editing, so only those have a
            ' branch.
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 1

                    TextBox1.Text = Trim(TextBox1.Text)
                    SQL = "Select * from machcurr where machno=?"
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        ' The name comes from the machcurr row just read. The ? markers bind
                        ' machno, vtime, kindno and kindcoin by position, in that order.
                        SQL = "update coinout set machno=?,machine='" & rfpcb_lib.tTransfer(rs("machine")) & "',machid='',machser='',machfl='' where vtime=? and kindno=? and kindcoin=?"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                        ' Machid, machser and machfl belonged to the old machine, so they are blanked here
                        ' and in the database. The serial has to be entered again in column 9.
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = ""
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(9).Value = ""
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = ""

                    Else
                        MsgBox("無此機台代碼", , "Error")

                    End If
                    rs.Close()
                    RfConn.Close()

                Case 3

                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinbox=? where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    ' Stored as the text of its Val result, while the grid cell gets the number
                    ' itself, e.g. "7X" stores "7".
                    RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)

                Case 4

                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinqty=? where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)

                Case 9
                    TextBox1.Text = Trim(TextBox1.Text)
                    ' The serial is checked against the machine code already in the row, so column
                    ' 1 must be correct before column 9 is edited. A match copies its machid and
                    ' machfl into columns 10 and 11.
                    SQL = "Select * from machcurr where machno=? and machser=?"
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value))
                    RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update coinout set machser=?,machid=?,machfl=? where vtime=? and kindno=? and kindcoin=?"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@machid", Convert.ToString(rs("machid")))
                        RFConnCom.Parameters.AddWithValue("@machfl", Convert.ToString(rs("machfl")))
                        RFConnCom.Parameters.AddWithValue("@vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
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
            ' Runs after every Enter, even when a lookup fails. A failed edit therefore closes the
            ' box and leaves the cell as it was.
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Lower-case letters a-z (97-122) become upper case by subtracting 32, e.g. 'b' 98
            ' becomes 'B' 66.
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If

            ' The machine code column accepts only digits and backspace (8). Setting KeyChar to
            ' Chr(0) drops the key.
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                Select Case Asc(e.KeyChar)
                    Case 48 To 57 'the digits
                    Case 8
                    Case Else
                        e.KeyChar = Chr(0) 'reject the character

                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens TextBox1 over the current cell for columns 1, 3, 4 and 9, and only when no edit is
    ''' already open. The grid stays disabled until Enter in TextBox1 or Button4 ends the edit.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim X, Y As Integer
        Dim rect As System.Drawing.Rectangle

        If Grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 1 Or Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4 Or Grid1.CurrentCell.ColumnIndex = 9) Then
            ' KNo 6 makes the keypad, if opened now, edit the grid row's machine code instead of
            ' the entry form.
            KNo = 6
            ' Cell rectangles are relative to the grid. Adding Grid1's Left and Top lines the box
            ' up with the cell when both controls share a container.
            rect = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            X = rect.Left + Grid1.Left

            rect = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            Y = rect.Top + Grid1.Top


            Grid1.Enabled = False

            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width

            TextBox1.Top = Y
            TextBox1.Left = X

            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()

        End If


    End Sub

    ''' <summary>
    ''' On Enter, looks the code up in machcurr. A hit fills the name and moves focus to machser,
    ''' where the serial resolves machid. A miss falls back to the WinGift MACHINE table.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress

        If Asc(e.KeyChar) = 13 Then

            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=?"

            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs("machine")

                machser.Focus()

            Else

                ' If the WinGift database cannot be opened, the RFreader reader and connection are
                ' closed before leaving.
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
                WinGiftConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs1 = WinGiftConnCom.ExecuteReader
                ' A WinGift match has no serial data here. The entry gets serial "01" and machfl
                ' "A", machid1 takes the WinGift machno, and focus skips straight to coinbox.
                If rs1.Read Then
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

        End If
        ' Runs for every key, so letters typed into machno are upper-cased.
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If

    End Sub



    Private Sub machser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles machser.KeyDown
    End Sub

    ''' <summary>
    ''' On Enter, resolves machno plus serial in machcurr into machid1, machser1 and machfl1, which
    ''' Button6 needs. An empty serial is treated as "01". On a miss the serial is cleared and focus
    ''' stays on it for another try.
    ''' </summary>
    Private Sub machser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machser.KeyPress

        If Asc(e.KeyChar) = 13 Then
            ' Cleared first so a failed lookup cannot leave the previous machine's id in place.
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
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("@machser", machser.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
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
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If


    End Sub

    ''' <summary>
    ''' Enter moves on to coinqty. Otherwise only digits and backspace get through.
    ''' </summary>
    Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        If Asc(e.KeyChar) = 13 Then
            coinqty.Focus()
        Else
            Select Case Asc(e.KeyChar)
                Case 48 To 57 'the digits
                Case 8
                Case Else
                    e.KeyChar = Chr(0) 'reject the character
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Enter saves through Button6, ending the keyboard sequence machno, machser, coinbox, coinqty.
    ''' </summary>
    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Button6.PerformClick()
        Else
            Select Case Asc(e.KeyChar)
                Case 48 To 57 'the digits
                Case 8
                Case Else
                    e.KeyChar = Chr(0) 'reject the character
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Moves the business date one day forward and reloads that day's entries. Nothing happens if
    ''' vdate does not parse or a query is still open.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(vdate.Text))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(vdate.Text))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(vdate.Text))))), 2)
            Grid1.Rows.Clear()

            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate='" & vdate.Text & "'  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))
            Loop
            rs.Close()
            RfConn.Close()

        End If

    End Sub

    ''' <summary>
    ''' Works like vdateup but goes one day back. DateAdd crosses month and year edges, e.g. the
    ''' first of a month becomes the last day of the previous month.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(vdate.Text))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(vdate.Text))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(vdate.Text))))), 2)
            Grid1.Rows.Clear()
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate='" & vdate.Text & "'  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machser"), rs("machid"), rs("machfl"))

            Loop
            rs.Close()
            RfConn.Close()

        End If

    End Sub

    ''' <summary>
    ''' Clicking the serial box re-checks machno against machcurr. A hit refreshes the name, while a
    ''' miss clears the name and the resolved ids and shows a warning.
    ''' </summary>
    Private Sub machser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machser.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "Select * from machcurr where machno=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            machine.Text = rs("machine")
            machser.Focus()

        Else
            machine.Text = ""
            machid1.Text = ""
            machser1.Text = ""
            machfl1.Text = ""
            Label9.Text = ""
            MsgBox("無此機台代碼", , "Error")

        End If
        rs.Close()
        RfConn.Close()

    End Sub

    Private Sub machser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machser.TextChanged

    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
