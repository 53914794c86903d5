''' <summary>
''' Tokens transferred out of the vault (調出): adjin's counterpart, writing coinout rows of kindno
''' "8" where adjin writes coinin.
''' </summary>
Public Class adjout
    ''' <summary>
    ''' SQL text of the most recent query or command; each handler sets it just before building
    ''' RFConnCom.
    ''' </summary>
    Dim SQL As String
    ''' <summary>
    ''' Time of day as zero-padded HH:mm:ss text. It is set at load and again at each save.
    ''' </summary>
    Dim LogTime As String
    ''' <summary>
    ''' Calendar date as yyyy-MM-dd text. It is set at load and at each save, and chok_Click reuses
    ''' it to check a keypad date.
    ''' </summary>
    Dim LogDay As String
    ''' <summary>
    ''' Set to "8" at load. Every select, insert and update on coinout in this form filters on or
    ''' writes this value.
    ''' </summary>
    Dim Kindno As String
    Dim rs As Odbc.OdbcDataReader
    ''' <summary>
    ''' Created up front so the State checks read Closed before the first query. Each handler
    ''' replaces it and closes it when done, so Open means another query is still running and the
    ''' caller backs out.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    ''' <summary>
    ''' Token kind: "" for silver and "*" for gold. Button8 toggles it, and every query and write
    ''' filters on it.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' Tells the keypad which field it fills; Button3_Click documents the values. It starts at 3,
    ''' the machine number.
    ''' </summary>
    Dim KNo As Integer
    Dim Result As MsgBoxResult


    Private Sub adjout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The window title is copied from the menu button and reused as the kind title below.
        Me.Text = tnmenu.Button35.Text

        ' The date can only be changed through the up and down buttons, and only when Edit_OK is
        ' 1.
        Button7.Enabled = False
        vdate.Enabled = False
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        kindtitle.Text = Me.Text
        ' The user field takes its text from Wordback.WordShow, and every row saved here records
        ' it as userid.
        userid.Text = Wordback.WordShow.Text
        Kind.Text = GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        Kindcoin = ""
        Kindno = "8"
        KNo = 3
        RFreaderStr = tnmenu.RFreader_Str
        ' Each part is padded through Str, Trim and Right. For hour 7, Str gives " 7", Trim gives
        ' "7", "00" & "7" is "007", and Right 2 is "07". The fixed width lets text comparison
        ' against Trans_Time order times in the same shape.
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(Today))), 2)
        vdate.Text = LogDay
        ' The business day turns over at Trans_Time, as in adjin.
        If tnmenu.Time_HL = 0 Then
            ' When Time_HL is 0, a time earlier than Trans_Time belongs to the previous date.
            ' DateAdd rolls month and year, so the first of a month becomes the last day of the
            ' month before.
            If LogTime < tnmenu.Trans_Time Then vdate.Text = Trim(Str(Year(DateAdd("d", -1, LogDay)))) + "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, LogDay)))), 2) + "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(DateAdd("d", -1, LogDay)))), 2)
        Else
            ' Otherwise the opposite case applies: a time later than Trans_Time moves the date
            ' forward one day.
            If LogTime > tnmenu.Trans_Time Then vdate.Text = Trim(Str(Year(DateAdd("d", 1, LogDay)))) + "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, LogDay)))), 2) + "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(DateAdd("d", 1, LogDay)))), 2)
        End If

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' The form opens on rows of the business date, this Kindno and the current kind whose
        ' overtime is empty, newest first.
        SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read()
            ' The column order is vdate, machno, machine, coinbox, coinqty, userid, vtime,
            ' kindcoin, kindno. Columns 3, 4 and 6 are the indexes the grid editor depends on.
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
        Loop
        rs.Close()
        RfConn.Close()

        ' GetLang returns Traditional Chinese for anything but "E", so under "C" the form's
        ' visible text is converted to Simplified.
        If tnmenu.Lang_X = "C" Then
            Dim index As Integer = 0
            Dim obj As Object
            ' The index runs in step with For Each, so Me.Controls(index) is the same control as
            ' obj. Labels and buttons are converted here, and GroupBox and Panel controls are
            ' passed to rfpcb_lib.exChangSimpLe.
            For Each obj In Me.Controls
                If TypeOf (Me.Controls(index)) Is Label Then Me.Controls(index).Text = StrConv(Me.Controls(index).Text, vbSimplifiedChinese, 2052)
                If TypeOf (Me.Controls(index)) Is Button Then Me.Controls(index).Text = StrConv(Me.Controls(index).Text, vbSimplifiedChinese, 2052)
                If TypeOf (Me.Controls(index)) Is GroupBox Then rfpcb_lib.exChangSimpLe(Me.Controls(index))
                If TypeOf (Me.Controls(index)) Is Panel Then rfpcb_lib.exChangSimpLe(Me.Controls(index))
                index = index + 1
            Next
        End If

    End Sub

    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        ' This skips the step while a query is still holding RfConn open.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' A date that does not parse leaves the field and grid unchanged.
        If IsDate(vdate.Text) = True Then
            ' The next day is computed from the current text, so the last day of a month becomes
            ' the first of the next.
            vdate.Text = Trim(Str(Year(DateAdd("d", 1, vdate.Text)))) + "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, vdate.Text)))), 2) + "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(DateAdd("d", 1, vdate.Text)))), 2)
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            ' Unlike the load and token-switch queries, this one has no overtime filter, so rows
            ' with overtime set also appear after stepping the date.
            SQL = "select * from coinout where vdate=?  and kindno=? and kindcoin=? order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
            RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read()
                Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
            Loop
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) = True Then
            ' This is the mirror of vdateup: one day back, and the first of a month becomes the
            ' last day of the previous month.
            vdate.Text = Trim(Str(Year(DateAdd("d", -1, vdate.Text)))) + "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, vdate.Text)))), 2) + "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(DateAdd("d", -1, vdate.Text)))), 2)
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=?  and kindno=? and kindcoin=? order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
            RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read()
                Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
            Loop
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Val of empty text is 0, so a row with no packs and no pieces is not saved. Non-digit
        ' text also counts as 0.
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then Exit Sub
        ' Both the machine code and the machine name must be filled, normally by the lookup or
        ' list pick.
        If machno.Text = "" Or machine.Text = "" Then Exit Sub
        ' The clock is read again here so vtime is the moment of saving, while vdate keeps the
        ' business date shown in the field.
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(Today))), 2)
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno) values (?,?,?,?,?,?,?,?,?)"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("@machine", machine.Text)
        ' Stored positive, as in adjin: the table carries the direction.
        RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(coinbox.Text)))
        RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(coinqty.Text)))
        RFConnCom.Parameters.AddWithValue("@userid", userid.Text)
        ' vtime joins date and time as "yyyy-MM-dd HH:mm:ss". The grid editor later matches rows
        ' on this value.
        RFConnCom.Parameters.AddWithValue("@vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' The new row goes on top, matching the newest-first order, without querying again. Val
        ' normalises the numbers, so "007" shows as 7.
        Grid1.Rows.Insert(0, New Object() {vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), userid.Text, LogDay + " " + LogTime, Kindcoin, Kindno})
        ' After a save, the keypad targets the machine number again for the next entry.
        KNo = 3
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
        Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' DefaultButton2 makes No the default answer, so a stray Enter does not switch the kind.
        Result = MsgBox(GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = vbNo Then Exit Sub
        ' This toggles between silver ("") and gold ("*"), and the label and colour are updated to
        ' match.
        If Kindcoin = "*" Then
            Kind.Text = GetLang(tnmenu.Lang_X, "silvertoken")
            Kind.BackColor = Color.Silver
            Kindcoin = ""
        Else
            Kind.Text = GetLang(tnmenu.Lang_X, "goldtoken")
            Kind.BackColor = Color.Gold
            Kindcoin = "*"
        End If

        ' Kindcoin has already switched at this point; the reload below, when it runs, lists the
        ' new kind's rows for the shown date with empty overtime.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) = True Then
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
            RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read()
                Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
            Loop
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    Private Sub vdate_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        ' A rejected keystroke in the date mask points the keypad at the date.
        KNo = 1
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' This sets the keypad to date mode and opens it through Button3.
        KNo = 1
        Button3.PerformClick()
    End Sub
    Private Sub userid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.Click
        KNo = 2
    End Sub
    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
        ' Clicking the machine code clears all four entry fields, so a new machine starts a fresh
        ' row.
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

    ''' <summary>
    ''' KNo picks which field the keypad fills: 1 is the date, 2 is the user, 3 is the machine
    ''' number, 4 is the coin pack and 5 is the quantity.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' TextBox1, the grid cell editor, is hidden so it cannot overlap the keypad panel. The
        ' prompt in Label4 follows KNo, and any other KNo value leaves the previous prompt.
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        Select Case KNo
            Case 1
                Label4.Text = GetLang(tnmenu.Lang_X, "loginday") + vbCrLf + "(YYYYMMDD)"
            Case 2
                Label4.Text = GetLang(tnmenu.Lang_X, "user")
            Case 3
                Label4.Text = GetLang(tnmenu.Lang_X, "purposcode")
            Case 4
                Label4.Text = GetLang(tnmenu.Lang_X, "coinpack")
            Case 5
                Label4.Text = GetLang(tnmenu.Lang_X, "coinqty")
        End Select
        MachList.Items.Clear()

        ' tencum was just cleared, so only KNo decides here: the changer list is loaded only in
        ' machine-number mode.
        If KNo <> 3 Or tencum.Text <> "" Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "Select * from atmno order by atmno"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        ' This lists entries from the atmno table as code and name; see the padding note in
        ' MachnoList.
        Do While rs.Read()
            ' Only the one-character transfer codes are listed when the keypad opens.
            If Len(rs.Item("atmno")) = 1 Then MachList.Items.Add(Mid(rs.Item("atmno") & Space(8), 1, 8) & rs.Item("atmname"))
        Loop
        rs.Close()
        RfConn.Close()

    End Sub
    ''' <summary>
    ''' Each digit key appends its caption to tencum and refreshes the list. MachnoList ignores the
    ''' call unless KNo is 3.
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
        ' The empty check is needed because Left with a length of -1 would throw.
        If Len(tencum.Text) = 0 Then Exit Sub
        tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Microsoft.VisualBasic.Len(tencum.Text) - 1)
        MachnoList()
    End Sub
    ''' <summary>
    ''' This clears the entry without refreshing the list, so the previous matches stay shown.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
    End Sub
    ''' <summary>
    ''' This is a prefix search: typing 1 then 2 sends "12%" and lists every code starting with 12,
    ''' of any length. The list is cleared only after the guards pass, so in other modes it is left
    ''' as it is.
    ''' </summary>
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
        If KNo <> 3 Or tencum.Text = "" Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        MachList.Items.Clear()
        SQL = "Select * from atmno where atmno like ? order by atmno"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@atmno", tencum.Text + "%")
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read()
            ' The code is padded to 8 characters before the name, so code "A" becomes "A" plus
            ' seven spaces. MachList_Click relies on that split.
            MachList.Items.Add(Mid(rs.Item("atmno") & Space(8), 1, 8) & rs.Item("atmname"))
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub MachList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.Click
        ' Characters 1 to 8 hold the code and characters from 9 onward hold the name.
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        ' In other modes the picked code only fills tencum.
        If KNo = 3 Then
            machno.Text = tencum.Text
            machine.Text = Trim(Mid(MachList.SelectedItem, 9, 50))
            machine.SelectAll()
            machine.Focus()
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The keypad and cell editor close without applying anything, and the grid is enabled
        ' again.
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Select Case KNo
            Case 1
                ' The keypad takes eight digits as YYYYMMDD and they are checked as yyyy-MM-dd. A
                ' month of 13, or fewer than eight digits, fails IsDate. The field then takes the
                ' raw digits and the grid is not reloaded.
                LogDay = Microsoft.VisualBasic.Mid(tencum.Text, 1, 4) + "-" + Microsoft.VisualBasic.Mid(tencum.Text, 5, 2) + "-" + Microsoft.VisualBasic.Mid(tencum.Text, 7, 2)
                If IsDate(LogDay) = False Then
                    MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If
                vdate.Text = tencum.Text
            Case 2
            ' machno is already filled by the list pick, so this case only moves the cursor to the
            ' name.
            Case 3
                machine.SelectAll()
                machine.Focus()
            Case 4
                ' Val drops leading zeros and any non-digits, so "0012" is stored as 12.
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
        ' Only Enter commits, and the other keys type normally. The row is found by its vtime
        ' together with the form's current Kindno and Kindcoin.
        If Asc(e.KeyChar) = 13 Then
            ' Column 3 is coinbox, 4 is coinqty and 6 is vtime, the row key.
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 3
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinbox=? where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    ' The grid cell shows the same Val number that was written.
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinqty=? where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
            End Select
            ' Any other column closes the editor without writing anything.
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        End If
    End Sub
    Private Sub Grid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        ' Without rows there is no current cell, and the checks below would fail.
        If Grid1.Rows.Count = 0 Then Exit Sub
        ' Only the coinbox and coinqty columns (3 and 4) can be edited.
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            ' The cell's position in the grid plus the grid's own offset places the editor over
            ' the cell.
            Dim X1 As Integer = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Left + Grid1.Left
            Dim Y1 As Integer = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Top + Grid1.Top
            ' The grid is disabled while editing, so the current cell cannot move before Enter in
            ' TextBox1 or Button4 ends the edit.
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = Y1
            TextBox1.Left = X1
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        ' Enter looks up the exact code. A match fills the stored code and name and moves the
        ' cursor to the name. No match shows an error and clears the code.
        If Asc(e.KeyChar) = 13 Then
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from atmno where atmno=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@atmno", machno.Text)
            rs = RFConnCom.ExecuteReader()
            If rs.Read() Then
                machno.Text = rs.Item("atmno")
                machine.Text = rs.Item("atmname")
                machine.SelectAll()
                machine.Focus()
            Else
                MsgBox(GetLang(tnmenu.Lang_X, "msgmacherror"), MsgBoxStyle.OkOnly, "Error")
                machno.Text = ""
                machno.Focus()
            End If
            rs.Close()
            RfConn.Close()
        End If
        ' This runs for every key: lowercase a–z becomes uppercase by subtracting 32, the ASCII
        ' gap, so 'a' (97) becomes 'A' (65).
        If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        ' Enter moves on to the quantity, part of the chain machno, machine, coinbox, coinqty,
        ' save.
        If Asc(e.KeyChar) = 13 Then
            coinqty.Focus()
            Return
        End If
        ' And binds tighter than Or, so this reads as (0 to 9) Or backspace (8). Any other key is
        ' replaced by Chr(0), so the box does not take it.
        If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or Asc(e.KeyChar) = 8 Then
            Exit Sub
        Else
            e.KeyChar = Chr(0)
            Exit Sub
        End If

    End Sub
    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        ' Enter in the last field saves the row through Button6.
        If Asc(e.KeyChar) = 13 Then
            Button6.PerformClick()
            Return
        End If
        If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or Asc(e.KeyChar) = 8 Then
            Exit Sub
        Else
            e.KeyChar = Chr(0)
            Exit Sub
        End If
    End Sub
    Private Sub machine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machine.KeyPress
        ' Enter moves on to the pack count.
        If Asc(e.KeyChar) = 13 Then
            coinbox.Focus()
            Return
        End If
    End Sub

End Class
