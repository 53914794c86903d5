' Records token counts per gaming machine for the current day and lets staff correct them. On
' load, the form reads today's open coinin rows through ODBC into Grid1, newest first. Entries
' come from text boxes or from an on-screen keypad panel; the shared KNo field decides which field
' the keypad fills. Machine codes are checked against the MACHINE table over a second ODBC
' connection before a coinin row is inserted or its machine is changed. Grid edits start with a
' double-click, which overlays TextBox1 on the cell, and are written back on Enter, with each row
' matched by its vtime and kindno values.
Imports System.Reflection
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Resources

Public Class machin
    ''' <summary>
    ''' Both connection strings are copied from tnmenu when the form loads. Every query opens a new
    ''' connection and closes it again once that query is done.
    ''' </summary>
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    ''' <summary>
    ''' Shared by Load, Button6 and chok. LogTime is HH:MM:SS and LogDay is YYYY-MM-DD; Button6
    ''' rebuilds both from the clock before each insert.
    ''' </summary>
    Dim LogTime, LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP, TransferMON As Integer
    ''' <summary>
    ''' Stays "3" in all code shown here. It filters the rows loaded and is stored with each insert.
    ''' </summary>
    Dim Kindno As String

    ''' <summary>
    ''' Its State is checked before some lookups so that no second lookup starts while one is still
    ''' open.
    ''' </summary>
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String

    ''' <summary>
    ''' "" while the silver label is shown and "*" while the gold label is shown. Button8 toggles it
    ''' and Button6 saves it.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' The values the code actually uses are: 1 date, 2 user, 3 machine code for a new entry, 4
    ''' coinbox, 5 coinqty, 6 machine code of the selected grid row.
    ''' </summary>
    Dim KNo As Integer  '0=logdate,1=userid,2=machno,3=coinbox,4=coinqty,5=COMPORT
    Dim NewRow As Boolean
    Dim Result As Microsoft.VisualBasic.MsgBoxResult
    Dim RM As ResourceManager
    Dim CI As CultureInfo
    Dim vbFP As System.Drawing.Font
    Dim vbHead As System.Drawing.Font

    Private Sub machin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button36.Text
        RM = New ResourceManager("RENVODOR.machin", System.Reflection.Assembly.GetExecutingAssembly())
        ' Chooses the culture from the menu's language flag. "E" also creates bold Arial fonts,
        ' and "C" leaves CI as it was.
        Select Case tnmenu.Lang_X   'TranLanguage
            Case "T"
                CI = New CultureInfo("zh-TW")
            Case "E"
                CI = New CultureInfo("en")
                vbFP = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                vbHead = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New CultureInfo("zh-TW")
        End Select
        kindtitle.Text = Me.Text

        ' The form starts in the silver state with KNo = 1, so the keypad edits the date until a
        ' field is clicked.
        userid.Text = Wordback.WordShow.Text
        Kindcoin = ""
        Kind.Text = "營業用銀代幣"
        Kind.BackColor = Color.Silver
        Kindno = "3"
        KNo = 1
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0
        ' Zero-pads each clock part to two digits. At 9:05:07, Str(9) gives " 9", Trim gives "9",
        ' "00"+"9" gives "009" and Right(…,2) gives "09", so the result is "09:05:07".
        LogTime = Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Second(TimeOfDay))), 2)
        LogDay = Microsoft.VisualBasic.Trim(Str(DateAndTime.Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Day(Today))), 2)


        vdate.Text = LogDay

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Loads only rows for today with kind "3" and an empty overtime. Sorting by vtime
        ' descending puts the newest row first, which matches the row-0 insert in Button6.
        SQL = "select * from coinin where vdate='" + LogDay + "'  and kindno='" + Kindno + "' and overtime='' order by vtime desc "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            ' This column order defines the grid layout used everywhere else: 0 vdate, 1 machno, 2
            ' machine, 3 coinbox, 4 coinqty, 5 userid, 6 vtime, 7 kindcoin, 8 kindno.
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
        End While
        rs.Close()
        RfConn.Close()

    End Sub

    ''' <summary>
    ''' Saves one entry. It inserts a coinin row, puts the same values at the top of Grid1 and
    ''' clears the input boxes.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' One of the two counts must be non-zero. Val treats blank or non-numeric text as 0.
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then Exit Sub
        ' machine is filled only by a successful MACHINE lookup, and machno_TextChanged clears it.
        ' Changing the code therefore blocks saving until the new code has been looked up.
        If machno.Text = "" Or machine.Text = "" Then Exit Sub

        ' The clock is read again here, so vtime always carries the current date and time, even
        ' when the keypad has already set LogDay to another date.
        LogTime = Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Second(TimeOfDay))), 2)
        LogDay = Microsoft.VisualBasic.Trim(Str(DateAndTime.Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Microsoft.VisualBasic.Trim(Str(DateAndTime.Day(Today))), 2)
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        Try
            RfConn.Open()
            ' Uses positional ? parameters. ODBC binds them by the order they are added, not by
            ' the @ names, so the AddWithValue calls must keep the column order.
            SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno) values (?,?,?,?,?,?,?,?,?)"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("@machine", tTransfer(machine.Text))
            ' Counts are stored as text of their numeric value, for example "007" becomes "7".
            RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(coinbox.Text)))
            RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(coinqty.Text)))
            RFConnCom.Parameters.AddWithValue("@userid", tTransfer(Me.userid.Text))
            RFConnCom.Parameters.AddWithValue("@vtime", LogDay & " " & LogTime)
            RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
            RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
            RFConnCom.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        Finally
            RfConn.Close()
        End Try
        ' The new row goes in at index 0, so the grid stays newest-first. vtime is built the same
        ' way as the inserted value so that later updates can match it.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), Me.userid.Text, LogDay + " " + LogTime, Kindcoin, Kindno)

        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the entry boxes without saving. Button1 does the same.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches between the silver ("") and gold ("*") token kind for the entries that follow. Rows
    ''' already saved are not changed.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Kindcoin = "*" Then
            Kind.Text = "營業用銀代幣"
            Kind.BackColor = Color.Silver
            Kindcoin = ""
        Else
            Kind.Text = "活動用金代幣"
            Kind.BackColor = Color.Gold
            Kindcoin = "*"
        End If
    End Sub

    ''' <summary>
    ''' A rejected mask input makes the keypad edit the date the next time it opens.
    ''' </summary>
    Private Sub vdate_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub

    ''' <summary>
    ''' Opens the keypad for the date. KNo must be set first because Button3 chooses its prompt from
    ''' KNo.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Button3.PerformClick()
    End Sub

    ''' <summary>
    ''' Clicking an entry field chooses which field the keypad will fill. Both machno and machine
    ''' select 3.
    ''' </summary>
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
    ''' Opens the keypad panel. It hides any inline grid editor, clears the input buffer, sets the
    ''' prompt for the current KNo and empties the suggestion list.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        ' KNo 6 uses the same prompt as 3 because both take a machine code.
        Select Case KNo
            Case 1
                Label4.Text = "登入日期" + vbCrLf + "(YYYYMMDD)"
            Case 2
                Label4.Text = "登入人員"
            Case 3
                Label4.Text = "機台代碼"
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
    ''' Each digit key appends its caption to the buffer. MachnoList then refreshes the suggestions,
    ''' which it does only for machine-code input.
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
    ''' Backspace removes the last character. On an empty buffer it does nothing.
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then
        Else
            tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
            MachnoList()
        End If
    End Sub

    ''' <summary>
    ''' Clears the buffer but leaves the suggestion list as it is.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
    End Sub

    ''' <summary>
    ''' Fills MachList with machine codes that start with the buffer. For example, "12" queries LIKE
    ''' "12%", which matches codes such as 12, 120 or 12A, in code order.
    ''' </summary>
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
        ' Lookups run only while a machine code is being entered (KNo 3 or 6) and the buffer is
        ' not blank.
        If (KNo = 3 Or KNo = 6) And tencum.Text <> "" Then
            ' Skips the refresh while the shared connection is still open.
            If WinGiftConn.State = ConnectionState.Open Then Exit Sub
            WinGiftConn = New ODBC.OdbcConnection(WinGiftStr)
            WinGiftConn.Open()
            MachList.Items.Clear()
            SQL = "Select * from MACHINE where machno like ? order by machno"
            WinGiftConnCom = New ODBC.OdbcCommand(SQL, WinGiftConn)
            WinGiftConnCom.Parameters.AddWithValue("@machno", tencum.Text & "%")
            rs = WinGiftConnCom.ExecuteReader
            While rs.Read
                ' Pads or cuts the code to exactly 8 characters before adding the name.
                ' MachList_Click reads back those first 8 characters, so codes longer than 8 lose
                ' their tail.
                MachList.Items.Add(Mid(rs("machno") & Space(8), 1, 8) & rs("machine"))
            End While
            rs.Close()
            WinGiftConn.Close()
        End If

    End Sub

    ''' <summary>
    ''' Cancels without saving. It closes the keypad and the inline editor and gives the grid back
    ''' to the user.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    ''' <summary>
    ''' Applies the keypad buffer to the field chosen by KNo. On an error the panel stays open so
    ''' the value can be corrected.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Select Case KNo

            Case 1
                ' The date must be exactly 8 digits. "YYYYMMDD" becomes "YYYY-MM-DD" and must pass
                ' IsDate, so a month of 13 is rejected.
                If Len(tencum.Text) = 8 Then
                    LogDay = Mid(tencum.Text, 1, 4) + "-" + Mid(tencum.Text, 5, 2) + "-" + Mid(tencum.Text, 7, 2)
                    If Not IsDate(LogDay) Then MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error") : Exit Sub
                    vdate.Text = tencum.Text
                Else
                    MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If
            Case 2
            ' KNo 2 writes nothing, so the user ID keeps its value from Wordback.
            Case 3
                ' Fills the new-entry machine code and looks up its name. An unknown code clears
                ' machno so that Button6 cannot save.
                machno.Text = tencum.Text
                Try
                    WinGiftConn = New ODBC.OdbcConnection(WinGiftStr)
                    WinGiftConn.Open()
                Catch ex As Exception
                    MsgBox("無法連接主機", MsgBoxStyle.OkOnly, ex.Message)
                    Exit Sub
                End Try
                machine.Text = ""
                SQL = "Select * from MACHINE where machno=?"
                WinGiftConnCom = New ODBC.OdbcCommand(SQL, WinGiftConn)
                WinGiftConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs = WinGiftConnCom.ExecuteReader
                If rs.Read Then
                    machine.Text = rs("machine")
                Else
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                End If
                rs.Close()
                WinGiftConn.Close()
            ' Changes the machine of the selected grid row, usually after a double-click set KNo
            ' to 6.
            Case 6
                machno.Text = tencum.Text
                Try
                    WinGiftConn = New ODBC.OdbcConnection(WinGiftStr)
                    WinGiftConn.Open()
                Catch ex As Exception
                    MsgBox("無法連接主機", MsgBoxStyle.OkOnly, ex.Message)
                    Exit Sub
                End Try
                machine.Text = ""
                SQL = "Select * from MACHINE where machno=?"
                WinGiftConnCom = New ODBC.OdbcCommand(SQL, WinGiftConn)
                WinGiftConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs = WinGiftConnCom.ExecuteReader
                ' The update runs only when the new code exists in MACHINE. Its name is then
                ' written to both the table and grid column 2.
                If rs.Read Then
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    TextBox1.Text = tencum.Text
                    SQL = "update coinin set machno=?,machine=? where vtime=? and kindno=? and machno=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("@machine", tTransfer(rs("machine")))
                    ' Rows are matched by vtime, the grid's column 6, which holds the date
                    ' and time to the second, together with the row's token kind (column 8) and
                    ' its current machine code (column 1).
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.Parameters.AddWithValue("@kindno", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value & "")
                    ' Unlike the TextBox1 path, this also requires the old machine code, so only
                    ' rows still holding the code shown in the grid are changed.
                    RFConnCom.Parameters.AddWithValue("@oldmachno", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    ' The grid is updated after the database write, so a failed update leaves the
                    ' old display.
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value = TextBox1.Text
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                Else
                    TextBox1.Text = ""
                    machno.Text = ""
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                End If
                rs.Close()
                WinGiftConn.Close()
            Case 4
                ' Val drops the non-numeric part, so a blank buffer becomes 0.
                coinbox.Text = Val(tencum.Text)
            Case 5
                coinqty.Text = Val(tencum.Text)
        End Select
        Panel1.Visible = False
        Grid1.Enabled = True
    End Sub

    ''' <summary>
    ''' Picking a suggestion copies its 8-character code slot, trimmed, into the buffer. Confirming
    ''' with chok still has to be pressed.
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.Click
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
    End Sub

    ''' <summary>
    ''' Handles the inline grid editor. Enter writes the value to coinin for the current cell's
    ''' column, and other keys are filtered as they are typed.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' If the lookup connection is still open, Enter is ignored and the editor stays open.
            If WinGiftConn.State = ConnectionState.Open Then Exit Sub
            ' Only columns 1, 3 and 4 can be edited here, matching the columns that
            ' Grid1_DoubleClick accepts.
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 1
                    WinGiftConn = New ODBC.OdbcConnection(WinGiftStr)
                    WinGiftConn.Open()
                    machine.Text = ""
                    SQL = "Select * from MACHINE where machno=?"
                    WinGiftConnCom = New ODBC.OdbcCommand(SQL, WinGiftConn)
                    WinGiftConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    rs = WinGiftConnCom.ExecuteReader
                    If rs.Read Then
                        RfConn = New Odbc.OdbcConnection(RFreaderStr)
                        RfConn.Open()
                        SQL = "update coinin set machno=?,machine=? where vtime=? and kindno=?"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@machine", tTransfer(rs("machine")))
                        ' The update hits the coinin row whose vtime and kindno equal columns 6
                        ' and 8 of the selected row. The grid cell is rewritten
                        ' only after ExecuteNonQuery returns.
                        RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                        RFConnCom.Parameters.AddWithValue("@kindno", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value & "")
                        RFConnCom.ExecuteNonQuery()
                        RfConn.Close()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machine")
                    Else
                        MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    WinGiftConn.Close()
                ' For the coinbox column, Val turns the text into a number. "12abc" becomes 12,
                ' stored as "12" and shown as 12.
                Case 3
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinin set coinbox=? where vtime=? and kindno=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.Parameters.AddWithValue("@kindno", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinin set coinqty=? where vtime=? and kindno=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.Parameters.AddWithValue("@kindno", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
            End Select
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Lower-case a–z (97–122) becomes upper case by subtracting 32, so 'b' (98) becomes
            ' 'B' (66).
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
            ' In the machine-code column only digits 0–9 (48–57) and backspace (8) get through.
            ' Any other key becomes Chr(0) and is dropped.
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then
                Else
                    e.KeyChar = Chr(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts an inline edit of machno, coinbox or coinqty. TextBox1 is placed over the cell and
    ''' the grid is disabled until Enter is pressed or Button4 cancels.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        If Grid1.Rows.Count = 0 Then Exit Sub
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 1 Or Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            ' Setting KNo to 6 means a keypad opened now edits this row's machine code through
            ' chok.
            KNo = 6
            ' The cell rectangle is relative to the grid, so the grid's Left and Top are added to
            ' place the box in form coordinates.
            Dim p As System.Drawing.Rectangle = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            Dim sx As Integer = p.Left + Grid1.Left
            p = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            Dim sy As Integer = p.Top + Grid1.Top
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = sy
            TextBox1.Left = sx
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up the typed machine code and fills the name. The connection is opened before
    ''' Try, so a failed open is not caught here.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            WinGiftConn = New ODBC.OdbcConnection(WinGiftStr)
            WinGiftConn.Open()

            Try
                machine.Text = ""
                SQL = "Select * from MACHINE where machno=?"
                WinGiftConnCom = New ODBC.OdbcCommand(SQL, WinGiftConn)
                WinGiftConnCom.Parameters.AddWithValue("@machno", machno.Text)
                rs = WinGiftConnCom.ExecuteReader
                If rs.Read Then
                    machine.Text = rs("machine")
                Else
                    MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                End If
                rs.Close()
            Finally
                WinGiftConn.Close()
            End Try
        End If
        ' Upper-cases letters as they are typed, as in TextBox1.
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Any change to the code clears the name, which forces a new lookup before Button6 will save.
    ''' </summary>
    Private Sub machno_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles machno.TextChanged
        machine.Text = ""
    End Sub

    ''' <summary>
    ''' Left empty. Editing starts only on a double-click.
    ''' </summary>
    Private Sub Grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
