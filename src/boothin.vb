' Records token intake at a cashier counter into the coinin table over the ODBC string taken from
' tnmenu, and lets the operator review and correct the day's entries whose overtime is empty. On
' load the form picks a business date, a language and the silver token kind, then fills Grid1 with
' matching rows; the date arrows and the token toggle repeat that same query after changing vdate
' or Kindcoin. Entries are typed into machno, coinbox and coinqty, or picked through the on-screen
' keypad panel, whose target field is held in KNo, and Button6 inserts them. Double-clicking a box
' or quantity cell opens TextBox1 over it, and Enter writes the new value back, keyed by the row's
' vtime.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Resources
Imports System.Globalization

Public Class boothin

    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Set to "1" on load and sent with every query, insert and update here, so this form only
    ''' reads and writes rows of that kind number.
    ''' </summary>
    Dim Kindno As String
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    ''' <summary>
    ''' Opened and closed around each database call; the reload and date handlers test its Open
    ''' state and return early, so a click that arrives while a query is still running does nothing.
    ''' </summary>
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    ''' <summary>
    ''' Token kind: empty for silver, "*" for gold. Button8 toggles it, and it filters the grid
    ''' query, tags each insert and narrows each update.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' Field the keypad panel fills: 1 date, 2 user, 3 booth code and name, 4 box count, 5
    ''' quantity. chok_Click and MachList_Click branch on it, and the click handlers of the entry
    ''' fields set it.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    '======================================================================
    Private RM As ResourceManager
    Private CI As CultureInfo
    Private vbFP As Font
    Private vbHead As Font

    Private Sub boothin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim ctl As Object
        Me.Text = tnmenu.Button12.Text
        '----------------------------------------------------------------------
        RM = New Resources.ResourceManager("RENVODOR.boothin", System.Reflection.Assembly.GetExecutingAssembly())
        ' Only "E" turns on Button3 and builds the bold Arial fonts; "C" leaves CI unset, and any
        ' unknown code falls back to Traditional Chinese.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
                Button3.Enabled = True
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select
        '-------------------------------------------
        Button7.Enabled = False
        vdate.Enabled = False
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        '=============================================================
        kindtitle.Text = Me.Text
        userid.Text = Wordback.WordShow.Text
        '=============================================================
        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = System.Drawing.Color.Silver
        Kindno = "1"
        KNo = 1
        '=============================================================
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0    '---只適用一個櫃兌幣裝置
        ' Right("00" + n, 2) zero-pads each part, e.g. hour 7 gives "007" and then "07", so
        ' LogTime is HH:MM:SS and LogDay is yyyy-MM-dd.
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        vdate.Text = LogDay
        ' With Time_HL 0, a time before Trans_Time still counts as the previous business day:
        ' against a Trans_Time of "06:00:00", a load at "02:15:30" compares lower and vdate shows
        ' yesterday. Otherwise a time after Trans_Time counts toward tomorrow. These are string
        ' comparisons, so they only order correctly when Trans_Time uses the same zero-padded
        ' layout.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(LogDay))))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(DateAdd("d", 1, CDate(LogDay))))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        '========================================================================================
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Placeholders are filled in the order the parameters are added, not by name. Newest vtime
        ' comes first, which is why Button6 inserts new rows at the top of the grid.
        SQL = "select * from coinin where vdate=? " + " and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            ' This column order is fixed: 3 is the box count, 4 the quantity and 6 vtime.
            ' Grid1_DoubleClick and TextBox1_KeyPress address cells by these indexes.
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
        End While
        rs.Close()
        RfConn.Close()
        '============================================================================================
        If tnmenu.Lang_X = "C" Then
            I = 0
            For Each ctl In Me.Controls
                ' Controls(I) is indexed in step with the For Each, so ctl is never read. Label
                ' and button captions are converted in place with LCID 2052 (Simplified Chinese),
                ' and group boxes and panels are handed to rfpcb_lib.exChangSimpLe.
                If TypeOf Controls(I) Is Windows.Forms.Label Then
                    Controls(I).Text = StrConv(Controls(I).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Controls(I) Is Windows.Forms.Button Then
                    Controls(I).Text = StrConv(Controls(I).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Controls(I) Is Windows.Forms.GroupBox Then rfpcb_lib.exChangSimpLe(Controls(I))
                If TypeOf Controls(I) Is Windows.Forms.Panel Then rfpcb_lib.exChangSimpLe(Controls(I))
                I = I + 1
            Next
        End If
        '-----------------------------------------------------------------------------------
        boothno.Items.Clear()
        boothno.Items.Add("")
        If tnmenu.Lang_X <> "E" Then
            boothno.Items.Add("001-兌幣櫃台")
            boothno.Items.Add("A01-ATM兌幣機")
        Else
            boothno.Items.Add("001-Cashier")
            boothno.Items.Add("A01-Token Changer")
        End If
    End Sub
    ''' <summary>
    ''' Moves the business date one day forward and reloads the grid with the load query. Does
    ''' nothing while RfConn is still open or when vdate does not parse as a date.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If Not IsDate(vdate.Text) Then Exit Sub
        ' The shifted date is rebuilt in the same zero-padded yyyy-MM-dd form as LogDay, so it
        ' matches the vdate values stored by Button6.
        vdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(vdate.Text))))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(DateAdd("d", 1, CDate(vdate.Text))))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(vdate.Text))))), 2)
        Grid1.Rows.Clear()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinin where vdate=? " + " and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
        End While
        rs.Close()
        RfConn.Close()
    End Sub
    ''' <summary>
    ''' Mirror of vdateup_Click, stepping the business date one day back before reloading.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If Not IsDate(vdate.Text) Then Exit Sub
        vdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(vdate.Text))))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(DateAdd("d", -1, CDate(vdate.Text))))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(vdate.Text))))), 2)
        Grid1.Rows.Clear()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinin where vdate=? " + " and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
        End While
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' Saves one entry. It needs a non-zero box count or quantity, and both a booth code and a
    ''' name; otherwise it returns with no message.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Val(coinqty.Text) = 0 And Val(coinbox.Text) = 0 Then Exit Sub
        If machno.Text = "" Or machine.Text = "" Then Exit Sub
        ' vtime is stamped with the real calendar date and clock, not the business date in vdate,
        ' to one-second resolution. It is the key later edits use, so two entries of the same kind
        ' saved within one second share it, and editing either one updates both.
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        '------------------------------------------------------------------------------
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "insert into coinin " & _
              "(vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno) " & _
              "values (?,?,?,?,?,?,?,?,?)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("machine", machine.Text)
        ' Counts are stored as text of their numeric value, so a typed "007" is saved as "7".
        RFConnCom.Parameters.AddWithValue("coinbox", CStr(Val(coinbox.Text)))
        RFConnCom.Parameters.AddWithValue("coinqty", CStr(Val(coinqty.Text)))
        RFConnCom.Parameters.AddWithValue("userid", userid.Text)
        RFConnCom.Parameters.AddWithValue("vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        '------------------------------------------------------------------------------
        Grid1.Rows.Insert(0, vdate.Text, machno.Text, machine.Text, Val(coinbox.Text), Val(coinqty.Text), userid.Text, (LogDay + " " + LogTime), Kindcoin, Kindno)
        '------------------------------------------------------------------------------
        If tnmenu.Lang_X <> "E" Then
            machno.Text = "001"
            machine.Text = "兌幣櫃台"
        Else
            machno.Text = "001"
            machine.Text = "Cashier"
        End If
        boothno.Visible = False
        coinbox.Text = ""
        coinqty.Text = ""
        coinbox.Focus()
    End Sub
    ''' <summary>
    ''' Clears the entry back to the counter booth. In English mode with gold tokens it also shows
    ''' the boothno list so another booth can be chosen.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '------------------------------------------------------------------------------
        If tnmenu.Lang_X <> "E" Then
            machno.Text = "001"
            machine.Text = "兌幣櫃台"
        Else
            If Kindcoin = "*" Then
                boothno.Visible = True
            End If
            machno.Text = "001"
            machine.Text = "Cashier"
        End If
        coinbox.Text = ""
        coinqty.Text = ""
        coinbox.Focus()
        '------------------------------------------------------------------------------
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Asks before switching between silver and gold, with No as the default button, then reloads
    ''' the grid for the new kind under the same busy and date checks as the arrows.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = MsgBoxResult.No Then Exit Sub
        If Kindcoin = "*" Then
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            Kind.BackColor = System.Drawing.Color.Silver
            Kindcoin = ""
        Else
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Kind.BackColor = System.Drawing.Color.Gold
            Kindcoin = "*"
        End If
        '-----------------------------------------------------------
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If Not IsDate(vdate.Text) Then Exit Sub
        '-----------------------------------------------------------
        Grid1.Rows.Clear()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinin where vdate=? " + " and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", vdate.Text)
        RFConnCom.Parameters.AddWithValue("kindno", Kindno)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
        End While
        rs.Close()
        RfConn.Close()
    End Sub
    ''' <summary>
    ''' A rejected keystroke in the date mask points the keypad back at the date field.
    ''' </summary>
    Private Sub vdate_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub
    ''' <summary>
    ''' Sets KNo to 1 and opens the keypad through Button3, which then replaces KNo with 3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        Button3.PerformClick()
    End Sub
    ''' <summary>
    ''' Each field click records which field the keypad's OK button will fill.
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
    ''' Opens the keypad panel with an empty buffer and fills MachList with the twelve shift codes.
    ''' KNo is forced to 3 before the Select, so the prompt always takes the purpose-code text and a
    ''' MachList pick fills the booth code and name.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        KNo = 3
        Select Case KNo
            Case 1
                Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "loginday") + vbCrLf + "(YYYYMMDD)"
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
        ' Mid(code + Space(8), 1, 8) pads the code to eight characters, so the name always starts
        ' at character 9, e.g. "001" followed by five spaces, then "OPENING SHIFT 1".
        MachList.Items.Add(Mid("001" + Space(8), 1, 8) + "OPENING SHIFT 1")
        MachList.Items.Add(Mid("002" + Space(8), 1, 8) + "OPENING SHIFT 2")
        MachList.Items.Add(Mid("003" + Space(8), 1, 8) + "OPENING SHIFT 3")
        MachList.Items.Add(Mid("004" + Space(8), 1, 8) + "MID SHIFT 1")
        MachList.Items.Add(Mid("005" + Space(8), 1, 8) + "MID SHIFT 2")
        MachList.Items.Add(Mid("006" + Space(8), 1, 8) + "MID SHIFT 3")
        MachList.Items.Add(Mid("007" + Space(8), 1, 8) + "CLOSING SHIFT 1")
        MachList.Items.Add(Mid("008" + Space(8), 1, 8) + "CLOSING SHIFT 2")
        MachList.Items.Add(Mid("009" + Space(8), 1, 8) + "CLOSING SHIFT 3")
        MachList.Items.Add(Mid("010" + Space(8), 1, 8) + "RELIEVER 1")
        MachList.Items.Add(Mid("011" + Space(8), 1, 8) + "RELIEVER 2")
        MachList.Items.Add(Mid("012" + Space(8), 1, 8) + "RELIEVER 3")
    End Sub

    ''' <summary>
    ''' Each digit key appends its own caption to the buffer; MachnoList only trims it.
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
    ''' <summary>
    ''' Drops the last character of the buffer, and does nothing once the buffer is empty.
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then Exit Sub
        tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub
    ''' <summary>
    ''' Clears the buffer but leaves the panel open.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
    End Sub
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
    End Sub
    ''' <summary>
    ''' Cancels both the keypad and the inline editor without saving, and re-enables the grid that
    ''' Grid1_DoubleClick disabled.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False : TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub
    ''' <summary>
    ''' Applies the keypad buffer to the field KNo names. Cases 2 and 3 change nothing here, because
    ''' booth picks are applied directly in MachList_Click.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Select Case KNo
            Case 1
                ' Expects eight digits in year, month, day order and splits them 4-2-2 with dashes
                ' so IsDate can check them.
                LogDay = Mid(tencum.Text, 1, 4) + "-" + Mid(tencum.Text, 5, 2) + "-" + Mid(tencum.Text, 7, 2)
                If IsDate(LogDay) = False Then
                    MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                Else
                    ' vdate receives the eight digits as typed, not the dashed form that was just
                    ' validated.
                    vdate.Text = tencum.Text
                End If
            Case 2

            Case 3

            Case 4
                ' Val keeps only the leading digits and turns an empty buffer into 0.
                coinbox.Text = Val(tencum.Text)
            Case 5
                coinqty.Text = Val(tencum.Text)
        End Select
        ' Reached only when no error occurred; an invalid date exits earlier and leaves the panel
        ' open for correction.
        Panel1.Visible = False
    End Sub
    ''' <summary>
    ''' Clears the entry back to the counter booth and hides the booth list without moving focus.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If tnmenu.Lang_X <> "E" Then
            machno.Text = "001"
            machine.Text = "兌幣櫃台"
        Else
            machno.Text = "001"
            machine.Text = "Cashier"
        End If
        boothno.Visible = False
        coinbox.Text = ""
        coinqty.Text = ""
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' While WinGiftConn is open, Enter is ignored and the editor stays on screen.
            If WinGiftConn.State = ConnectionState.Open Then Exit Sub
            ' The editor opens only over column 3 (box count) or column 4 (quantity), so each case
            ' updates the matching database column.
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 3
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinin set coinbox=? " & _
                          "where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    ' Val keeps only the leading number, so "12a" is saved as "12" and empty text
                    ' as "0", and the grid cell below shows the same value.
                    RFConnCom.Parameters.AddWithValue("coinbox", CStr(Val(TextBox1.Text)))
                    ' The row is found by its vtime plus the current kind; & "" turns an empty
                    ' cell into an empty string instead of Nothing.
                    RFConnCom.Parameters.AddWithValue("vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.Parameters.AddWithValue("kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    ' The grid cell is changed only after the database write, so the cell shows
                    ' the value that was stored.
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                Case 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinin set coinqty=? " & _
                          "where vtime=? and kindno=? and kindcoin=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("coinqty", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
                    RFConnCom.Parameters.AddWithValue("kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
            End Select
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Lower-case ASCII letters become upper case by subtracting 32, e.g. 'a' (97) becomes
            ' 'A' (65).
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
            ' The digit filter only applies when the current column is 1. Code 8 is backspace, and
            ' And binds tighter than Or, so the test reads as "digit, or backspace".
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then Exit Sub
                e.KeyChar = ""
            End If
        End If
    End Sub

    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim X, Y As Integer
        Dim Rect As System.Drawing.Rectangle
        '-----------------------------------------------------------
        If Grid1.Rows.Count = 0 Then Exit Sub
        '-----------------------------------------------------------
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 3 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            Rect = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            ' The cell rectangle is relative to the grid, so adding Grid1.Left and Grid1.Top moves
            ' it into the grid's container, where TextBox1 is placed.
            X = Rect.Left + Grid1.Left
            Rect = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            Y = Rect.Top + Grid1.Top
            '-----------------------------------------------------------
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = Y
            TextBox1.Left = X
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
            '-------------------------------------------------------------
        End If
    End Sub
    ''' <summary>
    ''' Enter moves on to the box count, and letters are forced to upper case as they are typed.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            coinbox.Focus()
        Else
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves on to the quantity; any key other than a digit or backspace is discarded.
    ''' </summary>
    Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
        If Asc(e.KeyChar) = 13 Then
            coinqty.Focus()
        Else
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then Exit Sub
            e.KeyChar = ""
        End If
    End Sub
    Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Enter in the quantity saves through Button6, so machno, coinbox, coinqty and Enter
            ' make up the full keyboard entry path.
            Button6.PerformClick()
        Else
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then Exit Sub
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Splits the booth item on its fixed layout: "001-Cashier" gives machno "001" and machine
    ''' "Cashier". The blank item gives empty text for both.
    ''' </summary>
    Private Sub boothno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boothno.SelectedIndexChanged
        boothno.Visible = False
        machno.Text = Mid(boothno.Text, 1, 3)
        machine.Text = Mid(boothno.Text, 5)
    End Sub

    ''' <summary>
    ''' Takes the padded code from the first eight characters, e.g. "001     OPENING SHIFT 1" gives
    ''' "001". Only when KNo is 3 are machno and machine filled, with the name read from character
    ''' 9, and focus moves to the selected name.
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.Click
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        If KNo = 3 Then
            machno.Text = tencum.Text
            machine.Text = Trim(Mid(MachList.SelectedItem, 9, 50))
            machine.SelectAll()
            machine.Focus()
        End If
    End Sub

End Class
