Imports System.Globalization
Imports System.Resources
Imports System.Data.Odbc
Imports System.Data.OleDb

''' <summary>
''' Logs token payouts to the coinout table over ODBC, by business date, machine code and token
''' kind, and lists the day's entries newest first.
''' </summary>
Public Class boothout
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String                   '定義資料庫字串變數(myaccess)
    Dim SQL, LogTime, LogDay As String     '定義SQL語法字串變數
    Dim Checksum As Long              '系統安全碼
    Dim myerror As Exception          '系統資訊
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Kindno As String
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim Kindcoin As String

    ''' <summary>
    ''' KNo records which field the touch keypad confirms into: 1 date, 2 user, 3 machine, 4 box
    ''' count, 5 coin count.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean

    Dim Result As MsgBoxResult
    
    Dim RM As ResourceManager
    Dim CI As CultureInfo '言語を定義する
    Dim vbFP As Font         '報表字型大小
    Dim vbHead As Font       '報表字型大小

    Private Sub boothout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = tnmenu.Button9.Text
        RM = New ResourceManager("RENVODOR.boothout", System.Reflection.Assembly.GetExecutingAssembly())
        Select Case tnmenu.Lang_X
            Case "T" '繁體
                CI = New CultureInfo("zh-TW")
            Case "E" '英文
                CI = New CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
                Me.Button3.Enabled = True
            Case "C" '簡體
                Exit Select
            Case Else
                CI = New CultureInfo("zh-TW")
        End Select

        ' Button7 starts disabled, and vdate is not typed into directly; the date changes only
        ' through the step buttons.
        Me.Button7.Enabled = False     '修改不開放
        Me.vdate.Enabled = False

        ' Stepping the date is allowed only when Edit_OK is 1.
        If tnmenu.Edit_OK <> 1 Then
            Me.vdateup.Enabled = False
            Me.vdatedown.Enabled = False
        End If


        Me.kindtitle.Text = Me.Text
        Me.userid.Text = Wordback.WordShow.Text

        Kindcoin = ""

        Me.Kind.Text = GetLang(tnmenu.Lang_X, "silvertoken")
        Me.Kind.BackColor = System.Drawing.Color.Silver
        Kindno = "1"
        KNo = 1
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0

        ' Str puts a leading space before positive numbers, so Trim removes it before padding;
        ' hour 7 becomes "07". The fixed width keeps text comparison and stored vtime values in
        ' time order.
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Hour(TimeOfDay()))), 2) & ":" & _
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Minute(TimeOfDay()))), 2) & ":" & _
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Second(TimeOfDay()))), 2)
        ' Built from parts so the yyyy-MM-dd form does not depend on the regional date format.
        LogDay = Trim(Str(Microsoft.VisualBasic.Year(Today))) & "-" & _
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Month(Today))), 2) & "-" & _
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)

        Me.vdate.Text = LogDay
        ' The business date can differ from the calendar date. With Time_HL 0, a login before
        ' Trans_Time books to the previous day; otherwise a login after Trans_Time books to the
        ' next day. For example, Time_HL 0, Trans_Time "06:00:00" and a clock of 02:30:00 give
        ' yesterday's date.
        If tnmenu.Time_HL = 0 Then
            ' The times are compared as text, which orders correctly only while both sides are
            ' zero-padded hh:mm:ss.
            If LogTime < tnmenu.Trans_Time Then
                Me.vdate.Text = Trim(Str(Microsoft.VisualBasic.Year(DateAdd("d", -1, CDate(LogDay))))) & "-" & _
                    Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & _
                    Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If

        Else
            If LogTime > tnmenu.Trans_Time Then
                Me.vdate.Text = Trim(Str(Microsoft.VisualBasic.Year(DateAdd("d", 1, CDate(LogDay))))) & "-" & _
                    Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & _
                    Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try

        ' Only rows with an empty overtime are listed. Kindcoin "" selects silver tokens and "*"
        ' selects gold tokens.
        SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", Me.vdate.Text)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            Me.Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
        Loop
        rs.Close()
        Finally
            RfConn.Close()
        End Try

        If tnmenu.Lang_X = "C" Then
            Dim index As Integer
            Dim obj As Object

            index = 0
            ' Reads controls by index rather than through obj. Only direct children are converted
            ' here; panels and group boxes are passed to exChangSimpLe.
            For Each obj In Me.Controls
                If TypeOf Me.Controls.Item(index) Is Label Then
                    ' 2052 is the locale ID for Chinese (PRC), which StrConv needs for the
                    ' Simplified Chinese conversion.
                    Me.Controls.Item(index).Text = StrConv(Me.Controls.Item(index).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Me.Controls.Item(index) Is Button Then
                    Me.Controls.Item(index).Text = StrConv(Me.Controls.Item(index).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Me.Controls.Item(index) Is GroupBox Then
                    exChangSimpLe(Me.Controls.Item(index))
                End If
                If TypeOf Me.Controls.Item(index) Is Panel Then
                    exChangSimpLe(Me.Controls.Item(index))
                End If
                index = index + 1
            Next obj
        End If


        Me.boothno.Items.Clear()
        Me.boothno.Items.Add("")
        If tnmenu.Lang_X <> "E" Then
            Me.boothno.Items.Add("001-兌幣櫃台")
            Me.boothno.Items.Add("A01-ATM兌幣機")
        Else
            Me.boothno.Items.Add("001-Cashier")
            Me.boothno.Items.Add("A01-Token Changer")
        End If


    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        '確認輸入資料回傳
        If Val(Me.coinqty.Text) = 0 And Val(Me.coinbox.Text) = 0 Then
            Exit Sub
        End If

        If Me.machno.Text = "" Or Me.machine.Text = "" Then
            Exit Sub
        End If

        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Hour(TimeOfDay()))), 2) & ":" & _
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Minute(TimeOfDay()))), 2) & ":" & _
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Second(TimeOfDay()))), 2)
        LogDay = Trim(Str(Microsoft.VisualBasic.Year(Today))) & "-" & _
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Month(Today))), 2) & "-" & _
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try

        SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno) values (?,?,?,?,?,?,?,?,?)"

        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", Me.vdate.Text)
        RFConnCom.Parameters.AddWithValue("@machno", Me.machno.Text)
        RFConnCom.Parameters.AddWithValue("@machine", tTransfer(Me.machine.Text))
        RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(Me.coinbox.Text)))
        RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(Me.coinqty.Text)))
        RFConnCom.Parameters.AddWithValue("@userid", tTransfer(Me.userid.Text))
        ' vtime takes the real clock date, not the business date in vdate; grid edits later find
        ' the row by this value.
        RFConnCom.Parameters.AddWithValue("@vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        RFConnCom.ExecuteNonQuery()
        Finally
            RfConn.Close()
        End Try

        ' Inserted at the top to match the "order by vtime desc" loads, in the nine-column order
        ' vdate, machno, machine, coinbox, coinqty, userid, vtime, kindcoin, kindno. Cells 3, 4
        ' and 6 are read by index elsewhere.
        Me.Grid1.Rows.Insert(0, Me.vdate.Text, Me.machno.Text, Me.machine.Text, Val(Me.coinbox.Text), Val(Me.coinqty.Text), Me.userid.Text, LogDay & " " & LogTime, Kindcoin, Kindno)

        ' After saving, the machine resets to code 001 with the cashier name for the current
        ' language, and the booth selector is hidden.
        If tnmenu.Lang_X <> "E" Then
            Me.machno.Text = "001"
            Me.machine.Text = "兌幣櫃台"
        Else
            Me.machno.Text = "001"
            Me.machine.Text = "Cashier"
        End If
        Me.boothno.Visible = False
        Me.coinbox.Text = ""
        Me.coinqty.Text = ""
        Me.coinbox.Focus()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '取消
        If tnmenu.Lang_X <> "E" Then
            Me.machno.Text = "001"
            Me.machine.Text = "兌幣櫃台"
        Else
            ' In English mode, cancelling while gold tokens are selected shows the booth selector
            ' again.
            If Me.Kindcoin = "*" Then
                Me.boothno.Visible = True
            End If
            Me.machno.Text = "001"
            Me.machine.Text = "Cashier"
        End If

        Me.coinbox.Text = ""
        Me.coinqty.Text = ""
        Me.coinbox.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '離開
        Me.Close()

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        '金幣 銀幣轉換
        Result = MsgBox(GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = MsgBoxResult.No Then
            Exit Sub
        End If
        ' The kind flips before the checks below; if either check returns, the grid still holds
        ' rows of the previous kind.
        If Me.Kindcoin = "*" Then
            Me.Kind.Text = GetLang(tnmenu.Lang_X, "silvertoken")
            Me.Kind.BackColor = System.Drawing.Color.Silver
            Me.Kindcoin = ""
        Else
            Me.Kind.Text = GetLang(tnmenu.Lang_X, "goldtoken")
            Me.Kind.BackColor = System.Drawing.Color.Gold
            Me.Kindcoin = "*"
        End If

        If RfConn.State = ConnectionState.Open Then Exit Sub
        If IsDate(Me.vdate.Text) = False Then
            Exit Sub
        End If
        Me.Grid1.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()

        SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", Me.vdate.Text)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            Me.Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub vdate_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles vdate.MaskInputRejected
        KNo = 1
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KNo = 1
        ' Button3_Click sets KNo to 3 right away, so the 1 set here does not last.
        Me.Button3.PerformClick()

    End Sub

    Private Sub userid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userid.Click
        KNo = 2
    End Sub

    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
        '機台
        KNo = 3
    End Sub

    Private Sub machine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.Click
        KNo = 3
    End Sub

    Private Sub coinbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coinbox.Click
        '金幣幣箱
        KNo = 4
    End Sub

    Private Sub coinqty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coinqty.Click
        '金幣錢箱
        KNo = 5
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Me.TextBox1.Visible = False  '由grid1不可用
        Me.Panel1.Visible = True
        Me.tencum.Text = ""
        ' KNo is forced to 3 here, so the select below always takes the purpose-code caption,
        ' whatever field was clicked.
        KNo = 3

        Select Case KNo
            Case 1
                Me.Label4.Text = GetLang(tnmenu.Lang_X, "loginday") & vbCrLf & "(YYYYMMDD)"
            Case 2
                Me.Label4.Text = GetLang(tnmenu.Lang_X, "user")
            Case 3
                Me.Label4.Text = GetLang(tnmenu.Lang_X, "purposcode")
            Case 4
                Me.Label4.Text = GetLang(tnmenu.Lang_X, "coinpack")
            Case 5
                Me.Label4.Text = GetLang(tnmenu.Lang_X, "coinqty")
        End Select

        Me.MachList.Items.Clear()
        ' Each entry is the code padded to eight characters, followed by the name. MachList_Click
        ' splits at that boundary, so codes must stay within eight characters.
        Me.MachList.Items.Add(Mid("001" & Space(8), 1, 8) & "OPENING SHIFT 1")
        Me.MachList.Items.Add(Mid("002" & Space(8), 1, 8) & "OPENING SHIFT 2")
        Me.MachList.Items.Add(Mid("003" & Space(8), 1, 8) & "OPENING SHIFT 3")
        Me.MachList.Items.Add(Mid("004" & Space(8), 1, 8) & "MID SHIFT 1")
        Me.MachList.Items.Add(Mid("005" & Space(8), 1, 8) & "MID SHIFT 2")
        Me.MachList.Items.Add(Mid("006" & Space(8), 1, 8) & "MID SHIFT 3")
        Me.MachList.Items.Add(Mid("007" & Space(8), 1, 8) & "CLOSING SHIFT 1")
        Me.MachList.Items.Add(Mid("008" & Space(8), 1, 8) & "CLOSING SHIFT 2")
        Me.MachList.Items.Add(Mid("009" & Space(8), 1, 8) & "CLOSING SHIFT 3")
        Me.MachList.Items.Add(Mid("010" & Space(8), 1, 8) & "RELIEVER 1")
        Me.MachList.Items.Add(Mid("011" & Space(8), 1, 8) & "RELIEVER 2")
        Me.MachList.Items.Add(Mid("012" & Space(8), 1, 8) & "RELIEVER 3")

    End Sub

	Private Sub tenkey1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey1.Click
		'數字鍵:1
		Me.tencum.Text = Me.tencum.Text & Me.tenkey1.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey2.Click
		'數字鍵:2
		Me.tencum.Text = Me.tencum.Text & Me.tenkey2.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey3.Click
		'數字鍵:3
		Me.tencum.Text = Me.tencum.Text & Me.tenkey3.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey4.Click
		'數字鍵:4
		Me.tencum.Text = Me.tencum.Text & Me.tenkey4.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey5.Click
		'數字鍵:5
		Me.tencum.Text = Me.tencum.Text & Me.tenkey5.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey6.Click
		'數字鍵:6
		Me.tencum.Text = Me.tencum.Text & Me.tenkey6.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey7.Click
		'數字鍵:7
		Me.tencum.Text = Me.tencum.Text & Me.tenkey7.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey8.Click
		'數字鍵:8
		Me.tencum.Text = Me.tencum.Text & Me.tenkey8.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey9.Click
		'數字鍵:9
		Me.tencum.Text = Me.tencum.Text & Me.tenkey9.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenkey0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey0.Click
		'數字鍵:0
		Me.tencum.Text = Me.tencum.Text & Me.tenkey0.Text
		Call Me.MachnoList()
	End Sub

	Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
		'刪除鍵
		If Len(Me.tencum.Text) = 0 Then
			Exit Sub
		End If
		Me.tencum.Text = Microsoft.VisualBasic.Left(Me.tencum.Text, Len(Me.tencum.Text) - 1)
		Call Me.MachnoList()
	End Sub

	Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
		'清除鍵
		Me.tencum.Text = ""

	End Sub

	''' <summary>
	''' Trims the keypad display after each key.
	''' </summary>
	Private Sub MachnoList()

		Me.tencum.Text = Trim(Me.tencum.Text)

	End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        '離開
        Me.Panel1.Visible = False
        Me.TextBox1.Visible = False
        Me.Grid1.Enabled = True
        Me.Grid1.Focus()
    End Sub

    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        '確定
        Select Case KNo
            Case 1
                ' Expects eight keypad digits, year first. The dashed copy only feeds the IsDate
                ' check; vdate receives the digits as typed.
                LogDay = Mid(Me.tencum.Text, 1, 4) & "-" & Mid(Me.tencum.Text, 5, 2) & "-" & Mid(Me.tencum.Text, 7, 2)
                If IsDate(LogDay) = False Then
                    MsgBox("日期有誤", , "Error")
                    Exit Sub
                Else
                    Me.vdate.Text = Me.tencum.Text
                End If

            Case 2

            Case 3

            Case 4
                '幣箱
                Me.coinbox.Text = Val(Me.tencum.Text)
            Case 5
                '金額
                Me.coinqty.Text = Val(Me.tencum.Text)
        End Select
        Me.Panel1.Visible = False
    End Sub

    Private Sub MachList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MachList.Click
        '機台清單
        Me.tencum.Text = Trim(Mid(Me.MachList.SelectedItem, 1, 8))
        If KNo = 3 Then
            Me.machno.Text = Me.tencum.Text
            Me.machine.Text = Trim(Mid(Me.MachList.SelectedItem, 9, 50))
            Me.machine.SelectAll()
            Me.machine.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '機台清除
        If tnmenu.Lang_X <> "E" Then
            Me.machno.Text = "001"
            Me.machine.Text = "兌幣櫃台"
        Else
            Me.machno.Text = "001"
            Me.machine.Text = "Cashier"
        End If
        Me.boothno.Visible = False
        Me.coinbox.Text = ""
        Me.coinqty.Text = ""
    End Sub

	Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
		'Grid進入輸入文字後回傳

		If Asc(e.KeyChar) = 13 Then

			' Enter is ignored while WinGiftConn is open.
			If WinGiftConn.State = ConnectionState.Open Then
				Exit Sub
			End If
			Select Case Me.Grid1.CurrentCell.ColumnIndex
				Case 3
					RfConn = New OdbcConnection(RFreaderStr)
					RfConn.Open()
					SQL = "update coinout set coinbox=? where vtime=? and kindno=? and kindcoin=?"

					RFConnCom = New OdbcCommand(SQL, RfConn)
					' Val takes the leading numeric part; empty or non-numeric text is stored as
					' "0".
					RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(Me.TextBox1.Text)))
					' The row is found by its vtime cell (index 6) together with the current kind
					' and coin, so this updates every stored row that shares that timestamp, which
					' has one-second resolution.
					RFConnCom.Parameters.AddWithValue("@vtime", Me.Grid1.Rows(Me.Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
					RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
					RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
					RFConnCom.ExecuteNonQuery()
					RfConn.Close()

					Me.Grid1.Rows(Me.Grid1.CurrentCell.RowIndex).Cells(Me.Grid1.CurrentCell.ColumnIndex).Value = Val(Me.TextBox1.Text)

				Case 4
					RfConn = New OdbcConnection(RFreaderStr)
					RfConn.Open()
					SQL = "update coinout set coinqty=? where vtime=? and kindno=? and kindcoin=?"

					RFConnCom = New OdbcCommand(SQL, RfConn)
					RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(Me.TextBox1.Text)))
					RFConnCom.Parameters.AddWithValue("@vtime", Me.Grid1.Rows(Me.Grid1.CurrentCell.RowIndex).Cells(6).Value & "")
					RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
					RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
					RFConnCom.ExecuteNonQuery()
					RfConn.Close()

					Me.Grid1.Rows(Me.Grid1.CurrentCell.RowIndex).Cells(Me.Grid1.CurrentCell.ColumnIndex).Value = Val(Me.TextBox1.Text)

			End Select
			Me.TextBox1.Visible = False
			Me.Grid1.Enabled = True
			Me.Grid1.Focus()
		Else
			' Lower-case ASCII letters are shifted by 32 to upper case.
			If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
			If Me.Grid1.CurrentCell.ColumnIndex = 1 Then
				If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or (Asc(e.KeyChar) = 8) Then
				Else
					e.KeyChar = Chr(0)
				End If
			End If
		End If

	End Sub
	Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
		'顯示輸入的鍵值
		Dim p_X, P_Y As Integer
		If Me.Grid1.Rows.Count = 0 Then
			Exit Sub
		End If
		' Only coinbox (3) and coinqty (4) can be edited, and the overlay box opens only when no
		' edit is already in progress.
		If Me.TextBox1.Visible = False And (Me.Grid1.CurrentCell.ColumnIndex = 3 Or Me.Grid1.CurrentCell.ColumnIndex = 4) Then
			' Cell rectangles are relative to the grid, so the grid's own offset is added to place
			' TextBox1 on the form.
			p_X = Me.Grid1.GetCellDisplayRectangle(Me.Grid1.CurrentCell.ColumnIndex, Me.Grid1.CurrentCell.RowIndex, False).Left + Me.Grid1.Left
			P_Y = Me.Grid1.GetCellDisplayRectangle(Me.Grid1.CurrentCell.ColumnIndex, Me.Grid1.CurrentCell.RowIndex, False).Top + Me.Grid1.Top

			' The grid stays disabled until Enter in TextBox1 or Button4 re-enables it, so the
			' current cell cannot move during an edit.
			Me.Grid1.Enabled = False
			Me.TextBox1.Visible = True
			Me.TextBox1.Width = Me.Grid1.Columns.Item(Me.Grid1.CurrentCell.ColumnIndex).Width
			Me.TextBox1.Top = P_Y
			Me.TextBox1.Left = p_X
			Me.TextBox1.Text = Me.Grid1.CurrentRow.Cells(Me.Grid1.CurrentCell.ColumnIndex).Value
			Me.TextBox1.Focus()
		End If
	End Sub

	Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress

		If Asc(e.KeyChar) = 13 Then
			Me.coinbox.Focus()

		Else
			If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
		End If
	End Sub
	Private Sub coinbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinbox.KeyPress
		If Asc(e.KeyChar) = 13 Then
			Me.coinqty.Focus()

		Else
			' Only digits and backspace pass; any other key is replaced by a null character and
			' dropped.
			If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or (Asc(e.KeyChar) = 8) Then

			Else
				e.KeyChar = Chr(0)
			End If

		End If
	End Sub

	Private Sub coinqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles coinqty.KeyPress
		If Asc(e.KeyChar) = 13 Then
			' Enter in the last field saves the entry directly.
			Me.Button6.PerformClick()
		Else
			If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or (Asc(e.KeyChar) = 8) Then

			Else
				e.KeyChar = Chr(0)
			End If

		End If

	End Sub

	Private Sub kindtitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles kindtitle.Click

	End Sub

	Private Sub Kind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Kind.Click

	End Sub

	Private Sub Label7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.Click

	End Sub
  
	Private Sub userid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles userid.TextChanged

	End Sub

	Private Sub coinbox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coinbox.TextChanged

	End Sub

	Private Sub Label6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.Click

	End Sub

	Private Sub Label5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.Click

	End Sub

	Private Sub coinqty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coinqty.TextChanged

	End Sub

	Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click

	End Sub

	Private Sub Grid1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

	End Sub

	Private Sub Label2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.Click

	End Sub

	Private Sub Label3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.Click

	End Sub

	Private Sub machno_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles machno.TextChanged

	End Sub

	Private Sub machine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles machine.TextChanged

	End Sub

	Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

	End Sub

	Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click

	End Sub

	Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

	End Sub

	Private Sub vdateup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdateup.Click
		'日期
		If RfConn.State = ConnectionState.Open Then Exit Sub
		If IsDate(Me.vdate.Text) = False Then
			Exit Sub
		End If

		' Steps one day forward and reloads. The date is rebuilt in the same zero-padded
		' yyyy-MM-dd form used at load.
		Me.vdate.Text = Trim(Str(Microsoft.VisualBasic.Year(DateAdd("d", 1, CDate(vdate.Text))))) & "-" & _
			Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Month(DateAdd("d", 1, CDate(vdate.Text))))), 2) & "-" & _
			Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(DateAdd("d", 1, CDate(vdate.Text))))), 2)

		Me.Grid1.Rows.Clear()
		RfConn = New OdbcConnection(RFreaderStr)
		RfConn.Open()

		SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
		RFConnCom = New OdbcCommand(SQL, RfConn)
		RFConnCom.Parameters.AddWithValue("@vdate", Me.vdate.Text)
		RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
		RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
		rs = RFConnCom.ExecuteReader
		Do While rs.Read
			Me.Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
		Loop
		rs.Close()
		RfConn.Close()
	End Sub

	Private Sub vdatedown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdatedown.Click
		If RfConn.State = ConnectionState.Open Then Exit Sub
		If IsDate(Me.vdate.Text) = False Then
			Exit Sub
		End If

		' Steps one day back and reloads, keeping the same zero-padded yyyy-MM-dd form.
		Me.vdate.Text = Trim(Str(Microsoft.VisualBasic.Year(DateAdd("d", -1, CDate(vdate.Text))))) & "-" & _
			Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Month(DateAdd("d", -1, CDate(vdate.Text))))), 2) & "-" & _
			Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(DateAdd("d", -1, CDate(vdate.Text))))), 2)

		Me.Grid1.Rows.Clear()
		RfConn = New OdbcConnection(RFreaderStr)
		RfConn.Open()

		SQL = "select * from coinout where vdate=?  and kindno=? and overtime='' and kindcoin=? order by vtime desc "
		RFConnCom = New OdbcCommand(SQL, RfConn)
		RFConnCom.Parameters.AddWithValue("@vdate", Me.vdate.Text)
		RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
		RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin)
		rs = RFConnCom.ExecuteReader
		Do While rs.Read
			Me.Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("kindcoin"), rs.Item("kindno"))
		Loop
		rs.Close()
		RfConn.Close()
	End Sub

	Private Sub boothno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boothno.Click

	End Sub

	Private Sub boothno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles boothno.SelectedIndexChanged
		Me.boothno.Visible = False
		' Items use the form "ccc-name": a three-character code, a separator, then the name from
		' position 5. The blank first item leaves both fields empty, which Button6_Click refuses
		' to save.
		Me.machno.Text = Mid(Me.boothno.Text, 1, 3)
		Me.machine.Text = Mid(Me.boothno.Text, 5)

	End Sub

	Private Sub MachList_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MachList.MouseWheel

	End Sub

	Private Sub MachList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MachList.SelectedIndexChanged

	End Sub

	Private Sub MachList_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MachList.StyleChanged

	End Sub

End Class
