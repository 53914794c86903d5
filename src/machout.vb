Imports System.Data.Odbc
Imports System.Data.OleDb

Public Class machout
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim MRs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Assigned only in machout_Load, to "3", so every coinout query, insert and update in this
    ''' form is limited to kindno '3'.
    ''' </summary>
    Dim Kindno As String
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim rs1 As Odbc.OdbcDataReader
    ''' <summary>
    ''' Each handler below creates a fresh connection on this field, opens it, and closes it before
    ''' returning. Several handlers first check whether its State is Open and return at once if so,
    ''' which keeps a second handler from starting its own query while one is still running.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    ''' <summary>
    ''' Token kind filter: an empty string selects the silver rows and "*" the gold rows. Button8
    ''' switches between the two, and every coinout query and update filters on it.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' Mode selector for the keypad panel and field handlers: 1 date, 2 user, 3 machine code, 4 box
    ''' count, 5 quantity, 6 machine change for the selected grid row. Button3 uses it to pick the
    ''' prompt, chok_Click uses it to decide where the typed value goes, and MachnoList only runs in
    ''' modes 3 and 6.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RM As System.Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font

    ''' <summary>
    ''' Prepares the form for the current business day. It picks the language, starts in silver mode
    ''' with kindno 3, works out which date the current time belongs to, and loads that date's open
    ''' rows into Grid1. Date stepping stays disabled until a user is identified.
    ''' </summary>
    Private Sub machout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button8.Text

        RM = New System.Resources.ResourceManager("RENVODOR.machout", System.Reflection.Assembly.GetExecutingAssembly())
        ' Lang_X "E" also sets the bold Arial fonts. Lang_X "C" assigns nothing here, so CI and
        ' both fonts stay unset for that language.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select
        ' Date stepping is off until userid_KeyPress finds a user whose lv20 is 1.
        Button7.Enabled = False
        vdate.Enabled = False
        vdateup.Enabled = False
        vdatedown.Enabled = False

        kindtitle.Text = Me.Text
        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        Kindno = "3"
        KNo = 3
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0
        ' Each part is zero-padded to two digits. Str(9) gives " 9", Trim makes it "9", "00" & "9"
        ' is "009", and Right(…, 2) keeps "09". So 9:05:07 becomes "09:05:07", and the same
        ' padding gives LogDay its year-MM-dd form.
        LogTime = Strings.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" + Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(Today))), 2)
        vdate.Text = LogDay
        ' Business-date rule. With Time_HL 0, a time earlier than Trans_Time counts as the
        ' previous day: with Trans_Time "06:00:00", a LogTime of "02:30:00" moves vdate back one
        ' day. Otherwise, a time later than Trans_Time counts as the next day. These are string
        ' comparisons, so they give time order only while Trans_Time uses the same zero-padded
        ' HH:mm:ss form.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) & "-" & Strings.Right("00" + Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(LogDay))))) & "-" & Strings.Right("00" + Trim(Str(Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        Label9.Text = ""
        userid.Focus()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Loads only rows with an empty overtime for the shown date and the current kindno and
        ' kindcoin, newest vtime first. Button6 later inserts new rows at the top of the grid to
        ' keep this order.
        SQL = "select * from coinout where vdate=?  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
        rs = RFConnCom.ExecuteReader

        Do While rs.Read()
            ' This column order fixes the Grid1 indexes the rest of the form relies on: 0 vdate, 1
            ' machno, 2 machine, 3 machser, 4 coinbox, 5 coinqty, 6 userid, 7 vtime, 8 kindcoin, 9
            ' kindno, 10 machid, 11 machfl. Index 7 (vtime) is the value that grid edits use to
            ' find the database row.
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machid"), rs("machfl"))
        Loop

        rs.Close()
        RfConn.Close()
        userid.Focus()
        userid.Text = ""
        username.Text = ""

        ' For the simplified-Chinese setting, labels and buttons placed directly on the form are
        ' converted with StrConv under locale 2052. Group boxes and panels are handed to
        ' rfpcb_lib.exChangSimpLe. J counts alongside the For Each so that Me.Controls(J) is the
        ' same control as o.
        If tnmenu.Lang_X = "C" Then
            Dim J As Integer = 0
            For Each o As Object In Me.Controls

                If TypeOf Me.Controls(J) Is Label Then
                    Me.Controls(J).Text = StrConv(Me.Controls(J).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Me.Controls(J) Is Button Then
                    Me.Controls(J).Text = StrConv(Me.Controls(J).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Me.Controls(J) Is GroupBox Then
                    rfpcb_lib.exChangSimpLe(Me.Controls(J))
                End If
                If TypeOf Me.Controls(J) Is Panel Then
                    rfpcb_lib.exChangSimpLe(Me.Controls(J))
                End If
                J = J + 1
            Next

        End If

    End Sub

    ''' <summary>
    ''' Saves one entry as a new coinout row. The checks run in order and each failing check ends
    ''' the save: a date of exactly 10 characters with no spaces, a machine name, a real date, an
    ''' identified user, at least one non-zero count, a machine code, lookup-filled machid1 and
    ''' machid, and a serial. Some checks show a message and others return silently.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        machine.ReadOnly = True
        Dim i As Integer
        Dim iSpaceCount As Integer
        iSpaceCount = 0
        ' A space means an unfilled position in the vdate mask, so a partly typed date is rejected
        ' before IsDate ever sees it.
        For i = 1 To Len(vdate.Text)
            If Mid(vdate.Text, i, 1) = Space(1) Then
                iSpaceCount = 1
            End If
        Next
        If Len(vdate.Text) <> 10 Or iSpaceCount = 1 Then
            MsgBox("日期格式不對(yyyy-mm-dd)", , "Error")
            Exit Sub
        End If

        If Trim(machine.Text) = "" Then Exit Sub
        If Not IsDate(vdate.Text) Then
            MsgBox("日期有誤", , "Error")
            Exit Sub
        End If
        ' username is filled only by a successful lookup in userid_KeyPress, so this check
        ' requires that the user was identified, not merely typed.
        If Trim(username.Text) = "" Then
            MsgBox("ID 有誤", , "Error")
            Exit Sub
        End If
        ' Val of an empty box is 0. The save proceeds if either count is non-zero.
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then
            Exit Sub
        End If
        If machno.Text = "" Or machine.Text = "" Then Exit Sub
        If machid1.Text = "" Then
            MsgBox("機台ID有誤", , "Error")
            Exit Sub
        End If
        If machid.Text = "" Then
            MsgBox("機台ID有誤", , "Error")
            Exit Sub
        End If
        If machser.Text = "" Then
            MsgBox("機台序號有誤", , "Error")
            Exit Sub
        End If
        datain.Enabled = False
        ' vtime is built from the wall clock, not from vdate, so an entry saved after midnight
        ' under the previous business date carries today's timestamp. The grid edits below find
        ' rows by this vtime together with kindno and kindcoin.
        LogTime = Strings.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" + Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(Today))), 2)
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' The machser, machid and machfl values come from the hidden fields filled by the machine
        ' lookups (machser1, machid1, machfl1), not from the visible machser box. The box and
        ' quantity are stored as the numeric value of their text.
        SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl) values (?,?,'" & tTransfer(machine.Text) & "','" & Val(coinbox.Text) & "','" & Val(coinqty.Text) & "','" & tTransfer(username.Text) & "','" & LogDay & " " & LogTime & "','" & Kindcoin & "','" & Kindno & "','" & tTransfer(machid1.Text) & "','" & tTransfer(machser1.Text) & "','" & tTransfer(machfl1.Text) & "')"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' The new row is placed at index 0 to match the newest-first order of the query loads. It
        ' uses the same column order as those loads.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, machser1.Text, Val(coinbox.Text), Val(coinqty.Text), username.Text, LogDay & " " & LogTime, Kindcoin, Kindno, machid1.Text, machfl1.Text)
        ' After a save the whole entry, user included, is cleared and focus returns to userid, so
        ' the next entry starts by identifying a user again.
        KNo = 3
        machid1.Text = ""
        machid.Text = ""
        machser1.Text = ""
        machser.Text = ""
        machfl1.Text = ""
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        Label9.Text = ""
        userid.Text = ""
        username.Text = ""
        Button3.Enabled = False
        vdateup.Enabled = False
        vdatedown.Enabled = False
        datain.Enabled = True
        userid.Focus()
    End Sub

    ''' <summary>
    ''' Clears the current entry and user without touching KNo or the date-stepping buttons. Button1
    ''' does the same and also resets those.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        machine.ReadOnly = True
        machid1.Text = ""
        machid.Text = ""
        machser1.Text = ""
        machser.Text = ""
        machfl1.Text = ""
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        Label9.Text = ""
        userid.Text = ""
        username.Text = ""
        Button3.Enabled = False
        datain.Enabled = True
        userid.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches between silver ("" ) and gold ("*") after a Yes/No prompt whose default button is
    ''' No, then reloads the grid for the new kind.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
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
        ' The kind has already been switched at this point. If this check returns early, the grid
        ' keeps the previous kind's rows until the next reload.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) Then
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=?  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
            rs = RFConnCom.ExecuteReader

            Do While rs.Read()
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machid"), rs("machfl"))
            Loop

            rs.Close()

            RfConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' A rejected keystroke in the date mask sets date mode, so the next Button3 opens the keypad
    ''' for a date.
    ''' </summary>
    Private Sub vdate_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub

    ''' <summary>
    ''' Opens the keypad in date mode by routing through Button3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Button3.PerformClick()
    End Sub

    ''' <summary>
    ''' Clicking an entry field sets KNo for that field, so Button3 opens the keypad with the
    ''' matching prompt.
    ''' </summary>
    Private Sub userid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.Click
        KNo = 2
        username.Text = ""
        userid.Text = ""
    End Sub

    ''' <summary>
    ''' Changing the machine code invalidates everything found by the earlier lookup, so all
    ''' machine-derived fields and both counts are cleared.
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
        machid.Text = ""
        machser.Text = ""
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
    ''' Opens the keypad panel with a prompt chosen by KNo and an empty entry. It also hides the
    ''' grid editor TextBox1, so a grid edit in progress is abandoned.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        Select Case KNo
            Case 1 : Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "loginday") & vbCrLf & "(YYYYMMDD)"
            Case 2 : Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "user")
            Case 3 : Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "purposcode")
            Case 4 : Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "coinpack")
            Case 5 : Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "coinqty")
            Case 6 : Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "msgmachno")

        End Select
        MachList.Items.Clear()
    End Sub


    ''' <summary>
    ''' Each digit key appends its own caption to the entry. The candidate machine list is then
    ''' refreshed so that it narrows as the user types.
    ''' </summary>
    Private Sub tenkey1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey1.Click
        tencum.Text = tencum.Text + tenkey1.Text
        MachnoList()
    End Sub

    Private Sub tenkey2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey2.Click
        tencum.Text = tencum.Text + tenkey2.Text
        MachnoList()
    End Sub

    Private Sub tenkey3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey3.Click
        tencum.Text = tencum.Text + tenkey3.Text
        MachnoList()
    End Sub

    Private Sub tenkey4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey4.Click
        tencum.Text = tencum.Text + tenkey4.Text
        MachnoList()
    End Sub

    Private Sub tenkey5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey5.Click
        tencum.Text = tencum.Text + tenkey5.Text
        MachnoList()
    End Sub

    Private Sub tenkey6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey6.Click
        tencum.Text = tencum.Text + tenkey6.Text
        MachnoList()
    End Sub

    Private Sub tenkey7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey7.Click
        tencum.Text = tencum.Text + tenkey7.Text
        MachnoList()
    End Sub

    Private Sub tenkey8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey8.Click
        tencum.Text = tencum.Text + tenkey8.Text
        MachnoList()
    End Sub

    Private Sub tenkey9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey9.Click
        tencum.Text = tencum.Text + tenkey9.Text
        MachnoList()
    End Sub

    Private Sub tenkey0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey0.Click
        tencum.Text = tencum.Text + tenkey0.Text
        MachnoList()
    End Sub

    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click

        ' Strings.Left rejects a negative length, so an empty entry must end here.
        If Len(tencum.Text) = 0 Then
            Exit Sub
        End If
        tencum.Text = Strings.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub

    ''' <summary>
    ''' Clears the typed code and the lookup results, but not machno or machine themselves.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        Label9.Text = ""
    End Sub

    ''' <summary>
    ''' Fills MachList with the machines in tnmenu.Mach_NO whose column 0 starts with the typed
    ''' text, so typing "12" lists "120" and "1205". Each item is a fixed-width line: 8 characters
    ''' of column 0, "#", 3 of column 3, 50 of column 1, "#", 3 of column 4, "#", 11 of column 2.
    ''' Values are space-padded and cut to these widths. MachList_Click reads the fields back by
    ''' these same positions (1, 10, 13, 64, 68), so any change to a width must be made in both
    ''' places.
    ''' </summary>
    Private Sub MachnoList()
        Dim tmp As Integer
        tencum.Text = Trim(tencum.Text)
        If (KNo = 3 Or KNo = 6) And tencum.Text <> "" Then
            machid1.Text = ""
            machser1.Text = ""
            machfl1.Text = ""

            machine.Text = ""
            MachList.Items.Clear()
            For tmp = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                ' DoEvents runs on every pass so the form stays responsive while a large machine
                ' table is scanned.
                System.Windows.Forms.Application.DoEvents()
                If Mid(tnmenu.Mach_NO(tmp, 0), 1, Len(tencum.Text)) = tencum.Text Then
                    MachList.Items.Add(Mid(tnmenu.Mach_NO(tmp, 0) + Space(8), 1, 8) & "#" & Mid(tnmenu.Mach_NO(tmp, 3) + Space(3), 1, 3) & Mid(tnmenu.Mach_NO(tmp, 1) + Space(50), 1, 50) & "#" & Mid(tnmenu.Mach_NO(tmp, 4) + Space(3), 1, 3) & "#" & Mid(tnmenu.Mach_NO(tmp, 2) + Space(11), 1, 11))
                End If
            Next

        Else
        End If
    End Sub

    ''' <summary>
    ''' Closes the keypad and the grid editor and hands control back to the grid.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub


    ''' <summary>
    ''' Applies the keypad entry according to KNo. The panel closes afterwards, except after a
    ''' rejected date, which returns early so the panel stays open for correction.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Select Case KNo
            Case 1
                ' The date must be exactly 8 digits, in YYYYMMDD form. It is checked as a real
                ' date in its dashed form, for example 20240307 is checked as 2024-03-07, but
                ' vdate receives the 8 digits unchanged.
                If Len(tencum.Text) = 8 Then
                    ' This overwrites the shared LogDay. Button6 and userid_KeyPress rebuild
                    ' LogDay before using it.
                    LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                    If Not IsDate(LogDay) Then
                        MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                        Exit Sub
                    End If
                    vdate.Text = tencum.Text
                Else
                    MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If
            Case 2

            ' A machine code is accepted only if a MachList item was clicked, because that click
            ' is what fills machid1. Typing digits alone leaves machid1 empty and the code is
            ' rejected.
            Case 3

                machno.Text = tencum.Text
                If machid1.Text = "" Then
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                Else
                    coinbox.Focus()
                End If
            ' Moves the current grid row to another machine. The new code must exist in machcurr.
            ' The row is then found by its vtime (column 7) with the current kindno and kindcoin,
            ' its machine name is replaced, and machid, machser and machfl are blanked both in the
            ' database and in columns 10, 3 and 11.
            Case 6
                machno.Text = tencum.Text
                machine.Text = ""
                RfConn = New Odbc.OdbcConnection(RFreaderStr)
                RfConn.Open()
                SQL = "Select * from machcurr where machno=?"
                RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs = RFConnCom.ExecuteReader
                If rs.Read Then
                    TextBox1.Text = tencum.Text
                    SQL = "update coinout set machno=?,machine='" & tTransfer(rs("machine")) & "',machid='',machser='',machfl='' where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value)
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value = TextBox1.Text
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = ""
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = ""
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = ""
                Else
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                End If
                rs.Close()
                RfConn.Close()
                ' Drops back to machine-code mode so the next keypad use targets the entry form
                ' again.
                KNo = 3
                machno.Focus()
            Case 4
                ' Val keeps the leading number of the entry, so an empty entry stores 0.
                coinbox.Text = Val(tencum.Text)

            Case 5
                coinqty.Text = Val(tencum.Text)

        End Select
        Panel1.Visible = False
        Grid1.Enabled = True

    End Sub

    ''' <summary>
    ''' Reads the fixed-width item built by MachnoList back into its parts: code at 1–8, serial at
    ''' 10–12, machine name at 13–62, floor at 64–66, id at 68–78. Label9 shows the id and floor as
    ''' "id#floor".
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MachList.Click
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        machser1.Text = Trim(Mid(MachList.SelectedItem, 10, 3))
        machfl1.Text = Trim(Mid(MachList.SelectedItem, 64, 3))
        machid1.Text = Trim(Mid(MachList.SelectedItem, 68, 11))
        machid.Text = Trim(Mid(MachList.SelectedItem, 68, 11))
        machine.Text = Trim(Mid(MachList.SelectedItem, 13, 50))
        Label9.Text = machid1.Text & "#" & machfl1.Text
        machser.Text = machser1.Text

    End Sub

    ''' <summary>
    ''' Full reset to the start of an entry: machine-code mode, read-only machine name, date
    ''' stepping off, and focus on userid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        datain.Enabled = True
        machine.ReadOnly = True
        KNo = 3
        machid1.Text = ""
        machid.Text = ""
        machser1.Text = ""
        machser.Text = ""
        machfl1.Text = ""
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        Label9.Text = ""
        userid.Text = ""
        username.Text = ""
        Button3.Enabled = False
        vdateup.Enabled = False
        vdatedown.Enabled = False
        userid.Focus()
    End Sub

    Private Sub TextBox1_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles TextBox1.HelpRequested
    End Sub

    ''' <summary>
    ''' Commits the in-place grid edit when Enter is pressed. The action depends on the edited
    ''' column: 1 changes the machine and blanks its serial, id and floor; 4 and 5 store the numeric
    ''' box and quantity; 3 checks the serial against machcurr for the row's machine and copies that
    ''' serial's machid and machfl. Each edit finds the database row by the row's vtime (column 7)
    ''' plus the current kindno and kindcoin.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' If a connection is already open, Enter is ignored and the editor stays visible over
            ' the grid.
            If RfConn.State = ConnectionState.Open Then Exit Sub
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 1
                    TextBox1.Text = Trim(TextBox1.Text)
                    SQL = "Select * from machcurr where machno=?"
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update coinout set machno=?,machine='" & tTransfer(rs("machine")) & "',machid='',machser='',machfl='' where vtime=? and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "'"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = ""
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = ""
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = ""
                    Else
                        MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
                Case 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinbox='" & Val(TextBox1.Text) & "' where vtime=? and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "'"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 5
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinqty='" & Val(TextBox1.Text) & "' where vtime=? and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "'"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 3
                    TextBox1.Text = Trim(TextBox1.Text)
                    ' The serial is valid only together with the machine code already stored in
                    ' column 1 of the same row.
                    SQL = "Select * from machcurr where machno=? and machser=?"
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value)
                    RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update coinout set machser=?,machid=?,machfl=? where vtime=? and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "'"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@machid", "" & rs("machid"))
                        RFConnCom.Parameters.AddWithValue("@machfl", "" & rs("machfl"))
                        RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machid")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(11).Value = rs("machfl")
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
            ' Other keys are uppercased by subtracting 32 from the code, so 'a' (97) becomes 'A'
            ' (65). In the machine-code column only digits and backspace (8) are allowed. Setting
            ' the key to Chr(0) discards the keystroke.
            If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or Asc(e.KeyChar) = 8 Then
                Else
                    e.KeyChar = Chr(0)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the in-place editor on columns 1, 3, 4 and 5 only. The editor is placed over the cell
    ''' by adding the grid's own Left and Top to the cell rectangle, and the grid is disabled until
    ''' the edit is committed or closed. KNo becomes 6, so opening the keypad now applies to the
    ''' selected row.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        If Grid1.Rows.Count = 0 Then Exit Sub
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 1 Or Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4 Or Grid1.CurrentCell.ColumnIndex = 5) Then
            Dim icol, irow As Integer
            KNo = 6
            icol = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Left + Grid1.Left
            irow = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Top + Grid1.Top
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = irow
            TextBox1.Left = icol
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, looks the machine code up in machcurr first. If it is found there, only the name
    ''' is filled and the serial step that follows supplies id, serial and floor. Otherwise the code
    ''' is looked up in the MACHINE table over the WinGift connection. A match there gets serial
    ''' "01", floor "A", and its machno as the id.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs("machine")
                machser.Focus()
            Else
                Try
                    WinGiftConn = New Odbc.OdbcConnection(WinGiftStr)
                    WinGiftConn.Open()

                Catch myerror As Exception

                    MsgBox("無法連線到資料庫:" & myerror.Message)
                    rs.Close()
                    RfConn.Close()
                    Exit Sub
                End Try
                SQL = "Select * from MACHINE where machno=?"
                WinGiftConnCom = New Odbc.OdbcCommand(SQL, WinGiftConn)
                WinGiftConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs1 = WinGiftConnCom.ExecuteReader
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
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                End If

                rs1.Close()
                WinGiftConn.Close()
            End If
            rs.Close()
            RfConn.Close()
        End If
        ' Lowercase letters are uppercased for every key, Enter included.
        If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub



    ''' <summary>
    ''' Clicking the serial box clears it and refreshes the machine name from machcurr. If the
    ''' machine code is unknown, all lookup results are cleared.
    ''' </summary>
    Private Sub machser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machser.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        machser.Text = ""
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "Select * from machcurr where machno=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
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
            MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
        End If
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' On Enter, a blank serial defaults to "01". The code and serial pair must exist in machcurr.
    ''' On a match the hidden id, serial and floor fields are filled and the machine name becomes
    ''' editable. Button1, Button5 and Button6 make it read-only again.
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
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=? and  machser=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("@machser", machser.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machid1.Text = rs("machid")
                machid.Text = rs("machid")
                machser1.Text = rs("machser")
                machfl1.Text = rs("machfl")
                Label9.Text = rs("machid") & "#" & rs("machfl")
                machine.ReadOnly = False
                coinbox.Focus()
            Else
                machser.Text = ""
                MsgBox("無此機台序號", MsgBoxStyle.OkOnly, "Error")
                machser.Focus()
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    ''' <summary>
    ''' Box count accepts only digits and backspace. Enter moves on to the quantity box.
    ''' </summary>
    Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        If Asc(e.KeyChar) = 13 Then
            coinqty.Focus()
        Else
            If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or Asc(e.KeyChar) = 8 Then
            Else
                e.KeyChar = Chr(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the quantity box saves through Button6. This completes the keyboard flow: userid,
    ''' machno, machser, coinbox, coinqty.
    ''' </summary>
    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Button6.PerformClick()
        Else
            If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or Asc(e.KeyChar) = 8 Then
            Else
                e.KeyChar = Chr(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the shown date forward by one day and reloads. DateAdd carries across month and year
    ''' ends, so the 31st of a 31-day month becomes the 1st of the next month. The result is rebuilt
    ''' in the same padded year-MM-dd form.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(vdate.Text))))) & "-" & Strings.Right("00" + Trim(Str(Month(DateAdd("d", 1, CDate(vdate.Text))))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(DateAdd("d", 1, CDate(vdate.Text))))), 2)
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=?  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
            rs = RFConnCom.ExecuteReader

            Do While rs.Read()
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machid"), rs("machfl"))
            Loop

            rs.Close()
            RfConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Same as vdateup_Click but one day back.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(vdate.Text))))) & "-" & Strings.Right("00" + Trim(Str(Month(DateAdd("d", -1, CDate(vdate.Text))))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(DateAdd("d", -1, CDate(vdate.Text))))), 2)
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=?  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
            rs = RFConnCom.ExecuteReader

            Do While rs.Read()
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"), rs("machid"), rs("machfl"))
            Loop

            rs.Close()
            RfConn.Close()

        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub

    ''' <summary>
    ''' The open-connection guard runs before the Enter check, so every key typed into userid is
    ''' dropped while another query holds the connection.
    ''' </summary>
    Private Sub userid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles userid.KeyPress
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If Asc(e.KeyChar) = 13 Then
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from userid where userid=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@userid", userid.Text)
            rs = RFConnCom.ExecuteReader
            ' A found user unlocks the entry fields and the keypad. Date stepping is granted only
            ' when lv20 is 1. The business date is then recomputed with the same rule as in
            ' machout_Load, so an entry started after the Trans_Time boundary gets the right date.
            If rs.Read Then
                If rs("lv20") = 1 Then
                    vdateup.Enabled = True
                    vdatedown.Enabled = True
                Else
                    vdateup.Enabled = False
                    vdatedown.Enabled = False
                End If
                Button3.Enabled = True
                userid.Text = rs("userid")
                username.Text = rs("name")
                machno.Enabled = True
                machser.Enabled = True
                machno.Focus()

                LogTime = Strings.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
                LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" + Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(Today))), 2)
                If tnmenu.Time_HL = 0 Then
                    If LogTime < tnmenu.Trans_Time Then
                        vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) & "-" & Strings.Right("00" + Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
                    End If
                Else
                    If LogTime > tnmenu.Trans_Time Then
                        vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(LogDay))))) & "-" & Strings.Right("00" + Trim(Str(Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & Strings.Right("00" + Trim(Str(DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)

                    End If
                End If

            Else
                userid.Text = ""
                username.Text = ""
                MsgBox("查無此ID卡", MsgBoxStyle.OkOnly, "ID 有誤")
            End If
            rs.Close()
            RfConn.Close()

        End If
    End Sub

    Private Sub userid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.TextChanged

    End Sub

    Private Sub machser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machser.TextChanged

    End Sub

    ''' <summary>
    ''' Clearing the id also clears the serial, because a new id lookup supplies both.
    ''' </summary>
    Private Sub machid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machid.Click
        machid.Text = ""
        machser.Text = ""

    End Sub

    ''' <summary>
    ''' On Enter, finds the machine by its id in machcurr and fills the code, serial, name and
    ''' hidden fields from that one row, then moves to the box count. An unknown id clears the
    ''' serial and returns focus to the serial box.
    ''' </summary>
    Private Sub machid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machid.KeyPress
        If Asc(e.KeyChar) = 13 Then
            machid1.Text = ""
            machser1.Text = ""
            machfl1.Text = ""
            Label9.Text = ""
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machid=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machid", machid.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machno.Text = rs("machno")
                machser.Text = rs("machser")
                machine.Text = rs("machine")
                machid1.Text = rs("machid")
                machser1.Text = rs("machser")
                machfl1.Text = rs("machfl")
                Label9.Text = rs("machid") & "#" & rs("machfl")
                coinbox.Focus()
            Else
                machser.Text = ""
                MsgBox("無此機台ID", MsgBoxStyle.OkOnly, "Error")
                machser.Focus()
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    Private Sub machid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machid.TextChanged

    End Sub

    Private Sub MachList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.SelectedIndexChanged

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
