' Records token intake entries in the coinin table over ODBC and lists them in Grid1. On load the
' form works out a business date from the clock and a cutoff time, then reads the matching rows;
' the date arrows and the token-kind switch change that filter and reload the grid. New entries
' come from text boxes or an on-screen keypad whose target field is chosen by KNo; each is
' inserted into the table and added to the top of the grid. Coin box and quantity cells can be
' edited in place through the TextBox1 overlay, which updates the row found by its vtime. RfConn
' is created anew for each statement and closed afterwards, and several handlers treat its Open
' state as a sign that another query is still running.
Imports System.Data.OleDb
Public Class newin
    ''' <summary>
    ''' Declared here but not opened by any handler in this form; every database call below goes
    ''' through RfConn.
    ''' </summary>
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim LogTime As String
    ''' <summary>
    ''' LogTime is "HH:MM:SS" and LogDay is "YYYY-MM-DD", both zero-padded. Load compares LogTime
    ''' with a cutoff, and Button6 uses both to build vtime.
    ''' </summary>
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Fixed at "4" on load and sent in every select, insert and update, so the form only ever sees
    ''' and changes rows of that kind number.
    ''' </summary>
    Dim Kindno As String
    ''' <summary>
    ''' Button8 is the only handler that changes Kindcoin. An empty string stands for silver tokens
    ''' and "*" for gold, and the value is both stored with new rows and used as a query filter.
    ''' </summary>
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    ''' <summary>
    ''' Besides being read, RfConn.State acts as a busy flag: Button8 and the date arrows return
    ''' early while it is still Open.
    ''' </summary>
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim Kindcoin As String
    ''' <summary>
    ''' KNo chooses the field the keypad panel edits: 1 is the date, 2 the user, 3 the machine, 4
    ''' the coin box and 5 the quantity. Button3 and chok both branch on it.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RM As Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font

    ''' <summary>
    ''' Applies the language settings, sets the starting state (silver tokens, kind "4", keypad
    ''' aimed at the date), works out the business date and fills the grid with that day's open
    ''' rows. It must run before any handler, because it copies the connection strings from tnmenu.
    ''' </summary>
    Private Sub newin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button23.Text
        RM = New Resources.ResourceManager("RENVODOR.newin", System.Reflection.Assembly.GetExecutingAssembly)
        ' "E" also switches both fonts to bold Arial. For "C" no culture is set here; that
        ' language is handled by the Simplified Chinese pass at the end of this method.
        Select Case tnmenu.Lang_X
            Case Is = "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case Is = "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case Is = "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select
        kindtitle.Text = Me.Text
        userid.Text = Wordback.WordShow.Text
        ' When Edit_OK is anything other than 1, the date can't be changed, because the up and
        ' down arrows and the keypad date button are all disabled.
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
            Button7.Enabled = False
        End If
        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        Kindno = "4"
        KNo = 1
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0
        ' Each part is padded by adding "00" in front and keeping the last two characters. For
        ' hour 7, Str gives " 7", Trim gives "7", "00" & "7" is "007", and Right(…, 2) gives "07".
        ' This fixed width keeps the text comparison with Trans_Time in time order.
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        vdate.Text = LogDay
        ' With Time_HL 0, a time before the cutoff still belongs to the day before, so day D shows
        ' D-1. Otherwise a time after the cutoff belongs to the next day, D+1. This only works if
        ' Trans_Time uses the same zero-padded HH:MM:SS form.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", -1, LogDay)))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, LogDay)))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, LogDay)))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", 1, LogDay)))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, LogDay)))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, LogDay)))), 2)
            End If
        End If
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Only rows with an empty overtime are loaded here, and the newest vtime comes first. The
        ' date-arrow reloads below leave out the overtime filter.
        SQL = "select * from coinin where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        rs = RFConnCom.ExecuteReader()
        While rs.Read()
            ' Grid column order is fixed from here on: 0 vdate, 1 machno, 2 machine, 3 coinbox, 4
            ' coinqty, 5 userid, 6 vtime, 7 kindcoin, 8 kindno. The edit and update code relies on
            ' columns 3, 4 and 6.
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
        End While
        rs.Close()
        RfConn.Close()
        If tnmenu.Lang_X = "C" Then
            Dim i As Integer
            Dim e1 As Object
            ' i is counted up by hand in step with the For Each, so Me.Controls(i) is the same
            ' control as e1 on each pass. Labels and buttons are converted directly, while group
            ' boxes and panels are passed to exChangSimpLe.
            For Each e1 In Me.Controls
                If TypeOf (Me.Controls(i)) Is Label Then
                    Me.Controls(i).Text = (StrConv(Me.Controls(i).Text, VbStrConv.SimplifiedChinese, 2052))
                End If
                If TypeOf (Me.Controls(i)) Is Button Then
                    Me.Controls(i).Text = (StrConv(Me.Controls(i).Text, VbStrConv.SimplifiedChinese, 2052))
                End If
                If TypeOf (Me.Controls(i)) Is GroupBox Then
                    exChangSimpLe(Me.Controls(i))
                End If
                If TypeOf (Me.Controls(i)) Is Panel Then
                    exChangSimpLe(Me.Controls(i))
                End If
                i = i + 1
            Next e1
        End If
    End Sub

    ''' <summary>
    ''' Saves one entry. Nothing is saved when coin box and quantity both evaluate to zero, or when
    ''' machno or machine is empty.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then Exit Sub
        If machno.Text = "" Or machine.Text = "" Then
            Exit Sub
        End If
        ' The clock is read again at save time, so vtime holds the real calendar moment, which can
        ' differ from vdate when the business date was shifted across the cutoff.
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno) values (?,?,?,?,?,?,?,?,?)"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("machno", machno.Text)
        ' Machine and user text pass through tTransfer before they are stored, while the grid row
        ' added below shows the untransformed text.
        RFConnCom.Parameters.AddWithValue("machine", CStr(tTransfer(machine.Text)))
        ' Val makes non-numeric input count as 0, so "abc" is stored as "0".
        RFConnCom.Parameters.AddWithValue("coinbox", CStr(Val(coinbox.Text)))
        RFConnCom.Parameters.AddWithValue("coinqty", CStr(Val(coinqty.Text)))
        RFConnCom.Parameters.AddWithValue("userid", CStr(tTransfer(userid.Text)))
        ' vtime is also the key that the cell edits in TextBox1_KeyPress use to find this row,
        ' together with kindno and kindcoin.
        RFConnCom.Parameters.AddWithValue("vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' The row goes in at index 0 to match the newest-first order of the loaded rows, without
        ' reloading the grid.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), userid.Text, LogDay & " " & LogTime, Kindcoin, Kindno)
        ' Resets the form for the next entry: machine code "001" with the warehouse label, empty
        ' amounts, and focus on the coin box.
        machno.Text = "001"
        machine.Text = GetLanguage.GetLang(tnmenu.Lang_X, "warehouse")
        coinbox.Text = ""
        coinqty.Text = ""
        coinbox.Focus()
    End Sub

    ''' <summary>
    ''' Clears the entry fields back to the warehouse default and selects the machine text so it can
    ''' be typed over.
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

    ''' <summary>
    ''' Asks for confirmation, with No as the default button, before switching between silver and
    ''' gold. The label colour and Kindcoin change together.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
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
        ' While a reload is still running, the kind label has already flipped but the grid is not
        ' reloaded.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' When the date text is valid, the grid is cleared and refilled with the same open-row
        ' query as on load, using the new Kindcoin.
        If IsDate(vdate.Text) Then
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinin where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("kindno", Kindno)
            RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
            rs = RFConnCom.ExecuteReader()
            While rs.Read()
                Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
            End While
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rejected mask input sends the keypad back to the date field.
    ''' </summary>
    Private Sub vdate_MaskInputRejected(ByVal sender As Object, ByVal e As MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub

    ''' <summary>
    ''' Aims the keypad at the date and opens it through Button3's handler.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Call Button3.PerformClick()
    End Sub

    ''' <summary>
    ''' Clicking a field only records it as the keypad target; Button3 must then be pressed to open
    ''' the panel.
    ''' </summary>
    Private Sub userid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles userid.Click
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
    ''' Opens the keypad panel with an empty buffer and a prompt chosen by KNo, and hides the
    ''' grid-edit overlay so only one input mode is shown.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        Select Case KNo
            Case 1
                ' The prompt asks for eight digits in YYYYMMDD order, which chok splits into year,
                ' month and day.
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
    End Sub

    ''' <summary>
    ''' Each digit key adds its own button caption to the end of the tencum buffer. The other digit
    ''' keys below work the same way.
    ''' </summary>
    Private Sub tenkey1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey1.Click
        tencum.Text = tencum.Text & tenkey1.Text
        Call MachnoList()
    End Sub


    Private Sub tenkey2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey2.Click
        tencum.Text = tencum.Text & tenkey2.Text
        Call MachnoList()
    End Sub

    Private Sub tenkey3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey3.Click
        tencum.Text = tencum.Text & tenkey3.Text
        Call MachnoList()
    End Sub


    Private Sub tenkey4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey4.Click
        tencum.Text = tencum.Text & tenkey4.Text
        Call MachnoList()
    End Sub

    Private Sub tenkey5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey5.Click
        tencum.Text = tencum.Text & tenkey5.Text
        Call MachnoList()
    End Sub

    Private Sub tenkey6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey6.Click
        tencum.Text = tencum.Text & tenkey6.Text
        Call MachnoList()
    End Sub

    Private Sub tenkey7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey7.Click
        tencum.Text = tencum.Text & tenkey7.Text
        Call MachnoList()
    End Sub

    Private Sub tenkey8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey8.Click
        tencum.Text = tencum.Text & tenkey8.Text
        Call MachnoList()
    End Sub

    Private Sub tenkey9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey9.Click
        tencum.Text = tencum.Text & tenkey9.Text
        Call MachnoList()
    End Sub

    Private Sub tenkey0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey0.Click
        tencum.Text = tencum.Text & tenkey0.Text
        Call MachnoList()
    End Sub

    ''' <summary>
    ''' Drops the last character of the buffer and does nothing when the buffer is already empty.
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then Exit Sub
        tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
        Call MachnoList()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
    End Sub

    ''' <summary>
    ''' Every keypad key calls this after changing the buffer, and it only trims spaces from tencum.
    ''' </summary>
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
    End Sub

    ''' <summary>
    ''' Closes the keypad and the edit overlay together and gives control back to the grid.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    ''' <summary>
    ''' Applies the keypad buffer to the field KNo points to, then closes the panel. Cases 2 and 3
    ''' only close it.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Select Case KNo
            Case 1
                ' "YYYYMMDD" is rebuilt as "YYYY-MM-DD" from characters 1–4, 5–6 and 7–8. When
                ' IsDate rejects that text, an error box is shown and the panel stays open.
                LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                If Not IsDate(LogDay) Then
                    MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If
                ' vdate receives the raw digits, not the dashed form, and this step does not
                ' reload the grid.
                vdate.Text = tencum.Text
            Case 2
            Case 3
            Case 4
                ' Val turns the buffer into a number, and an empty buffer gives 0.
                coinbox.Text = Val(tencum.Text)
            Case 5
                coinqty.Text = Val(tencum.Text)
        End Select
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' The first eight characters of the chosen list item, trimmed, become the keypad buffer.
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MachList.Click
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
    End Sub

    ''' <summary>
    ''' Same reset as Button5, but with a fixed machine name in place of the language lookup, and
    ''' without moving focus.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        machno.Text = "001"
        machine.Text = "兌幣櫃台"
        coinbox.Text = ""
        coinqty.Text = ""
    End Sub


    ''' <summary>
    ''' Pressing Enter commits the overlay value to the database and to the grid cell. Other keys
    ''' are filtered as they are typed.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        If Asc(e.KeyChar) = 13 Then
            ' While WinGiftConn is open, Enter does nothing and the overlay stays up.
            If WinGiftConn.State = ConnectionState.Open Then Exit Sub
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 3
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    ' The row is found by its vtime (grid column 6) plus the form's current kind
                    ' number and Kindcoin. Every stored row that matches these three values is
                    ' changed.
                    SQL = "update coinin set coinbox=? where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("coinbox", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("vtime", CStr(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                    RFConnCom.Parameters.AddWithValue("kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    ' Saves the same Val-converted number back into the cell, so the grid matches
                    ' what was stored without a reload.
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinin set coinqty=? where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("coinqty", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("vtime", CStr(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value))
                    RFConnCom.Parameters.AddWithValue("kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
            End Select
            ' Columns other than 3 and 4 skip the update, but the overlay is still closed and the
            ' grid re-enabled.
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Lowercase a–z becomes uppercase by subtracting 32, so 'a' (97) becomes 'A' (65).
            If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                ' In column 1 only digits and backspace (8) are allowed. Any other key is replaced
                ' with Chr(0), which the text box ignores.
                If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or Asc(e.KeyChar) = 8 Then
                Else
                    e.KeyChar = Chr(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts an in-place edit of a coin box or quantity cell by placing TextBox1 over it. This
    ''' only happens when no edit is already open and the grid has rows.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim CellX As Integer
        Dim CellY As Integer
        Dim V_Rect As New Rectangle
        If Grid1.Rows.Count = 0 Then Exit Sub
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            V_Rect = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            ' The cell rectangle is relative to the grid, so the grid's own Left and Top are added
            ' to place the overlay in the grid's parent.
            CellX = V_Rect.Left + Grid1.Left
            V_Rect = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            CellY = V_Rect.Top + Grid1.Top
            ' The grid is disabled while editing, so the edit has to end through Enter in TextBox1
            ' or through Button4, both of which re-enable it.
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = CellY
            TextBox1.Left = CellX
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Enter moves from the machine code to the machine name. Letters are uppercased in the same
    ''' way as in the overlay box.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            machine.SelectAll()
            machine.Focus()
        Else
            If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Only digits and backspace reach the coin box, and Enter moves on to the quantity.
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

    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Enter in the quantity box saves the entry through Button6's handler, so
            ' keyboard-only entry runs machno → machine → coinbox → coinqty → save.
            Call Button6.PerformClick()
        Else
            If Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9") Or Asc(e.KeyChar) = 8 Then
            Else
                e.KeyChar = Chr(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the date forward one day and reloads. It returns at once while RfConn is open or when
    ''' vdate doesn't parse as a date.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", 1, vdate.Text)))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, vdate.Text)))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, vdate.Text)))), 2)
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            ' This query has no overtime filter, so it also lists rows that the load query and
            ' Button8's query leave out.
            SQL = "select * from coinin where vdate=?  and kindno=? and kindcoin=? order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("kindno", Kindno)
            RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
            rs = RFConnCom.ExecuteReader()
            While rs.Read()
                Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
            End While
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of vdateup_Click with a step of one day back. The same busy guard and reload without
    ''' the overtime filter apply.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", -1, vdate.Text)))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, vdate.Text)))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, vdate.Text)))), 2)
            Grid1.Rows.Clear()
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinin where vdate=?  and kindno=? and kindcoin=? order by vtime desc "
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("kindno", Kindno)
            RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
            rs = RFConnCom.ExecuteReader()
            While rs.Read()
                Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
            End While
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub machine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.TextChanged

    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub
End Class
