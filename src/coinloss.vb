' Records coin-out entries (machine code, machine name, box count, piece count) for one business
' date in the coinout table over ODBC, shows that date's rows newest first in Grid1, and lets box
' or piece counts be edited in place. Load works out the business date from the clock,
' tnmenu.Trans_Time and tnmenu.Time_HL, then fills the grid; the date-step buttons move the date
' and reload it. An on-screen keypad (Panel1, tencum) fills whichever field KNo points at, and
' MachnoList and MachList look up machine codes in the atmno table. Each database step builds a
' new RfConn, opens it and closes it, and several handlers do nothing while RfConn is still open,
' so that connection is shared busy state. Kindcoin holds the token kind: Button8 switches it, and
' it is written into each saved row.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Odbc
Public Class coinloss
    Inherits System.Windows.Forms.Form

    Private MDBConn As New OleDbConnection
    Private MDBCom As OleDbCommand
    Private Mrs As OleDbDataReader
    Private MDBStr, SQL, LogTime, LogDay As String
    Private Checksum As Long
    Private myerror As Exception
    Private PressSTOP, TransferMON As Integer
    ''' <summary>
    ''' Kind number, set to "6" in Load; every coinout read and write filters on it or stores it.
    ''' </summary>
    Private Kindno As String
    Private WinGiftConn As New OdbcConnection
    Private WinGiftConnCom As OdbcCommand
    Private WinGiftStr As String
    Private rs As Odbc.OdbcDataReader
    ''' <summary>
    ''' The only connection the shown code opens. It is rebuilt for each query, and its Open state
    ''' is checked as a busy flag by vdateup, vdatedown, Button3 and MachnoList.
    ''' </summary>
    Private RfConn As New OdbcConnection
    Private RFConnCom As OdbcCommand
    Private RFreaderStr As String
    ''' <summary>
    ''' Kindcoin is "" for silver tokens and "*" for gold tokens, as set in Load and Button8.
    ''' </summary>
    Private COM_Port, Kindcoin As String
    ''' <summary>
    ''' Keypad target: 1 date, 2 user, 3 machine code, 4 coin box count, 5 coin quantity. Click
    ''' handlers set it, Button3 and chok read it, and Load starts it at 3.
    ''' </summary>
    Private KNo As Integer
    Private NewRow As Boolean
    Private Result As MsgBoxResult
    Private RM As System.Resources.ResourceManager
    Private CI As System.Globalization.CultureInfo
    Private vbFP As Font
    Private vbHead As Font

    Private Sub coinloss_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button26.Text

        RM = New System.Resources.ResourceManager("RENVODOR.coinloss", System.Reflection.Assembly.GetExecutingAssembly())

        Select Case tnmenu.Lang_X
            Case "T" : CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E" : CI = New System.Globalization.CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case "C" '當中文時要使用其他語系
            Case Else : CI = New System.Globalization.CultureInfo("zh-TW")
        End Select

        ' The date box stays read-only. The step buttons work only when tnmenu.Edit_OK is 1, so
        ' other users stay on the computed business date.
        Button7.Enabled = False
        vdate.Enabled = False
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If

        kindtitle.Text = Me.Text
        userid.Text = Wordback.WordShow.Text

        Kind.Text = GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        ' The form starts in silver mode. Kindcoin "" matches the silver branch of Button8, so the
        ' first confirmed switch goes to gold.
        Kindcoin = ""
        Kindno = "6"
        KNo = 3
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0

        ' Builds fixed-width HH:mm:ss by padding each part with "00" and keeping two characters.
        ' For example, hour 9 gives "009", kept as "09". The fixed width lets the string
        ' comparison with Trans_Time below order by time when Trans_Time uses the same form.
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & _
                                Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & _
                                Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)

        ' Builds today as yyyy-MM-dd, with month and day padded the same way.
        LogDay = Trim(Str(Year(Today))) & "-" & _
                               Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & _
                               Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

        vdate.Text = LogDay

        ' Business-date rule. When Time_HL is 0, times before Trans_Time belong to the previous
        ' day: 02:30:00 against a Trans_Time of 06:00:00 moves vdate back one day. Otherwise,
        ' times after Trans_Time belong to the next day.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                ' DateAdd handles month and year boundaries, so the first day of a month steps
                ' back to the last day of the month before.
                vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) & "-" & _
                               Strings.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & _
                               Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(LogDay))))) & "-" & _
                               Strings.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & _
                               Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If

        '資料連接
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Loads only rows of this date and kind number whose overtime is empty, newest vtime
        ' first. Kindcoin is not filtered, so silver and gold rows both appear.
        SQL = "select * from coinout where vdate=? " & " and kindno=? and overtime='' order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        rs = RFConnCom.ExecuteReader()

        While rs.Read
            ' Value order sets the grid column order: 0 vdate, 1 machno, 2 machine, 3 coinbox, 4
            ' coinqty, 5 userid, 6 vtime, 7 kindcoin, 8 kindno. The edit code depends on indexes
            ' 3, 4, 6 and 7.
            Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
        End While
        rs.Close()
        RfConn.Close()

        '改多國語系
        If tnmenu.Lang_X = "C" Then
            Dim icount As Integer
            icount = 0
            Dim mmobj As Object
            For Each mmobj In Me.Controls
                If TypeOf Me.Controls(icount) Is Label Then
                    Me.Controls(icount).Text = StrConv(Me.Controls(icount).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Me.Controls(icount) Is Button Then
                    Me.Controls(icount).Text = StrConv(Me.Controls(icount).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Me.Controls(icount) Is GroupBox Then
                    exChangSimpLe(Me.Controls(icount))
                End If
                If TypeOf Me.Controls(icount) Is Panel Then
                    exChangSimpLe(Me.Controls(icount))
                End If
                icount = icount + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves vdate one day forward and reloads the grid with the same query as Load. Nothing
    ''' happens while RfConn is open or when vdate does not parse as a date.
    ''' </summary>
    Private Sub vdateup_Click(sender As System.Object, e As System.EventArgs) Handles vdateup.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(vdate.Text))))) & "-" & _
                           Strings.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(vdate.Text))))), 2) & "-" & _
                           Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(vdate.Text))))), 2)
            ' The grid is cleared before the reload so rows from the old date do not stay.
            Grid1.Rows.Clear()
            '資料連接
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=? " & " and kindno=? and overtime='' order by vtime desc "
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("kindno", Kindno)
            rs = RFConnCom.ExecuteReader()

            While rs.Read
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
            End While
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of vdateup: moves vdate back one day, then clears and reloads the grid.
    ''' </summary>
    Private Sub vdatedown_Click(sender As System.Object, e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If IsDate(vdate.Text) Then
            vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(vdate.Text))))) & "-" & _
                           Strings.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(vdate.Text))))), 2) & "-" & _
                           Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(vdate.Text))))), 2)
            Grid1.Rows.Clear()
            '資料連接
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "select * from coinout where vdate=? " & " and kindno=? and overtime='' order by vtime desc "
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
            RFConnCom.Parameters.AddWithValue("kindno", Kindno)
            rs = RFConnCom.ExecuteReader()

            While rs.Read
                Grid1.Rows.Add(rs("vdate"), rs("machno"), rs("machine"), rs("coinbox"), rs("coinqty"), rs("userid"), rs("vtime"), rs("kindcoin"), rs("kindno"))
            End While
            rs.Close()
            RfConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves one entry. It does nothing when both counts are zero (Val of an empty box is 0) or
    ''' when machine code or name is empty.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then
            Exit Sub
        End If
        If machno.Text = "" Or machine.Text = "" Then
            Exit Sub
        End If
        ' The clock is read again at save time. vdate stays the business date, while vtime records
        ' the actual moment to the second; the grid-edit updates match rows on that vtime.
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & _
                                Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & _
                                Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)

        LogDay = Trim(Str(Year(Today))) & "-" & _
                               Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & _
                               Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        '資料連接
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno) " & _
                    "values (?,?,?,?,?,?,?,?,?)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("machine", tTransfer(machine.Text))
        ' Counts are stored as the text of Val, so "12" stays "12", "12abc" becomes "12" and an
        ' empty box becomes "0".
        RFConnCom.Parameters.AddWithValue("coinbox", CStr(Val(coinbox.Text)))
        RFConnCom.Parameters.AddWithValue("coinqty", CStr(Val(coinqty.Text)))
        RFConnCom.Parameters.AddWithValue("userid", tTransfer(Me.userid.Text))
        RFConnCom.Parameters.AddWithValue("vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()

        ' Puts the new row at the top so the grid keeps the newest-first order of the load query.
        ' The values follow the column order 0 to 8, so the edit code finds vtime in column 6 and
        ' kindcoin in column 7.
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), Me.userid.Text, LogDay & " " & LogTime, Kindcoin, Kindno)

        ' Clears the entry fields and puts focus back on machno for the next entry; Button5,
        ' Button1 and machno_Click reset the same way.
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machno.Focus()
    End Sub
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machno.Focus()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click

        ' Asks for confirmation with No as the default button, so an accidental Enter leaves the
        ' token kind unchanged.
        Result = MsgBox(GetLang(tnmenu.Lang_X, "swtokenyesno"), _
         MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
         GetLang(tnmenu.Lang_X, "swtoken"))

        If Result = vbNo Then
            Exit Sub
        End If

        ' Switches between silver ("") and gold ("*") and updates the Kind caption and colour to
        ' match. Rows saved later carry the new Kindcoin.
        If Kindcoin = "*" Then
            Kind.Text = GetLang(tnmenu.Lang_X, "silvertoken")
            Kind.BackColor = Color.Silver
            Kindcoin = ""
        Else
            Kind.Text = GetLang(tnmenu.Lang_X, "goldtoken")
            Kind.BackColor = Color.Gold
            Kindcoin = "*"
        End If

    End Sub

    ''' <summary>
    ''' A rejected keystroke in the masked date box points the keypad at the date (KNo 1).
    ''' </summary>
    Private Sub vdate_MaskInputRejected(sender As System.Object, e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub

    ''' <summary>
    ''' Points the keypad at the date and opens it through Button3. Load disables this button.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Button3.PerformClick()
    End Sub

    Private Sub userid_Click(sender As Object, e As System.EventArgs) Handles userid.Click
        KNo = 2
    End Sub

    Private Sub machno_Click(sender As System.Object, e As System.EventArgs) Handles machno.Click
        KNo = 3

        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machno.Focus()
    End Sub

    Private Sub machine_Click(sender As System.Object, e As System.EventArgs) Handles machine.Click
        KNo = 3
    End Sub

    Private Sub coinbox_Click(sender As System.Object, e As System.EventArgs) Handles coinbox.Click
        KNo = 4
    End Sub

    Private Sub coinqty_Click(sender As System.Object, e As System.EventArgs) Handles coinqty.Click
        KNo = 5
    End Sub

    ''' <summary>
    ''' Opens the keypad panel, clears tencum and sets the prompt for the current KNo. Because
    ''' tencum was just cleared, only KNo decides whether the list loads: only KNo 3 fills MachList
    ''' with every atmno row, and other targets leave the list empty.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        ' 設定靈打鍵盤 
        Select Case KNo
            Case 1 : Label4.Text = "登入日期" & Chr(13) & Chr(10) & "(YYYYMMDD)"
            Case 2 : Label4.Text = "登入人員"
            Case 3 : Label4.Text = "代碼"
            Case 4 : Label4.Text = "包數"
            Case 5 : Label4.Text = "枚數"
        End Select
        MachList.Items.Clear()
        If KNo <> 3 Or Not (tencum.Text = "") Then
            Exit Sub
        End If

        ' While a query holds RfConn open, the list is left empty rather than loaded again.
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If

        ' 設定開啟資料表(Table)的SQL指令
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "Select * from atmno order by atmno"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()

        While rs.Read
            ' Each item is the code padded or cut to 8 characters, followed by the name. For
            ' example, code "A12" and name "Hall" give "A12     Hall". MachList_Click splits items
            ' at these positions.
            MachList.Items.Add(Mid(rs("atmno") & Space(8), 1, 8) & rs("atmname"))
        End While
        rs.Close()
        RfConn.Close()
    End Sub
    ''' <summary>
    ''' Each digit key adds its own caption to tencum and then filters the machine list. tenkey2 to
    ''' tenkey0 work the same way.
    ''' </summary>
    Private Sub tenkey1_Click(sender As Object, e As System.EventArgs) Handles tenkey1.Click
        tencum.Text = tencum.Text & tenkey1.Text
        MachnoList()
    End Sub

    Private Sub tenkey2_Click(sender As System.Object, e As System.EventArgs) Handles tenkey2.Click
        tencum.Text = tencum.Text & tenkey2.Text
        MachnoList()
    End Sub

    Private Sub tenkey3_Click(sender As System.Object, e As System.EventArgs) Handles tenkey3.Click
        tencum.Text = tencum.Text & tenkey3.Text
        MachnoList()
    End Sub

    Private Sub tenkey4_Click(sender As System.Object, e As System.EventArgs) Handles tenkey4.Click
        tencum.Text = tencum.Text & tenkey4.Text
        MachnoList()
    End Sub

    Private Sub tenkey5_Click(sender As System.Object, e As System.EventArgs) Handles tenkey5.Click
        tencum.Text = tencum.Text & tenkey5.Text
        MachnoList()
    End Sub

    Private Sub tenkey6_Click(sender As System.Object, e As System.EventArgs) Handles tenkey6.Click
        tencum.Text = tencum.Text & tenkey6.Text
        MachnoList()
    End Sub

    Private Sub tenkey7_Click(sender As System.Object, e As System.EventArgs) Handles tenkey7.Click
        tencum.Text = tencum.Text & tenkey7.Text
        MachnoList()
    End Sub

    Private Sub tenkey8_Click(sender As System.Object, e As System.EventArgs) Handles tenkey8.Click
        tencum.Text = tencum.Text & tenkey8.Text
        MachnoList()
    End Sub

    Private Sub tenkey9_Click(sender As System.Object, e As System.EventArgs) Handles tenkey9.Click
        tencum.Text = tencum.Text & tenkey9.Text
        MachnoList()
    End Sub

    Private Sub tenkey0_Click(sender As System.Object, e As System.EventArgs) Handles tenkey0.Click
        tencum.Text = tencum.Text & tenkey0.Text
        MachnoList()
    End Sub

    ''' <summary>
    ''' Removes the last keypad character and filters the list again; an empty entry is left as it
    ''' is.
    ''' </summary>
    Private Sub tenback_Click(sender As System.Object, e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then
            Exit Sub
        End If
        tencum.Text = Strings.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub

    ''' <summary>
    ''' Clears the keypad entry without refreshing the machine list.
    ''' </summary>
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
    End Sub

    ''' <summary>
    ''' Prefix search on machine codes: tencum "12" becomes the pattern "12%", which matches 12, 120
    ''' and 12B. The search runs only for the machine-code target with non-empty input and while
    ''' RfConn is closed.
    ''' </summary>
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
        If KNo <> 3 Or tencum.Text = "" Then
            Exit Sub
        End If

        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If

        ' 資料連接
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' The list is cleared only after the guards pass, so a skipped call leaves the previous
        ' list showing.
        MachList.Items.Clear()
        ' 設定開啟資料表(Table)的SQL指令
        SQL = "Select * from atmno where atmno like ? order by atmno"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("atmno", tencum.Text & "%")
        rs = RFConnCom.ExecuteReader()

        While rs.Read
            MachList.Items.Add(Mid(rs("atmno") & Space(8), 1, 8) & rs("atmname"))
        End While
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' Splits the fixed-width item: characters 1 to 8, trimmed, are the code, and up to 50
    ''' characters from position 9 are the name. For example, "A12     Hall" gives "A12" and "Hall".
    ''' machno and machine are filled only for the machine-code target.
    ''' </summary>
    Private Sub MachList_Click(sender As System.Object, e As System.EventArgs) Handles MachList.Click
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        If KNo = 3 Then
            machno.Text = tencum.Text
            machine.Text = Trim(Mid(MachList.SelectedItem, 9, 50))
            machine.SelectAll()
            machine.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Closes both the keypad and the inline cell editor and gives control back to the grid.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    ''' <summary>
    ''' Applies the keypad entry to the target chosen by KNo.
    ''' </summary>
    Private Sub chok_Click(sender As System.Object, e As System.EventArgs) Handles chok.Click
        Select Case KNo
            Case 1
                ' Date input is expected as eight digits YYYYMMDD and is split 4-2-2 into
                ' yyyy-MM-dd only to check it with IsDate. LogDay is overwritten here, but Button6
                ' recomputes it before saving.
                LogDay = Mid(tencum.Text, 1, 4) & "-" & _
                         Mid(tencum.Text, 5, 2) & "-" & _
                         Mid(tencum.Text, 7, 2)
                If Not IsDate(LogDay) Then
                    MsgBox("日期有誤", , "Error")
                    Exit Sub
                End If
                ' The date box gets the raw eight digits, not the dashed form.
                vdate.Text = tencum.Text
            Case 2
            Case 3
                ' For the machine-code target, MachList_Click has already filled code and name;
                ' confirming only moves the cursor to the name.
                machine.SelectAll()
                machine.Focus()
            Case 4
                ' Val removes leading zeros and stops at the first non-digit, so "007" becomes 7.
                coinbox.Text = Val(tencum.Text)
            Case 5
                coinqty.Text = Val(tencum.Text)
        End Select
        Panel1.Visible = False
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        machno.Text = ""
        machine.Text = ""
        coinbox.Text = ""
        coinqty.Text = ""
        machno.Focus()
    End Sub

    ''' <summary>
    ''' Inline cell editor. Enter writes the value to coinout for the grid's current cell, and other
    ''' keys are filtered.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        If Asc(e.KeyChar) = 13 Then
            If WinGiftConn.State = ConnectionState.Open Then

                Exit Sub
            End If
            ' Column 3 updates coinbox and column 4 updates coinqty. The row is matched on its
            ' vtime, the form's kind number and the row's kindcoin.
            Select Case Grid1.CurrentCell.ColumnIndex

                Case 3
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    ' 設定開啟資料表(Table)的SQL指令
                    SQL = "update coinout set coinbox=?" & _
                          " where vtime=?" & _
                          " and kindno=?" & _
                          " and kindcoin=?"

                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("coinbox", CStr(Val(TextBox1.Text)))
                    ' vtime from grid column 6 is the row key, together with kindno and the row's
                    ' kindcoin (column 7), as the grid lists both kinds.
                    RFConnCom.Parameters.AddWithValue("vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                    RFConnCom.Parameters.AddWithValue("kindno", Kindno)
                    ' Appending "" makes the kindcoin value a string, so a cell holding Nothing is
                    ' sent as an empty string, the value silver rows carry.
                    RFConnCom.Parameters.AddWithValue("kindcoin", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()

                    ' The grid cell changes only after ExecuteNonQuery returns and shows the Val
                    ' of the input, so "15x" becomes 15.
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 4
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    ' 設定開啟資料表(Table)的SQL指令
                    SQL = "update coinout set coinqty=?" & _
                          " where vtime=?" & _
                          " and kindno=?" & _
                          " and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("coinqty", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value)
                    RFConnCom.Parameters.AddWithValue("kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("kindcoin", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()

                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
            End Select
            ' Hides the editor and re-enables the grid that Grid1_DoubleClick disabled.
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Subtracting 32 turns an ASCII lowercase letter into its capital.
            If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)

            If Grid1.CurrentCell.ColumnIndex = 1 Then

                ' &H8 is backspace; digits and backspace pass through, and any other key in column
                ' 1 is replaced with an empty key.
                If (Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9")) _
                Or Asc(e.KeyChar) = &H8 Then
                    Exit Sub
                End If
                e.KeyChar = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens TextBox1 over the current cell, only for column 3 (coinbox) or 4 (coinqty) and only
    ''' when the editor is not already open.
    ''' </summary>
    Private Sub Grid1_DoubleClick(sender As Object, e As System.EventArgs) Handles Grid1.DoubleClick
        If Grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4) Then

            Dim YX, YY As Integer
            ' The cell rectangle is relative to the grid, so the grid's Left and Top are added to
            ' place the box in form coordinates.
            YX = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Left + Grid1.Left
            YY = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Top + Grid1.Top
            ' The grid is disabled during the edit so the current cell, which the Enter handler
            ' uses as its target, cannot move.
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = YY
            TextBox1.Left = YX
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, looks up the typed code exactly in atmno. A match fills code and name and moves to
    ''' the machine name; no match shows a message and clears the code.
    ''' </summary>
    Private Sub machno_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            ' 設定開啟資料表(Table)的SQL指令
            SQL = "Select * from atmno where atmno=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("atmno", machno.Text)
            rs = RFConnCom.ExecuteReader()

            If rs.Read Then
                machno.Text = rs("atmno")
                machine.Text = rs("atmname")
                machine.SelectAll()
                machine.Focus()
            Else
                MsgBox("無此機台代碼", , "Error")
                machno.Text = ""
                machno.Focus()
            End If

            rs.Close()
            RfConn.Close()
        End If
        ' Uppercases the pressed letter; this runs after any lookup, so it affects only the
        ' character being typed.
        If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    ''' <summary>
    ''' Enter moves to coinqty. Only digits, backspace (&amp;H8) and the minus sign (&amp;H2D) are
    ''' accepted, so a negative count can be typed.
    ''' </summary>
    Private Sub coinbox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        If Asc(e.KeyChar) = 13 Then
            coinqty.Focus()
            Exit Sub
        End If

        If (Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9")) _
        Or Asc(e.KeyChar) = &H8 Or Asc(e.KeyChar) = &H2D Then
            Exit Sub
        End If
        e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Enter saves through Button6, which ends the keyboard path machno, machine, coinbox, coinqty,
    ''' save. The key filter is the same as for coinbox.
    ''' </summary>
    Private Sub coinqty_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Button6.PerformClick()
            Exit Sub
        End If

        If (Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9")) _
        Or Asc(e.KeyChar) = &H8 Or Asc(e.KeyChar) = &H2D Then
            Exit Sub
        End If
        e.KeyChar = ""
    End Sub

    Private Sub MachList_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles MachList.SelectedIndexChanged

    End Sub

    Private Sub machno_TextChanged(sender As System.Object, e As System.EventArgs) Handles machno.TextChanged

    End Sub

    ''' <summary>
    ''' Enter in the machine name moves to the coin box count.
    ''' </summary>
    Private Sub machine_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles machine.KeyPress
        If Asc(e.KeyChar) = 13 Then
            coinbox.Focus()
        End If
    End Sub

    Private Sub machine_TextChanged(sender As System.Object, e As System.EventArgs) Handles machine.TextChanged

    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub coinbox_TextChanged(sender As System.Object, e As System.EventArgs) Handles coinbox.TextChanged

    End Sub
End Class
