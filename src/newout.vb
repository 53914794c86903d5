' Records coins taken out for rows whose kindno is "4" in the coinout table, reached through the
' ODBC connection built from RFreaderStr, and lets the user view, add and correct those rows for
' one business date and one token kind (silver when Kindcoin is empty, gold when it is "*"). Load
' works out the business date from the shift settings on tnmenu and fills Grid1 newest first.
' Button6 inserts a row and prepends it to the grid, and double-clicking a count cell opens
' TextBox1 over it so that Enter writes the new value back by the row's vtime. A keypad panel
' edits whichever field KNo names. Each data handler opens RfConn, runs one command and closes it,
' so an RfConn still open means a query is in progress.
Imports System.Data.Odbc
Imports System.Data.OleDb
Public Class newout
    ''' <summary>
    ''' State shared by all handlers. RfConn is created anew for each query, and its State is
    ''' checked before date changes and kind toggles. Kindno and Kindcoin filter every read and
    ''' write of coinout. KNo picks the field the keypad edits (1 date, 2 user, 3 machine, 4 coin
    ''' box, 5 coin quantity). LogDay and LogTime are overwritten by several handlers, so they only
    ''' hold the last value computed.
    ''' </summary>
    Dim MDBConn As New OleDbConnection(), _
        MDBCom As OleDbCommand, _
        Mrs As OleDbDataReader, _
        MDBStr As String, _
        SQL As String, _
        LogTime As String, _
        LogDay As String, _
        Checksum As Long, _
        myerror As Exception, _
        PressSTOP As Integer, _
        TransferMON As Integer, _
        Kindno As String, _
        WinGiftConn As New OdbcConnection(), _
        WinGiftConnCom As OdbcCommand, _
        WinGiftStr As String, _
        rs As OdbcDataReader, _
        RfConn As New OdbcConnection(), _
        RFConnCom As OdbcCommand, _
        RFreaderStr As String, _
        COM_Port As String, _
        Kindcoin As String, _
        KNo As Integer, _
        NewRow As Boolean, _
        Result As MsgBoxResult
    Dim RM As System.Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As Font, vbHead As Font
    ''' <summary>
    ''' Sets up language and permissions, picks the business date, and loads that date's open rows
    ''' for the current kind. The "C" language branch leaves CI unset and instead converts the
    ''' captions of labels and buttons afterwards.
    ''' </summary>
    Private Sub newout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button24.Text
        Dim newcon As Integer
        RM = New System.Resources.ResourceManager("RENVODOR.newout", System.Reflection.Assembly.GetExecutingAssembly)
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
        kindtitle.Text = Me.Text
        userid.Text = Wordback.WordShow.Text
        ' Without edit permission the user cannot move off the business date chosen here, because
        ' both date arrows and the keypad date button are disabled.
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
            Button7.Enabled = False
        End If
        ' The form always opens on silver tokens; Button8 is the only way to switch to gold.
        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken") '銀幣
        Kind.BackColor = Color.Silver
        Kindno = "4"
        KNo = 1
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0
        ' Str puts a leading space before positive numbers, so Trim comes first. The padding then
        ' works like this: hour 7 gives "7", then "007", and Right keeps "07". Zero padding makes
        ' the HH:MM:SS text compare correctly as a string against Trans_Time.
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        vdate.Text = LogDay
        ' Time_HL chooses the direction of the shift rollover. With 0 and Trans_Time "06:00:00", a
        ' start at "02:30:00" uses the previous day. Otherwise, a time later than Trans_Time moves
        ' the date to the next day. DateAdd handles month and year boundaries, and the result is
        ' rebuilt as zero-padded yyyy-mm-dd.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then  '隔日早班服務取下一班
                vdate.Text = Trim(Str(Year((DateAdd("d", -1, LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & (Trim(Str(Month((DateAdd("d", -1, LogDay)))))), 2) & _
                       "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day((DateAdd("d", -1, LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then  '過渡日晚班服務取前一班
                vdate.Text = Trim(Str(Year((DateAdd("d", 1, LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & (Trim(Str(Month((DateAdd("d", 1, LogDay)))))), 2) & _
                       "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day((DateAdd("d", 1, LogDay))))), 2)
            End If
        End If
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' ODBC placeholders are positional, so the single "?" is bound by the first parameter
        ' added below whatever its name. Only rows with an empty overtime are listed here.
        SQL = "select * from coinout where vdate=?  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            ' The grid column order is fixed by this call and is relied on elsewhere: 3 is coin
            ' box, 4 is coin quantity and 6 is vtime, the key used by the in-grid edits.
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
        End While
        rs.Close()
        RfConn.Close()
        '--1.依事件結束時間由大排到小
        If tnmenu.Lang_X = "C" Then
            newcon = 0
            ' Ctrl is not used. The loop indexes Me.Controls with its own counter, which stays in
            ' step because the collection is not changed during the loop. Group boxes and panels
            ' are handed to exChangSimpLe instead of being converted here.
            For Each Ctrl As Object In Me.Controls
                If TypeOf (Me.Controls(newcon)) Is Label Then
                    Me.Controls(newcon).Text = StrConv(Me.Controls(newcon).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf (Me.Controls(newcon)) Is Button Then
                    Me.Controls(newcon).Text = StrConv(Me.Controls(newcon).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf (Me.Controls(newcon)) Is GroupBox Then
                    exChangSimpLe(Me.Controls(newcon))
                End If
                If TypeOf (Me.Controls(newcon)) Is Panel Then
                    exChangSimpLe(Me.Controls(newcon))
                End If
                newcon = newcon + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves one withdrawal. It is also reached from Enter in coinqty.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Val of empty or non-numeric text is 0, so an entry is skipped only when both counts are
        ' blank or zero. A single non-zero count is enough to save.
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then Exit Sub
        If machno.Text = "" Or machine.Text = "" Then Exit Sub
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()

        ' The four "?" are bound in the order vdate, machno, machine, userid, which must match the
        ' order of the AddWithValue calls. The counts, timestamp and kind are written into the
        ' text. vtime becomes the "yyyy-mm-dd HH:MM:SS" save moment, while vdate keeps the
        ' business date, which can differ across the shift rollover.
        SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno) values (?" & _
            ",?,?,'" & Val(coinbox.Text) & "','" & Val(coinqty.Text) & "',?,'" & LogDay & " " & LogTime & "','" & Kindcoin & "','" & Kindno & "')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("machine", machine.Text)
        RFConnCom.Parameters.AddWithValue("userid", userid.Text)
        ' The connection closes even if the insert throws. The exception still leaves the handler,
        ' so the grid row and the field reset below only happen after a successful insert.
        Try
            RFConnCom.ExecuteNonQuery()
        Finally
            RfConn.Close()
        End Try
        ' Inserting at index 0 keeps the grid in the same vtime-descending order the queries use,
        ' without reloading.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), userid.Text, LogDay & " " & LogTime, Kindcoin, Kindno)
        ' Resets to machine "001" with the localized name for the next entry and leaves the cursor
        ' in coinbox.
        machno.Text = "001"
        machine.Text = GetLanguage.GetLang(tnmenu.Lang_X, "warehouse")
        coinbox.Text = ""
        coinqty.Text = ""
        coinbox.Focus()

    End Sub

    ''' <summary>
    ''' Clears the counts without saving, restores the default machine and selects the machine text
    ''' for typing.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        machno.Text = "001"
        machine.Text = GetLanguage.GetLang(tnmenu.Lang_X, "warehouse")
        coinbox.Text = ""
        coinqty.Text = ""
        machine.SelectAll()
        machine.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' DefaultButton2 makes No the default answer, so pressing Enter on the prompt does not
        ' switch kinds.
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = MsgBoxResult.No Then Exit Sub
        ' The kind flips even if the reload below is skipped because a query is running or vdate
        ' is not a valid date. In that case the grid still shows the previous kind.
        If Kindcoin = "*" Then
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken") '銀幣
            Kind.BackColor = Color.Silver
            Kindcoin = ""
        Else
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken") 'goldtoken
            Kind.BackColor = Color.Gold
            Kindcoin = "*"
        End If
        ' Bails out while another handler's query is open, before the grid is cleared.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) = True Then
            Grid1.Rows.Clear()
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=?  and kindno='" & Kindno & "' and overtime='' and kindcoin='" & Kindcoin & "' order by vtime desc "
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
            rs = RFConnCom.ExecuteReader
            While rs.Read
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
            End While
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    Private Sub vdate_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub

    ''' <summary>
    ''' Opens the keypad on the date field whatever field was last clicked.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Button3.PerformClick()
    End Sub

    Private Sub userid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.Click
        KNo = 2
    End Sub

    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
        KNo = 3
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
    ''' Opens the keypad panel with an empty buffer and shows the prompt for the field set by KNo.
    ''' If KNo matches no case, Label4 keeps its previous prompt.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        Select Case KNo
            Case 1
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "loginday") & vbCrLf & "(" & "YYYYMMDD" & ")"
                '登入日期

            Case 2
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "user")  '登入帳號

            Case 3
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "purposcode")  '登入場所號

            Case 4
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "coinpack")

            Case 5
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "coinqty")
        End Select
        MachList.Items.Clear()

    End Sub

    ''' <summary>
    ''' Each digit key appends its own caption to the keypad buffer tencum. Nothing is applied to a
    ''' field until chok is pressed.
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

    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        ' Backspace on an empty buffer does nothing instead of calling Left with -1.
        If Len(tencum.Text) = 0 Then Exit Sub
        tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
    End Sub

    ''' <summary>
    ''' Only trims the buffer; it does not fill MachList.
    ''' </summary>
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
    End Sub

    ''' <summary>
    ''' Cancels both the keypad and the in-grid editor without saving and gives control back to
    ''' Grid1.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False

        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    ''' <summary>
    ''' Applies the keypad buffer to the field chosen by KNo and closes the panel. For 2 and 3
    ''' nothing is copied, so the panel just closes.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Select Case KNo
            Case 1
                ' Reads the buffer as YYYYMMDD only to check it. "12345678" becomes "1234-56-78",
                ' which IsDate rejects, and the panel stays open with the buffer intact. The grid
                ' is not reloaded for the new date here.
                LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                If IsDate(LogDay) = False Then MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error") : Exit Sub
                ' The plain digits are written to vdate, not the dashed text checked above.
                vdate.Text = tencum.Text
            Case 2
            Case 3
            Case 4
                ' Val drops any non-digit tail, so "12x" is stored as "12".
                coinbox.Text = Val(tencum.Text)
            Case 5
                coinqty.Text = Val(tencum.Text)
        End Select
        Panel1.Visible = False
    End Sub

    Private Sub MachList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.Click
        ' Takes the first eight characters of the chosen entry as the buffer.
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
    End Sub

    ''' <summary>
    ''' Same reset as Button5 but with a fixed machine name that is not localized, and focus is not
    ''' moved.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        machno.Text = "001"
        machine.Text = "兌幣櫃台"
        coinbox.Text = ""
        coinqty.Text = ""
    End Sub

    ''' <summary>
    ''' Editor laid over a grid cell by Grid1_DoubleClick. Enter saves into the column being edited;
    ''' other keys are filtered.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            ' Enter is ignored while WinGiftConn reports Open.
            If WinGiftConn.State = ConnectionState.Open Then Exit Sub
            ' Only columns 3 and 4 write to the table. For any other column, Enter just closes the
            ' editor.
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 3
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    ' The stored value is Val of the text, and the grid cell below shows the
                    ' same value.
                    SQL = "update coinout set coinbox='" & Val(TextBox1.Text) & "' where vtime=? and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "'"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    ' The row is found by its vtime plus kind. The & "" turns a missing cell value
                    ' into an empty string rather than Nothing. Two saves in the same second with
                    ' the same kind share a vtime, so both would be updated.
                    RFConnCom.Parameters.AddWithValue("vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 4
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinqty='" & Val(TextBox1.Text) & "' where vtime=? and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "'"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
            End Select
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Lowercase ASCII letters become uppercase by subtracting 32, as in 'a' (97) to 'A'
            ' (65).
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            ' For the machine-number column, only digits and backspace get through. Any other key
            ' is replaced by a null character, which the text box does not insert.
            If Grid1.CurrentCell.ColumnIndex = 1 Then  '機號
                If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = Keys.Back Then
                Else
                    e.KeyChar = Chr(0)
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the coin box and coin quantity columns can be edited in place, and only one cell at a
    ''' time, because TextBox1 must be hidden first.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        If Grid1.Rows.Count = 0 Then Exit Sub
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            Dim myX, MyY As Integer
            ' The cell rectangle is relative to the grid, so adding Grid1's Left and Top places
            ' the editor over the cell in the grid's parent coordinates.
            myX = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Left + Grid1.Left
            MyY = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Top + Grid1.Top
            ' Disabling the grid keeps the current cell fixed while editing, so the save in
            ' TextBox1_KeyPress writes to the cell that was double-clicked. Enter or Button4
            ' enables it again.
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = MyY
            TextBox1.Left = myX
            TextBox1.Text = CType(Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value, String)
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the machine name with its text selected; other letters are uppercased the
    ''' same way as in the grid editor.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            machine.SelectAll()
            machine.Focus()
        Else
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to coinqty. Only digits and backspace can be typed, though pasted text is not
    ''' filtered here.
    ''' </summary>
    Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            coinqty.Focus()
        Else
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = Keys.Back Then
            Else
                e.KeyChar = Chr(0)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter saves the entry through Button6, which completes the coinbox to coinqty to save
    ''' keyboard path.
    ''' </summary>
    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Button6.PerformClick()
        Else
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = Keys.Back Then
            Else
                e.KeyChar = Chr(0)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' This and the following handlers have empty bodies, so those events change nothing on the
    ''' form.
    ''' </summary>
    Private Sub kindtitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kindtitle.Click

    End Sub

    Private Sub Kind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Kind.Click

    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click

    End Sub

    Private Sub userid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.TextChanged

    End Sub

    Private Sub coinbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coinbox.TextChanged

    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub coinqty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coinqty.TextChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub

    Private Sub machine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.TextChanged

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub tencum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tencum.Click

    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub MachList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Moves the business date one day forward and reloads. The RfConn guard keeps a second click
    ''' from starting a query while one is still open.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) = True Then
            ' DateAdd rolls over months and years, and the parts are rebuilt as zero-padded
            ' yyyy-mm-dd, so month 3 is written as "03".
            vdate.Text = Trim(Str(Year((DateAdd("d", 1, CDate(vdate.Text)))))) & "-" & Microsoft.VisualBasic.Right("00" & (Trim(Str(Month((DateAdd("d", 1, CDate(vdate.Text))))))), 2) & _
                "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day((DateAdd("d", 1, CDate(vdate.Text)))))), 2)
            Grid1.Rows.Clear()
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            ' Unlike the queries in load and in the kind toggle, this one has no overtime
            ' condition, so rows with a non-empty overtime are listed as well.
            SQL = "select * from coinout where vdate=?  and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "' order by vtime desc "
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
            rs = RFConnCom.ExecuteReader
            While rs.Read
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
            End While
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of vdateup_Click one day back, with the same guard, rollover handling and
    ''' overtime-free query.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) = True Then
            vdate.Text = Trim(Str(Year((DateAdd("d", -1, CDate(vdate.Text)))))) & "-" & Microsoft.VisualBasic.Right("00" & (Trim(Str(Month((DateAdd("d", -1, CDate(vdate.Text))))))), 2) & _
                   "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day((DateAdd("d", -1, CDate(vdate.Text)))))), 2)
            Grid1.Rows.Clear()
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=?  and kindno='" & Kindno & "' and kindcoin='" & Kindcoin & "' order by vtime desc "
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
            rs = RFConnCom.ExecuteReader
            While rs.Read
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
            End While
            rs.Close()
            RfConn.Close()
        End If
    End Sub
End Class
