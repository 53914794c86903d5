' Records coin-meter readings taken from a serial coin reader and stores them as rows of the ODBC
' "money" table, each tied to a machine and a business date. On load the form works out the
' business date in TNdate, fills Grid1 with the still-open rows (empty overtime and coinno, cash
' and ban '0') and reads the COM port number from the "system" table. The operator picks a machine
' by ID, by number and serial, or through the keypad panel. Button2 then reads the meter,
' subtracts premeter and inserts a row. Button6 closes every open row at once. Kindno tells the
' shared keypad and text boxes what the typed value means, premeter carries the last end meter
' forward, and RfConn is reopened for each operation, with its Open state used as a busy guard.
Imports System.IO.Ports
Imports System.Data.Odbc
Imports System.Data.OleDb
Public Class money
    Dim RM As Resources.ResourceManager
    Dim CI As Globalization.CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer '合法Eater_NO
    Dim Ban As String '合法BA
    Dim senddata As String
    ''' <summary>
    ''' Set while the serial port is in use so SetSrart and Button1 refuse to start a second
    ''' exchange; cleared on every exit path after the port is opened.
    ''' </summary>
    Dim coinReader As Boolean
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    ''' <summary>
    ''' Unit price written with each reading; several handlers overwrite it, and 5 is used whenever
    ''' no price is found or the price is zero.
    ''' </summary>
    Dim Unpri As Double
    ''' <summary>
    ''' Range text stored in bi1range; chosen per month from machcurr in Button2, or built from
    ''' Last_Date when that column is blank.
    ''' </summary>
    Dim BBEE As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Keypad and edit mode shared by the handlers: 0 means date entry, 1 machine number entry, 2
    ''' editing a grid cell, and 3 means machine ID entry, in which Button3 does not open the
    ''' keypad.
    ''' </summary>
    Dim Kindno As Integer
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    Dim rs1 As OdbcDataReader
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim Kindcoin As String
    ''' <summary>
    ''' Running row number shown in grid column 0; reset whenever the grid is cleared or reloaded.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    ''' <summary>
    ''' Only when this is True does FormClosing let the form close.
    ''' </summary>
    Dim vbQUITE As Boolean
    ''' <summary>
    ''' Business date computed at load; vdateup never moves TNdate past it.
    ''' </summary>
    Dim vLastDate As String
    ''' <summary>
    ''' Each time the form is activated, typing goes to the machine ID box.
    ''' </summary>
    Private Sub money_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        machid.Focus()
    End Sub


    ''' <summary>
    ''' Any close request is cancelled unless CloseX or Button6 set vbQUITE first, so the title-bar
    ''' close button has no effect.
    ''' </summary>
    Private Sub money_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If vbQUITE Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Applies tnmenu.vbFP to the labels, buttons and check boxes that are direct children of px;
    ''' Counter runs alongside the For Each so that each child is tested once by index, and controls
    ''' nested deeper are not reached.
    ''' </summary>
    Sub Clearall(ByVal px As System.Windows.Forms.Control)
        Dim Counter As Integer = 0
        For Each ctl In px.Controls
            If TypeOf px.Controls.Item(Counter) Is Label Then px.Controls.Item(Counter).Font = tnmenu.vbFP
            If TypeOf px.Controls.Item(Counter) Is Button Then px.Controls.Item(Counter).Font = tnmenu.vbFP
            If TypeOf px.Controls.Item(Counter) Is CheckBox Then px.Controls.Item(Counter).Font = tnmenu.vbFP
            Counter = Counter + 1
        Next
    End Sub
    Private Sub money_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The resource base name has to match the embedded resources of the executing assembly.
        RM = New Resources.ResourceManager("RENVODOR.money", System.Reflection.Assembly.GetExecutingAssembly())
        Me.Text = tnmenu.Button2.Text
        ' For "C" no culture is created and CI stays Nothing; only "E" replaces the fonts.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New Globalization.CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New Globalization.CultureInfo("zh-TW")
        End Select
        ' TNdate cannot be typed into, so the date changes only through vdateup and vdatedown, and
        ' those two stay enabled only when tnmenu.Edit_OK is 1.
        Button7.Enabled = False
        TNdate.Enabled = False
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        vbQUITE = False
        ' An empty Kindcoin means silver tokens and "*" means gold; Button8 switches between them
        ' and Button6 stores the value.
        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        Me.userid.Text = Wordback.WordShow.Text
        senddata = ""
        ' The keypad starts in machine-number mode.
        Kindno = 1
        MDBStr = tnmenu.MDB_Str

        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        ' COM_Port stays "0" if the system table has no row, and every serial operation then stops
        ' at its "<= 0" check.
        COM_Port = 0
        Unpri = 5
        ' Builds HH:mm:ss with each part padded to two digits; for 7:05:09, Right("00" & "7", 2)
        ' gives "07", so the result is "07:05:09".
        LogTime = Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Hour(TimeOfDay))), 2) & ":" &
                          Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Minute(TimeOfDay))), 2) & ":" &
                          Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Second(TimeOfDay))), 2)
        ' Builds yyyy-MM-dd in the same way, which keeps dates exactly 10 characters long and lets
        ' them be compared as strings.
        LogDay = Trim(Str(Year(Today))) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        TNdate.Text = LogDay
        ' The clock time is compared with Trans_Time as strings, so the order comes out right only
        ' when both are zero-padded HH:mm:ss. With Time_HL = 0 and Trans_Time "06:00:00", a load
        ' at "02:30:00" counts as the previous day. In the other branch, times after Trans_Time
        ' count as the next day.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                TNdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                TNdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(LogDay))))) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(LogDay))))), 2) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        ' Remembered as the latest date the operator may move forward to.
        vLastDate = TNdate.Text


        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        '增加未回收資料
        KNo = 0
        ' Selects the rows that are still open, which are the same rows Button6 closes and eddate
        ' re-dates.
        SQL = "select * from money where overtime='' and cash='0' and ban='0'  and coinno='' order by dataser "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read
            KNo = KNo + 1
            ' Insert at index 0 puts each row read on top; since the rows come ordered by dataser,
            ' row 0 ends up as the newest. The cell order (0 row number, 1 vdate, 2 machno, 3
            ' machine, 4 machser, 5 endmeter, 6 coinqty, 7 vtime, 8 machid, 9 begmeter, 10 machfl)
            ' is relied on by the edit handlers.
            Grid1.Rows.Insert(0, KNo, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))
        Loop
        rs.Close()
        '讀幣機設定存入新資料SYSTEM資料檔中,
        SQL = "select * from system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        ' Only the first system row is used.
        If rs.Read Then COM_Port = rs("tncomport")
        rs.Close()
        RfConn.Close()



        '設定COM_Port 門號參數
        ReadCoin.PortName = "COM" & COM_Port '設定SerialPort名稱
        ReadCoin.BaudRate = 9600 '設定傳輸速度 360 720 960 1440 2880 5760 7200 8640 14400 38400 92160*
        ReadCoin.StopBits = StopBits.One '設定停止位元*
        ReadCoin.DataBits = 8 '設定資料位元個數*
        ReadCoin.Parity = Ports.Parity.None '設定同位元*
        ' The port is only set up here; it is opened and closed around each single exchange.
        coinReader = False


        '程式啟動不讀幣機, 以SetStart(開始填資料)讀取幣機設定起始值
        '讀幣機設定
        machid.Focus()
        '顯示起始幣數
        premeter.Text = 0

        '依前次讀表 值出現
        If Grid1.Rows.Count <> 0 Then

            ' The newest open row's end meter becomes the start meter for the next reading, which
            ' keeps a session's readings continuous.
            premeter.Text = Grid1.Rows(0).Cells(5).Value
        Else
            ' With no open rows the start value comes from the reader itself, and SetSrart may
            ' also offer to zero it.
            SetSrart()

        End If
        machid.Focus()
        If tnmenu.Lang_X = "C" Then
            '改簡體字
            Dim Counter As Integer = 0
            For Each ctl In Me.Controls
                ' Labels and buttons directly on the form are converted with the Simplified
                ' Chinese locale (&H804); group boxes and panels are passed to exChangSimpLe.
                If TypeOf Me.Controls.Item(Counter) Is Label Then Me.Controls.Item(Counter).Text = StrConv(Me.Controls.Item(Counter).Text, VbStrConv.SimplifiedChinese, &H804)
                If TypeOf Me.Controls.Item(Counter) Is Button Then Me.Controls.Item(Counter).Text = StrConv(Me.Controls.Item(Counter).Text, VbStrConv.SimplifiedChinese, &H804)
                If TypeOf Me.Controls.Item(Counter) Is GroupBox Then exChangSimpLe(Me.Controls.Item(Counter))
                If TypeOf Me.Controls.Item(Counter) Is Panel Then exChangSimpLe(Me.Controls.Item(Counter))
                Counter = Counter + 1
            Next
        End If


    End Sub

    ''' <summary>
    ''' Takes one meter reading for the selected machine and stores it as a new open row. The order
    ''' matters: validate the inputs, read and check the serial reply, require the meter to have
    ''' risen, look up the price and range, insert the row, then update the grid and premeter.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim coinReader As Boolean
        Dim d1 As Long
        Dim d2, d3 As Long
        Dim Retstr As String
        '檢查資料庫是否聯結MoneyDB
        If RfConn.State = ConnectionState.Open Then Exit Sub

        '以現在時間顯示(時:分:秒) 為交易時間
        LogTime = Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Hour(TimeOfDay))), 2) & ":" &
                          Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Minute(TimeOfDay))), 2) & ":" &
                          Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Second(TimeOfDay))), 2)
        ' 讀取當日日期顯示(年-月-日) 為交易日期
        LogDay = Trim(Str(Year(Today))) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

        If coinReader Then Exit Sub
        '檢查機號
        If Trim(machine.Text) = "" Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        If Trim(machid.Text) = "" Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        ' The date must be exactly 10 characters with no spaces and must parse; a yyyy-MM-dd value
        ' built as at load meets both checks.
        Dim vv = 0
        For Counter = 1 To Len(TNdate.Text)
            If Mid(TNdate.Text, Counter, 1) = Space(1) Then
                vv = 1
            End If
        Next
        If Len(TNdate.Text) <> 10 Or vv = 1 Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        If Not IsDate(TNdate.Text) Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        If COM_Port <= 0 Then
            MsgBox("COM PORT Error", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        ' readmeter stays disabled until the reading finishes, and every early exit below enables
        ' it again.
        readmeter.Enabled = False

        '讀取幣機處理中
        coinReader = True

        Try
            ReadCoin.Open()
        Catch ex As Exception
            MsgBox("ComPort:Open ,Error ", MsgBoxStyle.OkOnly, ex.Message)
            readmeter.Enabled = True
            coinReader = False
            Exit Sub

        End Try
        ' Rdcoin returns the reply bytes as comma-separated decimal text. An empty reply or
        ' "Error" (5 characters) fails the length-over-6 test and is shown after the
        ' transfer-error message.
        Retstr = Rdcoin("R", ReadCoin)
        ReadCoin.Close()
        If Retstr <> "" And Len(Retstr) > 6 Then
            If EccChk(Retstr) <> "OK" Then
                MsgBox("Checksum Error", MsgBoxStyle.OkOnly, "Error")
                coinReader = False
                readmeter.Enabled = True
                Exit Sub
            Else
                ' A comma is put in front of the reply here, matching what EccChk does, before the
                ' meter value is taken out with SelData and HexDec.
                d2 = Val(HexDec(SelData("H", "," & Retstr, 3, 3)))
            End If
        Else
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgtranserror") & Retstr, MsgBoxStyle.OkOnly, "Error")
            readmeter.Enabled = True
            coinReader = False
            Exit Sub
        End If
        ' Only a meter that has risen is stored. If premeter is 1200 and the reader returns 1250,
        ' d3 = 50 coins; a reading of 1200 or 1190 is rejected with the same message.
        If d2 = Val(premeter.Text) Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgsamemeter"), MsgBoxStyle.OkOnly, "Error")
            readmeter.Enabled = True
            coinReader = False
            Exit Sub
        End If
        d1 = Val(premeter.Text)
        d3 = d2 - d1
        If d3 < 0 Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgsamemeter"), MsgBoxStyle.OkOnly, "Error")
            readmeter.Enabled = True
            coinReader = False
            Exit Sub
        End If

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()


        ' If machcurr has no row for this number and serial, Unpri and BBEE keep whatever values
        ' they held before.
        SQL = "Select * from machcurr where machno=? and machser=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("machser", machserno.Text)
        rs = RFConnCom.ExecuteReader()
        If rs.Read Then
            Unpri = rs("unpri")
            ' The month of the business date selects one of the twelve bd1m columns.
            Select Case Month(TNdate.Text)
                Case 1
                    BBEE = rs("bd1m1")
                Case 2
                    BBEE = rs("bd1m2")
                Case 3
                    BBEE = rs("bd1m3")
                Case 4
                    BBEE = rs("bd1m4")
                Case 5
                    BBEE = rs("bd1m5")
                Case 6
                    BBEE = rs("bd1m6")
                Case 7
                    BBEE = rs("bd1m7")
                Case 8
                    BBEE = rs("bd1m8")
                Case 9
                    BBEE = rs("bd1m9")
                Case 10
                    BBEE = rs("bd1m10")
                Case 11
                    BBEE = rs("bd1m11")
                Case 12
                    BBEE = rs("bd1m12")
            End Select
        End If
        rs.Close()


        If Unpri = 0 Then Unpri = 5
        If Trim(BBEE) = "" Then
            ' A blank range becomes "01" followed by the two-digit Last_Date of TNdate; if
            ' Last_Date gives 30, the value is "0130".
            BBEE = "01" & Microsoft.VisualBasic.Right("00" & Trim(Last_Date(TNdate.Text)), 2)
        End If


        ' ODBC binds "?" markers by position, not by name, so the AddWithValue calls below have to
        ' follow the marker order: vdate, vtime, machno, begmeter, endmeter, coinqty, unpri,
        ' bi1range. The remaining text values are passed through tTransfer and written into the
        ' SQL itself.
        SQL = "insert into money (vdate,vtime,machno,machine,begmeter,endmeter,coinqty,userid,machid,machser,machfl,unpri,bi1range,cash,ban) values (?,?,?,'" &
            tTransfer(machine.Text) & "',?,?,?,'" &
            tTransfer(Me.userid.Text) & "','" & tTransfer(machid.Text) & "','" &
            tTransfer(machser.Text) & "','" & tTransfer(machfl.Text) & "',?,?,'0','0')"

        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", TNdate.Text)
        ' vtime holds the wall-clock date and time; the grid edit handlers later use it to find
        ' this row.
        RFConnCom.Parameters.AddWithValue("vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("begmeter", CStr(d1))
        RFConnCom.Parameters.AddWithValue("endmeter", CStr(d2))
        RFConnCom.Parameters.AddWithValue("coinqty", CStr(d3))
        RFConnCom.Parameters.AddWithValue("unpri", CStr(Unpri))
        RFConnCom.Parameters.AddWithValue("bi1range", BBEE)
        RFConnCom.ExecuteNonQuery()

        RfConn.Close()
        KNo = KNo + 1
        ' The values follow the same column order as the grid load, so the new reading appears on
        ' top just like a reloaded row.
        Grid1.Rows.Insert(0, KNo, TNdate.Text, machno.Text, machine.Text, machser.Text, d2, d3, LogDay & " " & LogTime, machid.Text, d1, machfl.Text)
        ' This end meter becomes the start of the next reading.
        premeter.Text = d2
        '清除輸入機號資料
        machid.Text = ""
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machser.Text = ""
        machserno.Text = ""
        machfl.Text = ""
        coinReader = False
        readmeter.Enabled = True
        machid.Focus()
    End Sub

    ''' <summary>
    ''' Opens the keypad panel with a prompt that fits Kindno; in mode 3 nothing happens.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        machser1.Text = ""
        machfl1.Text = ""
        machid1.Text = ""
        If Kindno = 3 Then Exit Sub
        TextBox1.Visible = False
        Panel1.Visible = True
        tencum.Text = ""
        If Kindno = 0 Then
            Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "msgopendate") & vbCrLf & "(YYYYMMDD)"
        Else
            Label4.Text = GetLanguage.GetLang(tnmenu.Lang_X, "msgmachno")

        End If
        MachList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Applies the keypad value according to Kindno and hides the panel first.
    ''' </summary>
    Private Sub chok_Click(sender As Object, e As EventArgs) Handles chok.Click
        Panel1.Visible = False

        If Kindno = 0 Then
            tencum.Text = Trim(tencum.Text)
            If Len(tencum.Text) = 8 Then
                ' Eight digits are split into yyyy-MM-dd only for the IsDate check; TNdate then
                ' receives the digits as typed.
                LogDay = Microsoft.VisualBasic.Mid(tencum.Text, 1, 4) & "-" & Microsoft.VisualBasic.Mid(tencum.Text, 5, 2) & "-" & Microsoft.VisualBasic.Mid(tencum.Text, 7, 2)
                If Not IsDate(LogDay) Then
                    MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If
                TNdate.Text = tencum.Text
                eddate()
            Else
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            End If

            Exit Sub
        End If


        machno.Text = tencum.Text
        ' Number mode accepts only a line picked in MachList, which fills machid1. The price comes
        ' from the tnmenu.Mach_NO row whose column 2 equals that ID, and because the loop runs to
        ' the end, the last match wins.
        If Kindno = 1 Then
            If machid1.Text = "" Then Exit Sub
            machno1.Text = machno.Text
            machine1.Text = machine.Text
            machid.Text = machid1.Text
            machser.Text = machser1.Text
            machfl.Text = machfl1.Text
            machserno.Text = machser1.Text
            Unpri = 5
            For ix = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                Application.DoEvents()
                If Trim(tnmenu.Mach_NO(ix, 2)) = machid1.Text Then
                    Unpri = Val(tnmenu.Mach_NO(ix, 5))
                End If
            Next
            Exit Sub
        End If

        ' Reached in grid-edit mode (Kindno 2); the lookup below refills the machine fields from
        ' machcurr.
        machid.Text = ""
        machine.Text = ""
        machser.Text = ""
        machfl.Text = ""


        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()

        SQL = "Select * from machcurr where machno=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("machno", machno.Text)
        rs = RFConnCom.ExecuteReader()
        If rs.Read Then
            machine.Text = rs("machine")
            machno1.Text = rs("machno")
            machine1.Text = rs("machine")
            Unpri = rs("unpri")
            If Kindno = 2 Then
                TextBox1.Text = tencum.Text
                ' Changes only the open row whose vtime equals grid cell 7 of the current row and
                ' whose coinno is still empty.
                SQL = "update money set machno=?,machine='" & tTransfer(rs("machine")) & "' where vtime=? and coinno='' "

                RFConnCom = New OdbcCommand(SQL, RfConn)
                RFConnCom.Parameters.AddWithValue("machno", TextBox1.Text)
                RFConnCom.Parameters.AddWithValue("vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                RFConnCom.ExecuteNonQuery()

                Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs("machine")

            End If
        Else
            TextBox1.Text = ""
            machno.Text = ""
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")

        End If


        rs.Close()
        RfConn.Close()
        If Kindno = 2 Then
            Grid1.Enabled = True
            Grid1.Focus()
        End If

        ' After any path that reaches this point, the keypad returns to ID mode.
        Kindno = 3

    End Sub

    ''' <summary>
    ''' Like the other nine digit keys: it appends its own caption and refreshes the machine list
    ''' for the new prefix.
    ''' </summary>
    Private Sub tenkey1_Click(sender As Object, e As EventArgs) Handles tenkey1.Click
        tencum.Text = tencum.Text & tenkey1.Text
        MachnoList()
    End Sub

    Private Sub tenkey2_Click(sender As Object, e As EventArgs) Handles tenkey2.Click
        tencum.Text = tencum.Text & tenkey2.Text
        MachnoList()
    End Sub

    Private Sub tenkey3_Click(sender As Object, e As EventArgs) Handles tenkey3.Click
        tencum.Text = tencum.Text & tenkey3.Text
        MachnoList()
    End Sub

    Private Sub tenkey4_Click(sender As Object, e As EventArgs) Handles tenkey4.Click
        tencum.Text = tencum.Text & tenkey4.Text
        MachnoList()
    End Sub

    Private Sub tenkey5_Click(sender As Object, e As EventArgs) Handles tenkey5.Click
        tencum.Text = tencum.Text & tenkey5.Text
        MachnoList()
    End Sub

    Private Sub tenkey6_Click(sender As Object, e As EventArgs) Handles tenkey6.Click
        tencum.Text = tencum.Text & tenkey6.Text
        MachnoList()
    End Sub

    Private Sub tenkey7_Click(sender As Object, e As EventArgs) Handles tenkey7.Click
        tencum.Text = tencum.Text & tenkey7.Text
        MachnoList()
    End Sub

    Private Sub tenkey8_Click(sender As Object, e As EventArgs) Handles tenkey8.Click
        tencum.Text = tencum.Text & tenkey8.Text
        MachnoList()
    End Sub

    Private Sub tenkey9_Click(sender As Object, e As EventArgs) Handles tenkey9.Click
        tencum.Text = tencum.Text & tenkey9.Text
        MachnoList()
    End Sub

    Private Sub tenkey0_Click(sender As Object, e As EventArgs) Handles tenkey0.Click
        tencum.Text = tencum.Text & tenkey0.Text
        MachnoList()
    End Sub

    ''' <summary>
    ''' Removes the last character and refreshes the list; an empty value is left unchanged.
    ''' </summary>
    Private Sub tenback_Click(sender As Object, e As EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then Exit Sub
        tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        tencum.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
    End Sub

    Private Sub machno_Click(sender As Object, e As EventArgs) Handles machno.Click
        Kindno = 1
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machid.Text = ""
        machid1.Text = ""
        machfl.Text = ""
        machser.Text = ""

    End Sub

    Private Sub machno_KeyDown(sender As Object, e As KeyEventArgs) Handles machno.KeyDown

    End Sub

    ''' <summary>
    ''' Enter looks up the typed machine number and moves focus to the serial box. Other keys a–z
    ''' are raised to capitals by subtracting 32, so 97 ('a') becomes 65 ('A').
    ''' </summary>
    Private Sub machno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Kindno = 1
            machine.Text = ""
            machserno.Text = ""
            machid.Text = ""

            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()

            BBEE = ""
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machno.Text)
            rs = RFConnCom.ExecuteReader()
            If rs.Read Then
                machine.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                machserno.Focus()
            Else
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")
            End If


            rs.Close()
            RfConn.Close()
        End If

        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If

    End Sub

    ''' <summary>
    ''' Enter looks up number plus serial and fills every machine field and the price. A blank
    ''' serial is taken as "01". Clearing the fields on a miss makes Button2 refuse until a machine
    ''' is found again.
    ''' </summary>
    Private Sub machserno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles machserno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If Not IsDate(TNdate.Text) Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

            Kindno = 1
            BBEE = ""
            machine.Text = ""

            If machserno.Text = "" Then machserno.Text = "01"
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=? and machser=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("machser", machserno.Text)
            rs = RFConnCom.ExecuteReader()
            If rs.Read Then

                machine.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                machid.Text = rs("machid")
                machid1.Text = rs("machid")
                machser.Text = rs("machser")
                machfl.Text = rs("machfl")
                Unpri = rs("unpri")
                machserno.Focus()
            Else
                machno1.Text = ""
                machine1.Text = ""
                machserno.Text = ""
                machid.Text = ""
                machid1.Text = ""
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Cancels the keypad or cell edit and gives control back to the grid; grid-edit mode falls
    ''' back to number mode.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If Kindno = 2 Then Kindno = 1
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    Private Sub TNdate_Click(sender As Object, e As EventArgs) Handles TNdate.Click
        Kindno = 0
    End Sub

    ''' <summary>
    ''' Input is cut to 8 characters; date mode and number mode show different messages.
    ''' </summary>
    Private Sub tencum_TextChanged(sender As Object, e As EventArgs) Handles tencum.TextChanged
        If Kindno = 0 Then
            If Len(tencum.Text) > 8 Then
                tencum.Text = Microsoft.VisualBasic.Mid(tencum.Text, 1, 8)
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "setzrrorerror"), MsgBoxStyle.OkOnly, "Error")
            End If

            Exit Sub
        End If
        If Len(tencum.Text) > 8 Then
            tencum.Text = Microsoft.VisualBasic.Mid(tencum.Text, 1, 8)
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), MsgBoxStyle.OkOnly, "Error")
        End If

    End Sub

    ''' <summary>
    ''' Zeroes the reader's counter with the "C" command after a confirmation whose default answer
    ''' is No. The reply counts as accepted only when SelData gives "OK", and premeter is then set
    ''' to 0. SetSrart also triggers this through PerformClick.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Retstr As String
        If coinReader Then Exit Sub


        If COM_Port <= 0 Then
            MsgBox("COM PORT Error", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgtoday") & TNdate.Text & vbCrLf & vbCrLf & GetLanguage.GetLang(tnmenu.Lang_X, "setzeroyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "setzero"))
        If Result = MsgBoxResult.No Then
            machid.Focus()
            Exit Sub
        End If

        Try
            ReadCoin.Open()
        Catch ex As Exception
            MsgBox("ComPort:Open ,Error ", MsgBoxStyle.OkOnly, ex.Message)
            machid.Focus()
            Exit Sub
        End Try
        coinReader = True
        Retstr = Rdcoin("C", ReadCoin)
        If SelData("C", Retstr, 3, 2) <> "OK" Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "setzrrorerror"), MsgBoxStyle.OkOnly, "Error")
        Else
            premeter.Text = 0
        End If
        ReadCoin.Close()
        coinReader = False
        machid.Focus()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If Grid1.Rows.Count = 0 Then Exit Sub
        '檢查資料庫是否聯結MoneyDB
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' Closes out every open row after confirmation; the token kind shown is part of the
        ' question.
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "closedatayesno") & Kind.Text, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "End")
        If Result = MsgBoxResult.No Then Exit Sub
        '以現在時間顯示(時:分:秒) 為交易時間
        LogTime = Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Hour(TimeOfDay))), 2) & ":" &
                          Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Minute(TimeOfDay))), 2) & ":" &
                          Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Second(TimeOfDay))), 2)
        ' 讀取當日日期顯示(年-月-日) 為交易日期
        LogDay = Trim(Str(Year(Today))) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()

        SQL = "select * from system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        ' The price from the system table replaces every open row's price, and it is also left in
        ' Unpri.
        If rs.Read Then Unpri = rs("unpri")
        rs.Close()
        ' Stamps the close time and token kind, and also the business date, on all open rows;
        ' afterwards they no longer match the open-row filter, which is why the grid is cleared.
        SQL = "update money set overtime=?,kindcoin=?,unpri=?,vdate=? where overtime='' and cash='0' and ban='0' and coinno=''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("overtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
        RFConnCom.Parameters.AddWithValue("unpri", CStr(Unpri))
        RFConnCom.Parameters.AddWithValue("vdate", TNdate.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        '設定現在幣量為起始幣量
        SetSrart()
        Grid1.Rows.Clear()
        KNo = 0
        ' Yes keeps the form open for a new session; No lets it close.
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "finishclose"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "End")
        If Result = MsgBoxResult.Yes Then
            vbQUITE = False
        Else
            vbQUITE = True
            Me.Close()
            Exit Sub
        End If
        machid.Focus()
    End Sub
    ''' <summary>
    ''' This moves every open row of this screen to the date in TNdate and reloads the grid from
    ''' the database.
    ''' </summary>
    Private Sub eddate()
        Dim Retstr As String
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()

        ' Must run before the select so the reloaded grid shows the new date.
        SQL = "update money set vdate=? where overtime='' and cash='0' and ban='0'  and coinno=''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", TNdate.Text)
        RFConnCom.ExecuteNonQuery()

        SQL = "select * from money where overtime='' and cash='0' and ban='0'  and coinno='' order by dataser "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()

        ' The grid is rebuilt in the same order as at load, so row 0 is again the newest reading.
        Grid1.Rows.Clear()
        KNo = 0
        Do While rs.Read
            KNo = KNo + 1
            Grid1.Rows.Insert(0, KNo, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))

        Loop
        rs.Close()
        RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), MsgBoxStyle.OkOnly, GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
    End Sub

    ''' <summary>
    ''' Opens the keypad in date mode by setting Kindno to 0 and reusing Button3's handler; the
    ''' button is disabled at load.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        LogTime = Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Hour(TimeOfDay))), 2) & ":" &
                          Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Minute(TimeOfDay))), 2) & ":" &
                          Microsoft.VisualBasic.Right("00" &
                              Trim(Str(Second(TimeOfDay))), 2)
        ' 讀取當日日期顯示(年-月-日) 為交易日期
        LogDay = Trim(Str(Year(Today))) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" &
                Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        Kindno = 0
        Button3.PerformClick()
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click

    End Sub

    ''' <summary>
    ''' Enter saves an in-grid edit of column 2 (machine number) or column 4 (serial). The row is
    ''' found in the table by the vtime in cell 7, and only while its coinno is still empty. Other
    ''' keys are raised to capitals.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Skips the save while another handler holds the connection open.
            If RfConn.State = ConnectionState.Open Then Exit Sub
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 2
                    machine.Text = ""
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("machno", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader()
                    If rs.Read Then
                        ' A new machine number brings the machine name, ID, serial and floor field
                        ' from the first machcurr row for that number.
                        SQL = "update money set machno=?" &
                                ",machine='" & tTransfer(rs("machine")) &
                                "',machid=?" &
                                ",machser=?" &
                                ",machfl=?" &
                                " where vtime=?" &
                                " and coinno=''"

                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("machno", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("machid", Convert.ToString(rs("machid")))
                        RFConnCom.Parameters.AddWithValue("machser", Convert.ToString(rs("machser")))
                        RFConnCom.Parameters.AddWithValue("machfl", Convert.ToString(rs("machfl")))
                        RFConnCom.Parameters.AddWithValue("vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs("machine")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = rs("machser")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value = rs("machid")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machfl")
                    Else
                        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")

                    End If
                    rs.Close()
                    RfConn.Close()
                Case 4
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    ' A new serial is looked up together with the machine number already in the
                    ' row, and the ID and floor field are replaced from that row.
                    SQL = "Select * from machcurr where machno=? and machser=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("machno", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value))
                    RFConnCom.Parameters.AddWithValue("machser", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader()
                    If rs.Read Then
                        SQL = "update money set machid=?" &
                              ",machser=?" &
                              ",machfl=?" &
                              " where vtime=?" &
                              " and coinno=''"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("machid", Convert.ToString(rs("machid")))
                        RFConnCom.Parameters.AddWithValue("machser", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("machfl", Convert.ToString(rs("machfl")))
                        RFConnCom.Parameters.AddWithValue("vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value = rs("machid")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machfl")
                    Else
                        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")

                    End If
                    rs.Close()
                    RfConn.Close()
            End Select

            ' The edit box is hidden and number mode is restored whether the lookup succeeded or
            ' not.
            Kindno = 1
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else

            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                ' In column 1 only digits (48–57) and backspace (8) get through; any other key is
                ' dropped.
                If Not (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or (Asc(e.KeyChar) = 8)) Then
                    e.KeyChar = vbNullChar
                Else
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Begins an in-grid edit: TextBox1 is placed over the current cell by adding the grid's
    ''' position to the cell's rectangle, and the grid is disabled until Enter or Button4.
    ''' </summary>
    Private Sub Grid1_DoubleClick(sender As Object, e As EventArgs) Handles Grid1.DoubleClick
        Dim x, y As Integer
        If Grid1.Rows.Count = 0 Then Exit Sub
        If Not TextBox1.Visible And (Grid1.CurrentCell.ColumnIndex = 2 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            Kindno = 2
            x = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Left + Grid1.Left
            y = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Top + Grid1.Top
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = y
            TextBox1.Left = x
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()

            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' The reply is checked by summing fields 2–5 modulo 256 and comparing with field 6. For
    ''' example, fields summing to 300 give 300 mod 256 = 44, so field 6 must be 44.
    ''' </summary>
    Private Function EccChk(data As String) As String
        Dim K As Integer
        Dim ChkTotal As Integer
        data = "," & data
        ChkTotal = 0
        For K = 2 To 5
            ChkTotal = ChkTotal + Val(SelData("A", data, K, 1))
        Next K
        ChkTotal = ChkTotal Mod 256
        If Val(SelData("A", data, 6, 1)) = ChkTotal Then
            EccChk = "OK"
        Else
            EccChk = "NG"
        End If

    End Function

    ''' <summary>
    ''' Sends a 4-byte frame and collects the reply as decimal text. The command letter's code takes
    ''' the third field ("R" gives 82), and the last byte is (field 2 + field 3) mod 256, so "R"
    ''' gives 2 + 82 = 84.
    ''' </summary>
    Private Function Rdcoin(CMDstr As String, COM As SerialPort) As String
        Dim ByteData() As Byte
        Dim RecStr As String
        Dim RetStr As String
        Dim NoOfBytesRead As Long
        Dim Bunf(4) As Byte
        Dim sData As String
        Dim Chk As Integer
        Dim I As Integer
        Dim Sumchk As Integer
        Dim Svs As Byte
        Dim J As Integer
        sData = "2,2," & Asc(CMDstr)
        Sumchk = 0
        For I = 0 To 2
            Bunf(I) = SelData("A", "," & sData, I + 1, 1)
        Next I
        For J = 1 To 2
            Sumchk = Sumchk + Bunf(J)
        Next J
        Bunf(3) = Sumchk Mod 256

        RecStr = ""
        Try
            ReadCoin.Write(Bunf, 0, 4) ' 讀取讀值訊號
            ' Waits 50 ms up to 20 times (about one second in all) and stops at the first wait
            ' with nothing pending, so the reply must arrive without a gap of that length.
            For I = 1 To 20
                TimeDelay(50) ' 延時50ms(0.05秒)
                If ReadCoin.BytesToRead <= 0 Then Exit For ' 檢查有無讀值回應訊號
                ReDim ByteData(ReadCoin.BytesToRead - 1)
                NoOfBytesRead = ReadCoin.Read(ByteData, 0, ByteData.Length)
                If NoOfBytesRead = 0 Then Exit For ' 偵測有無收取數據，沒有則離開
                For Each Svs In ByteData
                    ' Each byte is written as a decimal followed by a comma, so bytes 2 and 5
                    ' become "2,5,".
                    RecStr = RecStr & Svs.ToString() & ","
                Next
            Next I
            RetStr = RecStr
        Catch ex As Exception
            ' Any serial exception is reported to the callers as the text "Error".
            RetStr = "Error"
        End Try
        Return RetStr
    End Function
    '延時ms
    Private Sub TimeDelay(ByVal DT As Long)
        Dim StartTime As Integer
        StartTime = Environment.TickCount
        Do While True
            Application.DoEvents()
            If (CLng(Environment.TickCount) - StartTime) < 0 Then StartTime = Environment.TickCount
            If (CLng(Environment.TickCount) - StartTime) >= DT Then Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' Reads the current meter from the reader into premeter without touching the database, using
    ''' the same checks as Button2.
    ''' </summary>
    Private Sub SetSrart()
        '讀幣機設定
        If coinReader Then Exit Sub
        Dim Retstr As String
        If COM_Port <= 0 Then
            MsgBox("COM PORT Error", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        Try
            ReadCoin.Open()
        Catch ex As Exception
            MsgBox("ComPort:Open ,Error ", MsgBoxStyle.OkOnly, ex.Message)
            Exit Sub
        End Try
        coinReader = True
        Retstr = Rdcoin("R", ReadCoin)
        ReadCoin.Close()
        coinReader = False
        If Retstr <> "" And Len(Retstr) > 6 Then
            If EccChk(Retstr) <> "OK" Then
                MsgBox("Checksum Error", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            Else
                premeter.Text = Val(HexDec(SelData("H", "," & Retstr, 3, 3)))
            End If
            ' If there are no open rows and the meter is not zero, the reset prompt of Button1 is
            ' offered so the session can start from 0.
            If Grid1.Rows.Count = 0 And Val(premeter.Text) <> 0 Then Button1.PerformClick()
        Else
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgtranserror") & Retstr, MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub
    ''' <summary>
    ''' Lists the tnmenu.Mach_NO entries whose column 0 begins with the keypad value. Each entry is
    ''' a fixed-width line: number in 1–8, '#', serial in 10–12, name in 13–62, '#', floor field in
    ''' 64–66, '#', ID in 68–78. MachList_Click reads these exact positions, so the two methods have
    ''' to stay in step.
    ''' </summary>
    Private Sub MachnoList()
        tencum.Text = Trim(tencum.Text)
        machser1.Text = ""
        machfl1.Text = ""
        machid1.Text = ""
        machserno.Text = ""
        ' Nothing is listed in date mode or when the value is empty.
        If Kindno = 0 Or tencum.Text = "" Then Exit Sub
        MachList.Items.Clear()
        For ix = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
            Application.DoEvents()
            If Mid(tnmenu.Mach_NO(ix, 0), 1, Len(tencum.Text)) = tencum.Text Then
                MachList.Items.Add(Microsoft.VisualBasic.Mid(tnmenu.Mach_NO(ix, 0) & Space(8), 1, 8) & "#" & Microsoft.VisualBasic.Mid(tnmenu.Mach_NO(ix, 3) & Space(3), 1, 3) & Microsoft.VisualBasic.Mid(tnmenu.Mach_NO(ix, 1) & Space(50), 1, 50) & "#" & Microsoft.VisualBasic.Mid(tnmenu.Mach_NO(ix, 4) & Space(3), 1, 3) & "#" & Microsoft.VisualBasic.Mid(tnmenu.Mach_NO(ix, 2) & Space(11), 1, 11))
            End If

        Next

    End Sub

    ''' <summary>
    ''' Splits the chosen list line back into its fields at the positions MachnoList wrote, then
    ''' shows the price of the first Mach_NO entry with that ID; Label16 stays 0 if none matches.
    ''' </summary>
    Private Sub MachList_Click(sender As Object, e As EventArgs) Handles MachList.Click
        Label16.Text = 0
        tencum.Text = Trim(Microsoft.VisualBasic.Mid(MachList.SelectedItem, 1, 8))
        machser1.Text = Trim(Microsoft.VisualBasic.Mid(MachList.SelectedItem, 10, 3))
        machfl1.Text = Trim(Microsoft.VisualBasic.Mid(MachList.SelectedItem, 64, 3))
        machid1.Text = Trim(Microsoft.VisualBasic.Mid(MachList.SelectedItem, 68, 11))
        machine.Text = Trim(Microsoft.VisualBasic.Mid(MachList.SelectedItem, 13, 50))
        For ix = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
            Application.DoEvents()
            If Trim(tnmenu.Mach_NO(ix, 2)) = machid1.Text Then
                Unpri = Val(tnmenu.Mach_NO(ix, 5))
                Label16.Text = Unpri
                Exit Sub
            End If
        Next
    End Sub

    Private Sub machine_Click(sender As Object, e As EventArgs) Handles machine.Click
        Kindno = 1
    End Sub

    ''' <summary>
    ''' After confirmation, switches between silver ("") and gold ("*"); Button6 stores the value
    ''' with the rows it closes.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = MsgBoxResult.No Then Exit Sub
        If Kindcoin = "*" Then
            Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            Kind.BackColor = Color.Silver
            Kindcoin = ""
            Exit Sub
        End If
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
        Kind.BackColor = Color.Gold
        Kindcoin = "*"
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        SetSrart()
    End Sub

    Private Sub vdateup_Click(sender As Object, e As EventArgs) Handles vdateup.Click
        If Not IsDate(TNdate.Text) Then Exit Sub
        ' The dates are yyyy-MM-dd strings, so the string comparison follows date order, and the
        ' date cannot go past vLastDate. Moving down has no lower limit.
        If TNdate.Text >= vLastDate Then Exit Sub
        TNdate.Text = Trim(Str(Year(DateAdd("d", 1, CDate(TNdate.Text))))) & "-" &
            Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, CDate(TNdate.Text))))), 2) & "-" &
            Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, CDate(TNdate.Text))))), 2)
    End Sub

    Private Sub vdatedown_Click(sender As Object, e As EventArgs) Handles vdatedown.Click
        If Not IsDate(TNdate.Text) Then Exit Sub
        TNdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(TNdate.Text))))) & "-" &
        Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(TNdate.Text))))), 2) & "-" &
        Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(TNdate.Text))))), 2)
    End Sub

    Private Sub machid_Click(sender As Object, e As EventArgs) Handles machid.Click
        Kindno = 3
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machid.Text = ""
        machfl.Text = ""
        machser.Text = ""
    End Sub

    ''' <summary>
    ''' Enter looks up the ID in column 2 of tnmenu.Mach_NO and fills the machine fields from the
    ''' first match, with 0 number, 1 name, 3 serial, 4 floor field and 5 price. When nothing
    ''' matches the name stays empty, so the error is shown and the ID cleared.
    ''' </summary>
    Private Sub machid_KeyPress(sender As Object, e As KeyPressEventArgs) Handles machid.KeyPress
        If Asc(e.KeyChar) = 13 Then
            machid.Text = Trim(machid.Text)
            If Kindno = 0 Or machid.Text = "" Then Exit Sub
            Kindno = 3
            machno.Text = ""
            machine.Text = ""
            machno1.Text = ""
            machine1.Text = ""
            machfl.Text = ""
            machser.Text = ""
            machserno.Text = ""

            For ix = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                Application.DoEvents()
                If Trim(tnmenu.Mach_NO(ix, 2)) = machid.Text Then
                    machid.Text = Trim(tnmenu.Mach_NO(ix, 2))
                    machine.Text = tnmenu.Mach_NO(ix, 1)
                    machno.Text = tnmenu.Mach_NO(ix, 0)
                    machno1.Text = tnmenu.Mach_NO(ix, 0)
                    machine1.Text = tnmenu.Mach_NO(ix, 1)
                    machser.Text = tnmenu.Mach_NO(ix, 3)
                    machfl.Text = tnmenu.Mach_NO(ix, 4)
                    Unpri = Val(tnmenu.Mach_NO(ix, 5))
                    machserno.Text = machser.Text
                    userid.Focus()
                    Exit For
                End If
            Next

            If machine.Text = "" Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), MsgBoxStyle.OkOnly, "Error")
                machid.Text = ""
                machid.Focus()
            End If

            Exit Sub
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Asks before closing only when open rows are still shown; the rows stay in the table either
    ''' way.
    ''' </summary>
    Private Sub CloseX_Click(sender As Object, e As EventArgs) Handles CloseX.Click
        If Grid1.Rows.Count <> 0 Then

            Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "exityesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "END")
            If Result = MsgBoxResult.Yes Then
                vbQUITE = True
                Me.Close()
            Else
                vbQUITE = False
            End If
        Else
            vbQUITE = True
            Me.Close()
        End If
    End Sub

    Private Sub machno_TextChanged(sender As Object, e As EventArgs) Handles machno.TextChanged

    End Sub
End Class
