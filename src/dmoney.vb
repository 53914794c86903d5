' Windows form that records coin-meter readings from two serial coin readers, side A and side B,
' into the money table reached through tnmenu.RFreader_Str. On load it rebuilds each side's grid
' from the money rows still open, reads the COM port numbers from the system table, and takes each
' side's starting meter either from the newest grid row or from the reader itself. A read button
' asks its reader for the meter and stores new meter minus previous meter as the coin count in a
' new money row. A close button stamps every open row of its side and starts a fresh batch. Side A
' rows carry coinno '' and side B rows carry coinno 'B', and every query in the form keeps to that
' split.
Imports System.Data.OleDb
Imports System.Data.Odbc                        '------- 連結 ODBC MCWIN WinGIFT json DSS7
Imports System.IO.Ports
Imports System.IO
Imports System.IO.StringWriter

''' <summary>
''' Form-level fields carry state between the event handlers. For each side this is the port number,
''' a busy flag, a row counter and a coin kind. The form also shares one RfConn connection, the last
''' unit price and month range looked up, and the vbQUITE close gate.
''' </summary>
Public Class dmoney
    Dim bDataOut(4) As Byte        'Data To be Send
    Dim Chksum As Integer          'Simply Add Each Data Element
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim MDBConn As New OleDbConnection          '宣告連結資料庫
    Dim MDBCom As OleDbCommand                  '宣告執行指令
    Dim Mrs As OleDbDataReader                  '宣告執行讀取
    Dim MDBStr As String                        '連結資料庫字串
    Dim SQL As String                           '執行資料庫字串
    ''' <summary>
    ''' Unpri is the unit price written with a reading. Load starts it at 5, the read handlers
    ''' overwrite it from machcurr, and the close handlers overwrite it from the system table. When
    ''' a lookup finds no row, it keeps whatever value it had last.
    ''' </summary>
    Dim Unpri As Double
    ''' <summary>
    ''' BBEE holds the month-range text written to bi1range. The key handlers blank it, and the read
    ''' handlers fill it from the machcurr column for the record month, or build a default when it
    ''' is still blank.
    ''' </summary>
    Dim BBEE As String
    ''' <summary>
    ''' LogTime and LogDay are rebuilt before every use as zero-padded HH:MM:SS and yyyy-MM-dd text.
    ''' Because of the padding, comparing them as plain strings gives the same order as comparing
    ''' the times and dates.
    ''' </summary>
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long                'RFIDCheckSum
    Dim myerror As Exception            'mypt錯誤卷標
    Dim PressSTOP As Integer            'PressStop Button
    Dim TransferMON As Integer          'Transfer Month
    Dim Kindno As Integer               '1 客人 2 工作人員
    Dim WinGiftConn As New Odbc.OdbcConnection      'DSN mcwin.dsn 連結 / DSN WinGIFT.DSN / DSN mcwin.dsn DSS7
    Dim WinGiftConnCom As Odbc.OdbcCommand          '執行指令 WinGiftConnCom
    Dim WinGiftStr As String                        '連結資料庫字串  WinGiftStr
    Dim rs As Odbc.OdbcDataReader                   '宣告讀取資料
    Dim rs1 As Odbc.OdbcDataReader                  '宣告讀取資料
    ''' <summary>
    ''' RfConn is recreated and closed for each database step. The read and close handlers exit at
    ''' once when its State is still Open, so a new step cannot start while an earlier one holds the
    ''' connection.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection           'RFIDreader.dsn 連結資料庫
    Dim RFConnCom As Odbc.OdbcCommand               '執行指令 RFConnCom
    Dim RFreaderStr As String                       '連結資料庫字串  RFreaderStr

    ''' <summary>
    ''' vLastDate is the business date worked out in Load. The forward-arrow handlers will not move
    ''' either side's date beyond it.
    ''' </summary>
    Dim vLastDate As String
    Dim NewRow As Boolean
    Dim Result As Microsoft.VisualBasic.MsgBoxResult                         'Store The Result
    ''' <summary>
    ''' vbQUITE is the only thing that lets dmoney_FormClosing allow a close. Only CloseX sets it to
    ''' True.
    ''' </summary>
    Dim vbQUITE As Boolean

    ''' <summary>
    ''' Port numbers come from the system table. A value of 0 or less makes every serial action on
    ''' that side stop with a COM PORT Error. KNoA and KNoB number the grid rows, and KindcoinA and
    ''' KindcoinB hold '' for silver or '*' for gold until a close writes them to kindcoin.
    ''' </summary>
    Dim COM_PortA As Integer
    Dim KindcoinA As String
    Dim KNoA As Integer
    Dim COM_PortB As Integer
    Dim KindcoinB As String
    Dim KNoB As Integer

    ''' <summary>
    ''' The busy flags are True while a handler owns the serial port. TimeDelay pumps messages, so
    ''' other clicks can run in the middle of a read. Each serial handler therefore exits at once
    ''' while its side's flag is set.
    ''' </summary>
    Dim coinReaderA As Boolean             'Coin Reader Open?
    Dim coinReaderB As Boolean             'Coin Reader Open?

    Dim RM As System.Resources.ResourceManager      'Defining your resource file
    Dim CI As System.Globalization.CultureInfo      'Defining language
    Dim vbFP As Font
    Dim vbHead As Font

    ''' <summary>
    ''' Cancels every close request unless vbQUITE is True. As a result the window closes only
    ''' through CloseX, which sets the flag and then calls Close. The title-bar close button and any
    ''' other close request are refused.
    ''' </summary>
    Private Sub dmoney_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If vbQUITE = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Applies tnmenu.vbFP to each Label and CheckBox directly inside px. Controls nested inside
    ''' child containers are not visited. The counter iCt indexes px.Controls in step with the For
    ''' Each, so each type check is made on the control currently being visited.
    ''' </summary>
    Sub Clearall(ByVal px As Control)   'px : 表單的名稱
        Dim iCt As Integer                      '計數
        Dim con As Object
        iCt = 0
        For Each con In px.Controls
            If TypeOf (px.Controls.Item(iCt)) Is Label Then
                px.Controls.Item(iCt).Font = tnmenu.vbFP
            End If
            If TypeOf (px.Controls.Item(iCt)) Is CheckBox Then
                px.Controls.Item(iCt).Font = tnmenu.vbFP
            End If
            iCt = iCt + 1
        Next
    End Sub
    ''' <summary>
    ''' The order of steps matters here. Language and defaults are set first. The business date is
    ''' worked out next, then the grids are refilled from open money rows, and only after that are
    ''' the COM ports read and the serial ports configured. The grids must be filled before the
    ''' previous meters are chosen, and the port settings must be in place before SetSrartA or
    ''' SetSrartB opens a port.
    ''' </summary>
    Private Sub dmoney_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim i1, con As Object
        Text = tnmenu.Button38.Text() '硬幣機"                           'Change Form Header
        RM = New System.Resources.ResourceManager("RENVODOR.dmoney", System.Reflection.Assembly.GetExecutingAssembly)
        ' Codes T, E and V, and any unknown code, each pick a culture, and E also sets Arial 9
        ' bold in vbFP and vbHead. Code C sets no culture here; instead, the loop at the end of
        ' Load converts label and button text to Simplified Chinese.
        Select Case tnmenu.Lang_X              'Change the Language by code
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                vbHead = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
            Case "V"
                CI = New System.Globalization.CultureInfo("vi")
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select
        vbQUITE = False
        TNdatea.Enabled = False
        ' Unless tnmenu.Edit_OK is 1, the date arrow buttons stay disabled, so the operator cannot
        ' change the recording date. The date boxes are disabled in every case.
        If tnmenu.Edit_OK <> 1 Then
            vdateupa.Enabled = False
            vdatedowna.Enabled = False
        End If
        TNdateb.Enabled = False
        If tnmenu.Edit_OK <> 1 Then
            vdateupb.Enabled = False
            vdatedownb.Enabled = False
        End If
        ' Side A starts as silver, with KindcoinA empty, and side B starts as gold, with KindcoinB
        ' set to '*'. These are the values the close handlers write to the kindcoin column unless
        ' changea or changeb toggles them first.
        KindcoinA = ""
        Kinda.Text = GetLang(tnmenu.Lang_X, "silvertoken")   '"銀幣代幣"   'Silver Coin"  'Kindno 1 : 銀幣 脫幣 '2 : 金幣是未脫幣
        Kinda.BackColor = Color.Silver
        KindcoinB = "*"
        Kindb.Text = GetLang(tnmenu.Lang_X, "goldtoken") '"金幣代幣"    'Gold Coin"         'Kindno 1 : 銀幣 脫幣 '2 : 金幣是未脫幣
        Kindb.BackColor = Color.Gold
        userid.Text = Wordback.WordShow.Text
        senddata = ""               'Send Data
        Kindno = 1
        MDBStr = tnmenu.MDB_Str     '連結資料庫字串 WinGiftStr  MDBStr
        WinGiftStr = tnmenu.WinGift_Str '連結資料庫字串 WinGiftStr  MDBStr
        RFreaderStr = tnmenu.RFreader_Str       '連結資料庫字串 WinGiftStr  MDBStr
        COM_PortA = 0
        COM_PortB = 0
        Unpri = 5
        ' Str puts a leading space before a positive number, and Trim removes it. Prefixing "00"
        ' and taking the rightmost two characters pads to two digits: hour 7 becomes " 7", then
        ' "7", then "007", and finally "07".
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Hour(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Minute(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & _
        Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Second(Microsoft.VisualBasic.TimeOfDay))), 2)
        ' The date is built the same way, with year first, so month 3 becomes "03" and the text is
        ' always 10 characters long. The length check in reada and readb depends on this.
        LogDay = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.Today))), 2) & "-" & _
         Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.Today))), 2)
        TNdatea.Text = LogDay           'TNdatea 插入表單選所日期用
        TNdateb.Text = LogDay
        ' Works out side A's business date from the time of day. When Time_HL is 0, a time earlier
        ' than tnmenu.Trans_Time belongs to the previous day; otherwise, a time later than
        ' Trans_Time belongs to the next day. Both are string comparisons, which order correctly
        ' only when Trans_Time uses the same zero-padded HH:MM:SS layout. For example, a LogTime
        ' of "02:15:00" against a Trans_Time of "06:00:00" with Time_HL 0 gives yesterday's date.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                TNdatea.Text = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & _
                    Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                TNdatea.Text = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & _
                    Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        ' Applies the same shift to side B, so both sides open on the same business date.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                TNdateb.Text = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))), 2) & "-" & _
                    Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                TNdateb.Text = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))), 2) & "-" & _
                    Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", 1, CDate(LogDay))))), 2)
            End If
        End If
        ' vLastDate is copied from side A only. Because both dates were shifted identically, it
        ' serves as the forward limit for both sides.
        vLastDate = TNdatea.Text
        RfConn = New Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
        RfConn.Open()
        KNoA = 0
        ' Open side-A rows are those with an empty overtime, cash '0', ban '0' and coinno ''. The
        ' rows are read in dataser order and each is inserted at row 0, so the newest row ends up
        ' at the top. Row 0 is therefore the last reading of the batch.
        SQL = "select * from money where overtime='' and cash='0' and ban='0' and coinno='' order by dataser "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader              '執行指令傳到rs
        Do While rs.Read = True
            KNoA = KNoA + 1
            Grid1.Rows.Insert(0, KNoA, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))
        Loop
        rs.Close()
        KNoB = 0
        ' Side B is reloaded the same way, filtered on coinno 'B' and placed into Grid2.
        SQL = "select * from money where overtime='' and cash='0' and ban='0' and coinno='B' order by dataser "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader              '執行指令傳到rs
        Do While rs.Read = True
            KNoB = KNoB + 1
            Grid2.Rows.Insert(0, KNoB, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))
        Loop
        rs.Close()
        ' Only the first system row is used. If the table has no row, both ports stay at 0: side A
        ' will then report a COM PORT error and side B will be disabled.
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader              '執行指令傳到rs
        If rs.Read Then                        '讀取資料表
            COM_PortA = rs("tncomport")
            COM_PortB = rs("tnbcomport")
        End If
        rs.Close()
        RfConn.Close()
        ' Port A is configured even when its number is 0, which gives the name "COM0". SetSrartA
        ' and the other handlers then refuse that side because COM_PortA is not positive.
        ReadCoinA.PortName = "COM" & COM_PortA
        ReadCoinA.BaudRate = 9600
        ReadCoinA.StopBits = StopBits.One
        ReadCoinA.DataBits = 8
        ReadCoinA.Parity = Parity.None
        coinReaderA = False
        ' The previous meter for side A is the endmeter in cell 5 of the top grid row, that is,
        ' the newest open reading; a batch whose latest row ended at 1350 resumes from 1350. When
        ' there are no open rows, SetSrartA reads the value from the reader instead.
        premetera.Text = 0
        If Grid1.Rows.Count <> 0 Then
            premetera.Text = Grid1.Rows(0).Cells(5).Value
        Else
            SetSrartA()
        End If
        ' A side B port of 0 disables CoinNOB and skips all of side B's setup, so ReadCoinB is
        ' never configured and premeterb is not set in Load.
        If COM_PortB = 0 Then
            CoinNOB.Enabled = False
        Else
            ReadCoinB.PortName = "COM" & COM_PortB
            ReadCoinB.BaudRate = 9600
            ReadCoinB.StopBits = StopBits.One
            ReadCoinB.DataBits = 8
            ReadCoinB.Parity = Parity.None
            coinReaderB = False
            premeterb.Text = 0
            If Grid2.Rows.Count <> 0 Then
                premeterb.Text = Grid2.Rows(0).Cells(5).Value
            Else
                SetSrartB()
            End If
        End If
        machida.Focus()
        If tnmenu.Lang_X = "C" Then
            I = 0
            For Each i1 In Me.Controls      '變簡體字
                If TypeOf Me.Controls.Item(I) Is Label Then
                    Me.Controls.Item(I).Text = StrConv(Me.Controls.Item(I).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Me.Controls.Item(I) Is Button Then
                    Me.Controls.Item(I).Text = StrConv(Me.Controls.Item(I).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Me.Controls.Item(I) Is GroupBox Then
                    exChangSimpLe(Me.Controls.Item(I))
                End If
                If TypeOf Me.Controls.Item(I) Is Panel Then
                    exChangSimpLe(Me.Controls.Item(I))
                End If
                I = I + 1
            Next
        End If

    End Sub
    ''' <summary>
    ''' Reads reader A's current meter into premetera without recording anything. The port is opened
    ''' only for a single R request and closed again, and the busy flag is cleared before the result
    ''' is used. When the grid is empty and the meter is not 0, it clicks Zeroa so the operator can
    ''' reset the meter. Zeroa would exit at once if the flag were still set or the port still open.
    ''' </summary>
    Private Sub SetSrartA()         '開始設定 A
        Dim Bstr As String
        If coinReaderA = True Then Exit Sub
        If COM_PortA <= 0 Then
            MsgBox("COM PORT Error", 0, "Error")
            Exit Sub
        End If
        Try
            ReadCoinA.Open()
        Catch myerror As Exception
            MsgBox("ComPort:Open A ,Error ", 0, myerror.Message)
            Exit Sub
        End Try
        coinReaderA = True
        Bstr = RdcoinA("R", ReadCoinA)
        ReadCoinA.Close()
        coinReaderA = False
        ' The Len > 6 test rejects an empty reply and also the five-character "Error" that RdcoinA
        ' returns on an exception. A three-byte reply such as "2,5,0," is six characters, so it is
        ' rejected as well.
        If Bstr <> "" And Len(Bstr) > 6 Then
            If EccChk(Bstr) <> "OK" Then
                MsgBox("傳輸有誤 A", 0, "Error")
                Exit Sub
            End If
            ' The meter value is taken from the reply with SelData and converted with HexDec. The
            ' comma prefix gives the reply the same shape that EccChk builds before it reads the
            ' fields.
            premetera.Text = Val(HexDec(SelData("H", "," & Bstr, 3, 3)))
            If Grid1.Rows.Count = 0 And Val(premetera.Text) <> 0 Then
                Zeroa.PerformClick()
            End If
        Else
            MsgBox("傳輸有誤 A", 0, "Error")
        End If
        Exit Sub

    End Sub
    ''' <summary>
    ''' Side-B counterpart of SetSrartA, using coinReaderB, ReadCoinB, premeterb and Zerob. It runs
    ''' only when COM_PortB is not 0, because Load skips side B otherwise.
    ''' </summary>
    Private Sub SetSrartB()         '開始設定 B
        Dim Bstr As String
        If coinReaderB = True Then Exit Sub
        If COM_PortB <= 0 Then
            MsgBox("COM PORT 設定有誤", 0, "Error")
            Exit Sub
        End If
        Try
            ReadCoinB.Open()
        Catch myerror As Exception
            MsgBox("ComPort:Open B,Error ", 0, myerror.Message)
            Exit Sub
        End Try
        coinReaderB = True
        Bstr = RdcoinB("R", ReadCoinB)
        ReadCoinB.Close()
        coinReaderB = False
        If Bstr <> "" And Len(Bstr) > 6 Then
            If EccChk(Bstr) <> "OK" Then
                MsgBox("傳輸有誤 B", 0, "Error")
                Exit Sub
            End If
            premeterb.Text = Val(HexDec(SelData("H", "," & Bstr, 3, 3)))
            If Grid2.Rows.Count = 0 And Val(premeterb.Text) <> 0 Then
                Zerob.PerformClick()
            End If
        Else
            MsgBox("傳輸有誤 B", 0, "Error")
        End If
        Exit Sub

    End Sub
    ''' <summary>
    ''' Checks a reply from RdcoinA or RdcoinB. The values SelData returns for fields 2 to 5 of the
    ''' comma-prefixed text are summed modulo 256 and compared with field 6. The function returns
    ''' the text "OK" or "NG", and callers test for "OK". For example, field values of 200, 100, 3
    ''' and 4 sum to 307, and 307 mod 256 is 51, so field 6 must equal 51.
    ''' </summary>
    Private Function EccChk(ByVal data As String) As String
        Dim ii As Integer               '設定數字整數型態
        Dim Chksum As Integer           'CheckSum
        data = "," & data
        Chksum = 0
        For ii = 2 To 5
            Chksum = Chksum + Val(SelData("A", data, ii, 1))
        Next
        Chksum = Chksum Mod 256
        If Val(SelData("A", data, 6, 1)) = Chksum Then
            Return "OK"
        Else
            Return "NG"
        End If
    End Function
    ''' <summary>
    ''' Sends one command to reader A and returns the reply as decimal byte values, each followed by
    ''' a comma, or "Error" if the write or read throws. ReadCoinA must already be open; this
    ''' function reads and writes that port directly and neither opens nor closes it.
    ''' </summary>
    Private Function RdcoinA(ByVal CMDstr As String, ByVal COM As SerialPort) As String      '取資料
        Dim Idh As Integer               '設定數字整數型態
        Dim Bt() As Byte
        Dim Bstr As String
        Dim num As Long                  'Number Of bytes received
        Dim X As Byte                    'Byte to Check If we Have valid data
        Dim XX As String
        Dim bdata(4) As Byte
        Dim data As String
        Dim Chksum As Integer            'CheckSum

        ' The frame text holds 2, 2 and the character code of the command letter: 82 for the 'R'
        ' used by the meter reads, and 67 for the 'C' used by the zero handlers.
        data = "2,2," & Asc(CMDstr)
        Chksum = 0
        For Idh = 0 To 2
            bdata(Idh) = SelData("A", "," & data, Idh + 1, 1)
        Next
        ' The checksum byte is bdata(1) plus bdata(2) modulo 256, leaving out bdata(0). With the
        ' frame values 2, 2 and 82 it comes to (2 + 82) mod 256 = 84; for 'C' it is 69. Only the
        ' first four of the five array slots are written to the port.
        For Idh = 1 To 2                    'RFID ID 值的 1-4 加總再 MOD 256 第5位元
            Chksum = Chksum + bdata(Idh)
        Next
        bdata(3) = Chksum Mod 256      'Simply Add Each Data Element
        XX = ""
        Try
            ReadCoinA.Write(bdata, 0, 4)
            ' Polls up to 20 times with a 50 ms wait before each check, so the reply is collected
            ' for at most about one second. The loop ends at the first check that finds nothing
            ' waiting. The reply must therefore start arriving within the first 50 ms, and a pause
            ' of that length between chunks ends it. For example, bytes 2, 5 and 0 arrive as
            ' "2,5,0,".
            For Idh = 1 To 20
                Call TimeDelay(50)              'Time Delay sec.ms For ESC
                If ReadCoinA.BytesToRead <= 0 Then Exit For
                Bt = New Byte(ReadCoinA.BytesToRead - 1) {}
                num = ReadCoinA.Read(Bt, 0, Bt.Length)
                If num = 0 Then Exit For
                For Each X In Bt
                    XX = XX & X.ToString & ","
                Next
            Next
            Bstr = XX
            Return Bstr          '秒數資料
        Catch myerror As Exception
            Return "Error"
        End Try
    End Function
    ''' <summary>
    ''' Identical to RdcoinA, except that it writes to and reads from ReadCoinB, which the caller
    ''' must already have opened.
    ''' </summary>
    Private Function RdcoinB(ByVal CMDstr As String, ByVal COM As SerialPort) As String      '取資料
        Dim Idh As Integer               '設定數字整數型態
        Dim Bt() As Byte
        Dim Bstr As String
        Dim num As Long                  'Number Of bytes received
        Dim X As Byte                    'Byte to Check If we Have valid data
        Dim XX As String
        Dim bdata(4) As Byte
        Dim data As String
        Dim Chksum As Integer            'CheckSum

        data = "2,2," & Asc(CMDstr)
        Chksum = 0
        For Idh = 0 To 2
            bdata(Idh) = SelData("A", "," & data, Idh + 1, 1)
        Next
        For Idh = 1 To 2                    'RFID ID 值的 1-4 加總再 MOD 256 第5位元
            Chksum = Chksum + bdata(Idh)
        Next
        bdata(3) = Chksum Mod 256      'Simply Add Each Data Element
        XX = ""
        Try
            ReadCoinB.Write(bdata, 0, 4)
            For Idh = 1 To 20
                Call TimeDelay(50)              'Time Delay sec.ms For ESC
                If ReadCoinB.BytesToRead <= 0 Then Exit For
                Bt = New Byte(ReadCoinB.BytesToRead - 1) {}
                num = ReadCoinB.Read(Bt, 0, Bt.Length)
                If num = 0 Then Exit For
                For Each X In Bt
                    XX = XX & X.ToString & ","
                Next
            Next
            Bstr = XX
            Return Bstr          '秒數資料
        Catch myerror As Exception
            Return "Error"
        End Try
    End Function
    ''' <summary>
    ''' Waits DT milliseconds while keeping the form responsive: each pass calls DoEvents and
    ''' compares Environment.TickCount with the starting value T. When TickCount wraps past its
    ''' largest value, the difference turns negative, and the start is reset so the wait carries on
    ''' from there. Because DoEvents lets other events run during the wait, the busy flags and
    ''' disabled buttons are what keep other serial handlers out.
    ''' </summary>
    Private Sub TimeDelay(ByVal DT As Long)
        Dim T As Integer            'Log Time
        T = System.Environment.TickCount
CheckAgain:
        Application.DoEvents()      '解除當機
        If CLng(System.Environment.TickCount) - T < 0 Then
            T = System.Environment.TickCount
        End If
        If CLng(System.Environment.TickCount) - T >= DT Then Exit Sub
        GoTo CheckAgain
    End Sub
    ''' <summary>
    ''' Moves side A's date forward one day, but only while it is earlier than vLastDate.
    ''' Zero-padded yyyy-MM-dd text compares correctly as a string, so a date equal to vLastDate
    ''' stays where it is.
    ''' </summary>
    Private Sub vdateupa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdateupa.Click
        If IsDate(TNdatea.Text) = True Then            '判斷是否為日期格式
            If TNdatea.Text >= vLastDate Then Exit Sub
            TNdatea.Text = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdatea.Text))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdatea.Text))))), 2) & "-" & _
                Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdatea.Text))))), 2)
        End If
    End Sub

    ''' <summary>
    ''' Moves side A's date back one day, with no lower limit. The result is rebuilt as zero-padded
    ''' yyyy-MM-dd text, so it still passes the 10-character check in reada.
    ''' </summary>
    Private Sub vdatedowna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdatedowna.Click
        If IsDate(TNdatea.Text) = True Then            '判斷是否為日期格式
            TNdatea.Text = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdatea.Text))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdatea.Text))))), 2) & "-" & _
                Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdatea.Text))))), 2)
        End If
    End Sub
    ''' <summary>
    ''' Side-B counterpart of vdateupa, limited by the same vLastDate.
    ''' </summary>
    Private Sub vdateupb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdateupb.Click
        If IsDate(TNdateb.Text) = True Then            '判斷是否為日期格式
            If TNdateb.Text >= vLastDate Then Exit Sub
            TNdateb.Text = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdateb.Text))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdateb.Text))))), 2) & "-" & _
                Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", 1, CDate(TNdateb.Text))))), 2)
        End If
    End Sub

    ''' <summary>
    ''' Moves TNdateb back one day, formatted the same way as in vdatedowna.
    ''' </summary>
    Private Sub vdatedownb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdatedownb.Click
        If IsDate(TNdatea.Text) = True Then            '判斷是否為日期格式
            TNdateb.Text = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdateb.Text))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdateb.Text))))), 2) & "-" & _
                Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.DateAdd("d", -1, CDate(TNdateb.Text))))), 2)
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, with No as the default button, toggles side A between gold ('*') and
    ''' silver (''), updating the label text and colour. The value is written only when closea
    ''' stamps the open batch, so it can be changed at any time before closing.
    ''' </summary>
    Private Sub changea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles changea.Click
        Result = MsgBox(GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = vbNo Then Exit Sub
        If KindcoinA = "*" Then
            Kinda.Text = GetLang(tnmenu.Lang_X, "silvertoken")  '"銀幣代幣"   'Silver Coin"  'Kindno 1 : 銀幣 脫幣 '2 : 金幣是未脫幣
            Kinda.BackColor = Color.Silver
            KindcoinA = ""
        Else
            Kinda.Text = GetLang(tnmenu.Lang_X, "goldtoken")  '"金幣代幣"    'Gold Coin"         'Kindno 1 : 銀幣 脫幣 '2 : 金幣是未脫幣
            Kinda.BackColor = Color.Gold
            KindcoinA = "*"
        End If
    End Sub
    ''' <summary>
    ''' Side-B counterpart of changea; KindcoinB is written by closeb.
    ''' </summary>
    Private Sub changeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles changeb.Click
        Result = MsgBox(GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLang(tnmenu.Lang_X, "swtoken"))
        If Result = vbNo Then Exit Sub
        If KindcoinB = "*" Then
            Kindb.Text = GetLang(tnmenu.Lang_X, "silvertoken")  '"銀幣"    'Silver Coin"  'Kindno 1 : 銀幣 脫幣 '2 : 金幣是未脫幣
            Kindb.BackColor = Color.Silver
            KindcoinB = ""
        Else
            Kindb.Text = GetLang(tnmenu.Lang_X, "goldtoken")  '"金幣"    'Gold Coin"  'Kindno 1 : 銀幣 脫幣 '2 : 金幣是未脫幣
            Kindb.BackColor = Color.Gold
            KindcoinB = "*"
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then sends the C command to reader A. It sets premetera to 0 only
    ''' when SelData finds "OK" in the reply; on any other reply the previous meter is kept and an
    ''' error is shown. The port stays open and coinReaderA stays set for the whole exchange, so
    ''' reada, SetSrartA and a second click on this button all exit at once meanwhile.
    ''' </summary>
    Private Sub Zeroa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zeroa.Click

        Dim Bstr As String
        If coinReaderA = True Then Exit Sub
        If COM_PortA <= 0 Then
            MsgBox("COM PORT Error", 0, "Error")
            Exit Sub
        End If
        Result = MsgBox(GetLang(tnmenu.Lang_X, "msgtoday") & TNdatea.Text & vbCrLf & vbCrLf & GetLang(tnmenu.Lang_X, "setzeroyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "碼錶B   歸0")
        If Result = vbNo Then machida.Focus() : Exit Sub
        Try
            ReadCoinA.Open()
        Catch Myerror As Exception
            MsgBox("ComPort:Open ,Error ", 0, Myerror.Message)
            machida.Focus() : Exit Sub
        End Try
        coinReaderA = True
        Bstr = RdcoinA("C", ReadCoinA)
        If SelData("C", Bstr, 3, 2) <> "OK" Then
            MsgBox(GetLang(tnmenu.Lang_X, "setzrrorerror"), 0, "Error") ' 設定歸零有誤。"
        Else
            premetera.Text = 0
        End If
        ReadCoinA.Close()
        coinReaderA = False
        machida.Focus()
    End Sub
    ''' <summary>
    ''' Side-B counterpart of Zeroa, resetting premeterb and returning focus to machidb.
    ''' </summary>
    Private Sub Zerob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zerob.Click

        Dim Bstr As String
        If coinReaderB = True Then Exit Sub
        If COM_PortB <= 0 Then
            MsgBox("COM PORT Error", 0, "Error")
            Exit Sub
        End If
        Result = MsgBox(GetLang(tnmenu.Lang_X, "msgtoday") & TNdateb.Text & vbCrLf & vbCrLf & GetLang(tnmenu.Lang_X, "setzeroyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "碼錶B   歸0")
        If Result = vbNo Then machidb.Focus() : Exit Sub
        Try
            ReadCoinB.Open()
        Catch Myerror As Exception
            MsgBox("ComPort:Open ,Error ", 0, Myerror.Message)
            machidb.Focus() : Exit Sub
        End Try
        coinReaderB = True
        Bstr = RdcoinB("C", ReadCoinB)
        If SelData("C", Bstr, 3, 2) <> "OK" Then
            MsgBox(GetLang(tnmenu.Lang_X, "setzrrorerror"), 0, "Error") ' 設定歸零有誤。"
        Else
            premeterb.Text = 0
        End If
        ReadCoinB.Close()
        coinReaderB = False
        machidb.Focus()

    End Sub
    ''' <summary>
    ''' Records one reading for side A: it validates the machine and date, reads the meter, and
    ''' computes the coin count against premetera. It then looks up the unit price and month range
    ''' in machcurr, inserts a money row with coinno '', and shows that row at the top of Grid1. The
    ''' read button is disabled and coinReaderA is set just before the port opens. Every later exit
    ''' path re-enables the button and clears the flag.
    ''' </summary>
    Private Sub reada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reada.Click
        Dim newmeter As Long
        Dim oldmeter As Long
        Dim SubMeter As Long
        Dim Idh As Integer
        Dim Bstr As String
        Dim ii As Integer               '設定數字整數型態

        ' Exits without a message if RfConn is still open, so a reading cannot start while another
        ' database step holds the connection.
        If RfConn.State = ConnectionState.Open Then Exit Sub       '判斷資料庫是否為開啟狀態 ConnectionState.Open
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Hour(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Minute(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & _
        Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Second(Microsoft.VisualBasic.TimeOfDay))), 2)
        LogDay = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.Today))), 2) & "-" & _
         Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.Today))), 2)

        If coinReaderA = True Then Exit Sub
        If Trim(machinea.Text) = "" Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgmacherror"), 0, "Error") '機台名稱...
            Exit Sub
        End If
        If Trim(machida.Text) = "" Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgmachiderror"), 0, "Error") '"機台代碼...
            Exit Sub
        End If

        ' TNdatea must be exactly 10 characters long and contain no spaces. The yyyy-MM-dd text
        ' that Load builds passes. A value that carries a time part, or is padded with spaces, is
        ' rejected before IsDate is tried.
        ii = 0
        For Idh = 1 To Len(TNdatea.Text)
            If Mid(TNdatea.Text, Idh, 1) = Microsoft.VisualBasic.Space(1) Then ii = 1
        Next
        If Len(TNdatea.Text) <> 10 Or ii = 1 Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error") '日期有誤
            Exit Sub
        End If
        If IsDate(TNdatea.Text) = False Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error") ' 日期有誤
            Exit Sub
        End If
        If COM_PortA <= 0 Then
            MsgBox("COM PORT Error", 0, "Error")
            Exit Sub
        End If
        reada.Enabled = False   '暫停執行 
        coinReaderA = True
        Try
            ReadCoinA.Open()
        Catch Myerror As Exception
            MsgBox("ComPort:Open ,Error ", 0, Myerror.Message)
            reada.Enabled = True : coinReaderA = False : Exit Sub
        End Try
        Bstr = RdcoinA("R", ReadCoinA)
        ReadCoinA.Close()
        ' A reply that is empty, is "Error", or fails EccChk stops the reading before anything is
        ' written. The button and flag are restored on each of these paths.
        If Bstr <> "" And Len(Bstr) > 6 Then
            If EccChk(Bstr) <> "OK" Then
                MsgBox(GetLang(tnmenu.Lang_X, "msgtranserror"), 0, "Error")
                coinReaderA = False : reada.Enabled = True
                Exit Sub
            End If
            newmeter = Val(HexDec(SelData("H", "," & Bstr, 3, 3)))
        Else
            MsgBox(GetLang(tnmenu.Lang_X, "msgtranserror"), 0, "Error")
            reada.Enabled = True
            coinReaderA = False
            Exit Sub
        End If

        ' A meter equal to premetera means no coins were counted, and the reading is refused. A
        ' lower meter gives a negative SubMeter and is refused with the same message. For example,
        ' a previous meter of 1200 and a new one of 1350 give a SubMeter of 150, stored as
        ' begmeter 1200, endmeter 1350 and coinqty 150.
        If newmeter = Val(premetera.Text) Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgsamemeter"), 0, "Error")
            reada.Enabled = True
            coinReaderA = False
            Exit Sub
        Else
            oldmeter = Val(premetera.Text)
        End If
        SubMeter = newmeter - oldmeter
        If SubMeter < 0 Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgsamemeter"), 0, "Error")
            reada.Enabled = True
            coinReaderA = False
            Exit Sub
        End If

        ' Any database error closes RfConn, shows the message, and restores the button and flag.
        ' Grid1 and premetera are then left unchanged, so the same reading can be retried.
        Try
        RfConn = New Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
        RfConn.Open()
        ' The lookup uses the typed machnoa and machsera boxes, while the insert below writes the
        ' machno1, machine1, machser1 and machfl1 values filled in by the key handlers.
        SQL = "Select * from machcurr where machno=? and machser=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("machno", machnoa.Text)
        RFConnCom.Parameters.AddWithValue("machser", machsera.Text)
        rs = RFConnCom.ExecuteReader              '執行指令傳到rs
        If rs.Read Then                        '讀取資料表
            Unpri = rs("unpri")
            ' Month minus 1 selects one of the twelve month columns. A March date gives Month 3,
            ' which is case 2, so BBEE comes from bd1m3.
            Select Case Month(CDate(TNdatea.Text)) - 1
                Case 0
                    BBEE = rs("bd1m1")
                Case 1
                    BBEE = rs("bd1m2")
                Case 2
                    BBEE = rs("bd1m3")
                Case 3
                    BBEE = rs("bd1m4")
                Case 4
                    BBEE = rs("bd1m5")
                Case 5
                    BBEE = rs("bd1m6")
                Case 6
                    BBEE = rs("bd1m7")
                Case 7
                    BBEE = rs("bd1m8")
                Case 8
                    BBEE = rs("bd1m9")
                Case 9
                    BBEE = rs("bd1m10")
                Case 10
                    BBEE = rs("bd1m11")
                Case 11
                    BBEE = rs("bd1m12")
            End Select
        End If
        rs.Close()
        ' A price of 0 falls back to 5. If machcurr has no matching row, neither Unpri nor BBEE is
        ' changed here, so they keep the values from the last lookup or from Load.
        If Unpri = 0 Then Unpri = 5
        ' A blank month range defaults to "01" followed by the two-digit value Last_Date gives for
        ' the record date. For example, if Last_Date returns 31, the range becomes "0131".
        If Trim(BBEE) = "" Then
            BBEE = "01" & Microsoft.VisualBasic.Right("00" & Trim(Last_Date(CDate(TNdatea.Text))), 2)
        End If
        ' The fixed values cash '0', ban '0' and coinno '' put the new row in the open side-A set
        ' that Load reloads and closea closes. Overtime is not written here; closea fills it in.
        SQL = "insert into money (vdate,vtime,machno,machine,begmeter,endmeter,coinqty,userid,machid,machser,machfl,unpri,bi1range,cash,ban,coinno) values (?,?,?,?,?,?,?,?,?,?,?,?,?,'0','0','')"     '新增資料到 Money (WinGift) 資料表
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        ' OdbcCommand binds '?' markers by position, not by name, so these AddWithValue calls must
        ' stay in the same order as the column list.
        RFConnCom.Parameters.AddWithValue("vdate", TNdatea.Text)
        RFConnCom.Parameters.AddWithValue("vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("machno", machno1.Text)
        RFConnCom.Parameters.AddWithValue("machine", machine1.Text)
        RFConnCom.Parameters.AddWithValue("begmeter", oldmeter)
        RFConnCom.Parameters.AddWithValue("endmeter", newmeter)
        RFConnCom.Parameters.AddWithValue("coinqty", SubMeter)
        RFConnCom.Parameters.AddWithValue("userid", userid.Text)
        RFConnCom.Parameters.AddWithValue("machid", machida.Text)
        RFConnCom.Parameters.AddWithValue("machser", machser1.Text)
        RFConnCom.Parameters.AddWithValue("machfl", machfl1.Text)
        RFConnCom.Parameters.AddWithValue("unpri", Unpri)
        RFConnCom.Parameters.AddWithValue("bi1range", BBEE)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        Catch Myerror As Exception
            RfConn.Close()
            MsgBox(Myerror.Message, 0, "Error")
            reada.Enabled = True : coinReaderA = False : Exit Sub
        End Try

        ' The new row goes to the top of Grid1, matching the order Load uses. premetera becomes
        ' the new meter so the next reading counts from it. The input boxes are then cleared for
        ' the next machine.
        KNoA = KNoA + 1
        Grid1.Rows.Insert(0, KNoA, TNdatea.Text, machno1.Text, machine1.Text, machser1.Text, newmeter, SubMeter, LogDay & " " & LogTime, machida.Text, oldmeter, machfl1.Text)
        premetera.Text = newmeter
        machida.Text = ""
        machnoa.Text = ""
        machinea.Text = ""
        machsera.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
        coinReaderA = False
        reada.Enabled = True
        machida.Focus()
    End Sub
    ''' <summary>
    ''' On Enter, looks up the machine code in machcurr and fills the name and the machno1 and
    ''' machine1 values, then moves focus to machsera. An unknown code clears the side-A boxes.
    ''' Every key, including Enter, then goes through the upper-casing step at the end.
    ''' </summary>
    Private Sub machnoA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machnoa.KeyPress
        If Asc(e.KeyChar) = 13 Then      'keypress is the enter key
            Kindno = 1
            machinea.Text = ""
            machsera.Text = ""
            RfConn = New Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
            RfConn.Open()
            BBEE = ""
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machnoa.Text)
            rs = RFConnCom.ExecuteReader              '執行指令傳到rs
            If rs.Read Then                        '讀取資料表
                machinea.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                machsera.Focus()
            Else
                machnoa.Text = ""
                machinea.Text = ""
                machsera.Text = ""
                MsgBox("無此機台代碼", 0, "Error")
            End If
            rs.Close()
            RfConn.Close()
        End If
        ' Letters a to z (codes 97 to 122) become A to Z by subtracting 32. For example, 'b' (98)
        ' becomes 'B' (66), so codes are always entered in upper case.
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' On Enter, after checking the date, looks up the code and serial pair in machcurr and fills
    ''' machida along with the machno1, machine1, machser1 and machfl1 values that reada writes.
    ''' BBEE is blanked so the next reading takes the month range from this machine rather than the
    ''' previous one.
    ''' </summary>
    Private Sub machsera_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machsera.KeyPress
        If Asc(e.KeyChar) = 13 Then      'keypress is the enter key
            If IsDate(TNdatea.Text) = False Then
                MsgBox("日期有誤", 0, "Error")
                Exit Sub
            End If
            Kindno = 1
            BBEE = ""
            machinea.Text = ""
            RfConn = New Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
            RfConn.Open()
            SQL = "Select * from machcurr where machno=? and machser=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machnoa.Text)
            RFConnCom.Parameters.AddWithValue("machser", machsera.Text)
            rs = RFConnCom.ExecuteReader              '執行指令傳到rs
            If rs.Read Then                        '讀取資料表
                machinea.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                machida.Text = rs("machid")
                machser1.Text = rs("machser")
                machfl1.Text = rs("machfl")
                machsera.Focus()
            Else
                machno1.Text = ""
                machine1.Text = ""
                machsera.Text = ""
                MsgBox("無此機台序號", 0, "Error")
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub
    ''' <summary>
    ''' Side-B counterpart of reada. It applies the same checks and arithmetic using premeterb,
    ''' ReadCoinB and TNdateb, inserts the row with coinno 'B', and shows it in Grid2. coinReaderB
    ''' and the readb button are restored on every path.
    ''' </summary>
    Private Sub readb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles readb.Click
        Dim newmeter As Long
        Dim oldmeter As Long
        Dim SubMeter As Long
        Dim Idh As Integer
        Dim Bstr As String
        Dim ii As Integer               '設定數字整數型態

        If RfConn.State = ConnectionState.Open Then Exit Sub       '判斷資料庫是否為開啟狀態 ConnectionState.Open
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Hour(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Minute(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & _
        Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Second(Microsoft.VisualBasic.TimeOfDay))), 2)
        LogDay = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.Today))), 2) & "-" & _
         Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.Today))), 2)

        If coinReaderB = True Then Exit Sub
        If Trim(machineb.Text) = "" Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgmacherror"), 0, "Error") '機台名稱...
            Exit Sub
        End If
        If Trim(machidb.Text) = "" Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgmachiderror"), 0, "Error") '"機台代碼...
            Exit Sub
        End If

        ii = 0
        For Idh = 1 To Len(TNdateb.Text)
            If Mid(TNdateb.Text, Idh, 1) = Microsoft.VisualBasic.Space(1) Then ii = 1
        Next
        If Len(TNdateb.Text) <> 10 Or ii = 1 Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error") '日期有誤
            Exit Sub
        End If
        If IsDate(TNdateb.Text) = False Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error") ' 日期有誤
            Exit Sub
        End If
        If COM_PortB <= 0 Then
            MsgBox("COM PORT Error", 0, "Error")
            Exit Sub
        End If
        readb.Enabled = False       '暫停執行
        coinReaderB = True
        Try
            ReadCoinB.Open()
        Catch Myerror As Exception
            MsgBox("ComPort:Open ,Error ", 0, Myerror.Message)
            readb.Enabled = True : coinReaderB = False : Exit Sub
        End Try
        Bstr = RdcoinB("R", ReadCoinB)
        ReadCoinB.Close()
        If Bstr <> "" And Len(Bstr) > 6 Then
            If EccChk(Bstr) <> "OK" Then
                MsgBox(GetLang(tnmenu.Lang_X, "msgtranserror"), 0, "Error")
                coinReaderB = False : readb.Enabled = True
                Exit Sub
            End If
            newmeter = Val(HexDec(SelData("H", "," & Bstr, 3, 3)))
        Else
            MsgBox(GetLang(tnmenu.Lang_X, "msgtranserror"), 0, "Error")
            readb.Enabled = True
            coinReaderB = False
            Exit Sub
        End If

        If newmeter = Val(premeterb.Text) Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgsamemeter"), 0, "Error")
            readb.Enabled = True
            coinReaderB = False
            Exit Sub
        Else
            oldmeter = Val(premeterb.Text)
        End If
        SubMeter = newmeter - oldmeter

        If SubMeter < 0 Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgsamemeter"), 0, "Error")
            readb.Enabled = True
            coinReaderB = False
            Exit Sub
        End If

        Try
        RfConn = New Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
        RfConn.Open()
        SQL = "Select * from machcurr where machno=? and machser=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("machno", machnob.Text)
        RFConnCom.Parameters.AddWithValue("machser", machserb.Text)
        rs = RFConnCom.ExecuteReader              '執行指令傳到rs
        If rs.Read Then                        '讀取資料表
            Unpri = rs("unpri")
            Select Case Month(CDate(TNdateb.Text)) - 1
                Case 0
                    BBEE = rs("bd1m1")
                Case 1
                    BBEE = rs("bd1m2")
                Case 2
                    BBEE = rs("bd1m3")
                Case 3
                    BBEE = rs("bd1m4")
                Case 4
                    BBEE = rs("bd1m5")
                Case 5
                    BBEE = rs("bd1m6")
                Case 6
                    BBEE = rs("bd1m7")
                Case 7
                    BBEE = rs("bd1m8")
                Case 8
                    BBEE = rs("bd1m9")
                Case 9
                    BBEE = rs("bd1m10")
                Case 10
                    BBEE = rs("bd1m11")
                Case 11
                    BBEE = rs("bd1m12")
            End Select
        End If
        rs.Close()
        If Unpri = 0 Then Unpri = 5
        If Trim(BBEE) = "" Then
            BBEE = "01" & Microsoft.VisualBasic.Right("00" & Trim(Last_Date(CDate(TNdateb.Text))), 2)
        End If
        ' coinno 'B' ties the new row to side B, so only Load's side-B query and closeb pick it
        ' up.
        SQL = "insert into money (vdate,vtime,machno,machine,begmeter,endmeter,coinqty,userid,machid,machser,machfl,unpri,bi1range,cash,ban,coinno) values (?,?,?,?,?,?,?,?,?,?,?,?,?,'0','0','B')"     '新增資料到 Money (WinGift) 資料表
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", TNdateb.Text)
        RFConnCom.Parameters.AddWithValue("vtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("machno", machno2.Text)
        RFConnCom.Parameters.AddWithValue("machine", machine2.Text)
        RFConnCom.Parameters.AddWithValue("begmeter", oldmeter)
        RFConnCom.Parameters.AddWithValue("endmeter", newmeter)
        RFConnCom.Parameters.AddWithValue("coinqty", SubMeter)
        RFConnCom.Parameters.AddWithValue("userid", userid.Text)
        RFConnCom.Parameters.AddWithValue("machid", machidb.Text)
        RFConnCom.Parameters.AddWithValue("machser", machser2.Text)
        RFConnCom.Parameters.AddWithValue("machfl", machfl2.Text)
        RFConnCom.Parameters.AddWithValue("unpri", Unpri)
        RFConnCom.Parameters.AddWithValue("bi1range", BBEE)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        Catch Myerror As Exception
            RfConn.Close()
            MsgBox(Myerror.Message, 0, "Error")
            readb.Enabled = True : coinReaderB = False : Exit Sub
        End Try

        KNoB = KNoB + 1
        Grid2.Rows.Insert(0, KNoB, TNdateb.Text, machno2.Text, machine2.Text, machser2.Text, newmeter, SubMeter, LogDay & " " & LogTime, machidb.Text, oldmeter, machfl2.Text)
        premeterb.Text = newmeter
        machidb.Text = ""
        machnob.Text = ""
        machineb.Text = ""
        machserb.Text = ""
        machno2.Text = ""
        machine2.Text = ""
        machser2.Text = ""
        machfl2.Text = ""
        coinReaderB = False
        readb.Enabled = True
        machidb.Focus()

    End Sub
    ''' <summary>
    ''' Side-B counterpart of machnoA_KeyPress, filling machno2 and machine2 and moving focus to
    ''' machserb.
    ''' </summary>
    Private Sub machnob_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machnob.KeyPress
        If Asc(e.KeyChar) = 13 Then      'keypress is the enter key
            Kindno = 1
            machineb.Text = ""
            machserb.Text = ""
            RfConn = New Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
            RfConn.Open()
            BBEE = ""
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machnob.Text)
            rs = RFConnCom.ExecuteReader              '執行指令傳到rs
            If rs.Read Then                        '讀取資料表
                machineb.Text = rs("machine")
                machno2.Text = rs("machno")
                machine2.Text = rs("machine")
                machserb.Focus()
            Else
                machnob.Text = ""
                machineb.Text = ""
                machserb.Text = ""
                MsgBox(GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error") '無此機台代碼
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub
    ''' <summary>
    ''' Side-B counterpart of machsera_KeyPress, filling machidb and the machno2, machine2, machser2
    ''' and machfl2 values that readb writes.
    ''' </summary>
    Private Sub machserb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machserb.KeyPress
        If Asc(e.KeyChar) = 13 Then      'keypress is the enter key
            If IsDate(TNdateb.Text) = False Then
                MsgBox("日期有誤", 0, "Error")
                Exit Sub
            End If
            Kindno = 1
            BBEE = ""
            machineb.Text = ""
            RfConn = New Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
            RfConn.Open()
            SQL = "Select * from machcurr where machno=? and machser=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machnob.Text)
            RFConnCom.Parameters.AddWithValue("machser", machserb.Text)
            rs = RFConnCom.ExecuteReader              '執行指令傳到rs
            If rs.Read Then                        '讀取資料表
                machineb.Text = rs("machine")
                machno2.Text = rs("machno")
                machine2.Text = rs("machine")
                machidb.Text = rs("machid")
                machser2.Text = rs("machser")
                machfl2.Text = rs("machfl")
                machserb.Focus()
            Else
                machno2.Text = ""
                machine2.Text = ""
                machserb.Text = ""
                MsgBox(GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error") '無此機台代碼
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub
    ''' <summary>
    ''' Closes the open side-A batch. After confirmation, it takes the current unit price from the
    ''' system table and stamps every open side-A row with the close time, KindcoinA, that price and
    ''' the TNdatea date. Stamping overtime removes these rows from the set that Load reloads.
    ''' SetSrartA runs while Grid1 still has rows, so it only refreshes premetera and never offers
    ''' to zero the meter. After that the grid and KNoA are reset.
    ''' </summary>
    Private Sub closea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles closea.Click
        ' Nothing is closed when Grid1 is empty, even if matching rows exist in the table.
        If Grid1.Rows.Count = 0 Then Exit Sub      '是否有資料
        If RfConn.State = ConnectionState.Open Then Exit Sub       '判斷資料庫是否為開啟狀態 ConnectionState.Open
        Result = MsgBox(GetLang(tnmenu.Lang_X, "closedatayesno") & Kinda.Text, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "End")
        If Result = vbNo Then
            Exit Sub
        End If
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Hour(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Minute(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & _
        Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Second(Microsoft.VisualBasic.TimeOfDay))), 2)
        LogDay = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.Today))), 2) & "-" & _
         Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.Today))), 2)
        RfConn = New Data.Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
        RfConn.Open()
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader              '執行指令傳到rs
        If rs.Read Then                        '讀取資料表
            Unpri = rs("unpri")
        End If
        rs.Close()
        ' The update replaces each row's unpri from machcurr with the system price, and replaces
        ' each row's vdate with TNdatea, for every open side-A row in one statement.
        SQL = "update money set overtime=?,kindcoin=?,unpri=?,vdate=? where overtime='' and cash='0' and ban='0' and coinno=''"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("overtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("kindcoin", KindcoinA)
        RFConnCom.Parameters.AddWithValue("unpri", Unpri)
        RFConnCom.Parameters.AddWithValue("vdate", TNdatea.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        SetSrartA()
        Grid1.Rows.Clear()
        KNoA = 0
        machida.Focus()

    End Sub
    ''' <summary>
    ''' Side-B counterpart of closea, stamping the open coinno 'B' rows with KindcoinB and TNdateb,
    ''' then refreshing premeterb and clearing Grid2.
    ''' </summary>
    Private Sub closeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles closeb.Click
        If Grid2.Rows.Count = 0 Then Exit Sub      '是否有資料
        If RfConn.State = ConnectionState.Open Then Exit Sub       '判斷資料庫是否為開啟狀態 ConnectionState.Open
        Result = MsgBox(GetLang(tnmenu.Lang_X, "closedatayesno") & Kindb.Text, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "End")
        If Result = vbNo Then
            Exit Sub
        End If
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Hour(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Minute(Microsoft.VisualBasic.TimeOfDay))), 2) & ":" & _
        Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Second(Microsoft.VisualBasic.TimeOfDay))), 2)
        LogDay = Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Year(Microsoft.VisualBasic.Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Month(Microsoft.VisualBasic.Today))), 2) & "-" & _
         Microsoft.VisualBasic.Right("00" & Trim(Microsoft.VisualBasic.Str(Microsoft.VisualBasic.Day(Microsoft.VisualBasic.Today))), 2)
        RfConn = New Data.Odbc.OdbcConnection(RFreaderStr)         '開啟資料庫
        RfConn.Open()
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader              '執行指令傳到rs
        If rs.Read Then                        '讀取資料表
            Unpri = rs("unpri")
        End If
        rs.Close()
        SQL = "update money set overtime=?,kindcoin=?,unpri=?,vdate=? where overtime='' and cash='0' and ban='0' and coinno='B'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("overtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("kindcoin", KindcoinB)
        RFConnCom.Parameters.AddWithValue("unpri", Unpri)
        RFConnCom.Parameters.AddWithValue("vdate", TNdateb.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        SetSrartB()
        Grid2.Rows.Clear()
        KNoB = 0
        machidb.Focus()
    End Sub
    ''' <summary>
    ''' On Enter, finds the trimmed machine id in column 2 of tnmenu.Mach_NO and fills both the
    ''' visible boxes and the machno1, machine1, machser1 and machfl1 values from the first matching
    ''' row. A name box that is still empty afterwards means no row matched, so the id is cleared
    ''' for retyping.
    ''' </summary>
    Private Sub machida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machida.KeyPress
        If Asc(e.KeyChar) = 13 Then      'keypress is the enter key
            machida.Text = Trim(machida.Text)
            If machida.Text = "" Then
                Exit Sub
            End If
            machnoa.Text = ""                       '機台代號
            machinea.Text = ""                      '機台名稱
            machsera.Text = ""                      '機台序號
            machno1.Text = ""                       '機台代號
            machine1.Text = ""                      '機台名稱
            machfl1.Text = ""                       '分店位置
            machser1.Text = ""                      '機台序號機台
            ' DoEvents on each pass keeps the form responsive while a long table is scanned. The
            ' loop stops at the first row whose trimmed id equals the input.
            For I As Integer = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                Application.DoEvents()                      '-- 解除當機
                If Trim(tnmenu.Mach_NO(I, 2)) = machida.Text Then
                    machinea.Text = tnmenu.Mach_NO(I, 1)       '機台名稱
                    machnoa.Text = tnmenu.Mach_NO(I, 0)        '機台代號
                    machno1.Text = tnmenu.Mach_NO(I, 0)        '機台代號
                    machine1.Text = tnmenu.Mach_NO(I, 1)       '機台名稱
                    machser1.Text = tnmenu.Mach_NO(I, 3)       '機台序號機台
                    machfl1.Text = tnmenu.Mach_NO(I, 4)        '分店位置
                    machsera.Text = machser1.Text
                    Exit For                                '-- 跳出迴圈
                End If
            Next I
            If machinea.Text = "" Then
                MsgBox(GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error") ' 無此機台代碼
                machida.Text = ""
                machida.Focus()
            End If
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If

    End Sub
    ''' <summary>
    ''' Side-B counterpart of machida_KeyPress, searching the same tnmenu.Mach_NO table.
    ''' </summary>
    Private Sub machidb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machidb.KeyPress
        If Asc(e.KeyChar) = 13 Then      'keypress is the enter key
            machidb.Text = Trim(machidb.Text)
            If machidb.Text = "" Then
                Exit Sub
            End If
            machnob.Text = ""                       '機台代號
            machineb.Text = ""                      '機台名稱
            machserb.Text = ""                      '機台序號
            machno2.Text = ""                       '機台代號
            machine2.Text = ""                      '機台名稱
            machfl2.Text = ""                       '分店位置
            machser2.Text = ""                      '機台序號
            For I As Integer = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                Application.DoEvents()                      '-- 解除當機
                If Trim(tnmenu.Mach_NO(I, 2)) = machidb.Text Then
                    machineb.Text = tnmenu.Mach_NO(I, 1)       '機台名稱
                    machnob.Text = tnmenu.Mach_NO(I, 0)        '機台代號
                    machno2.Text = tnmenu.Mach_NO(I, 0)       '機台代號
                    machine2.Text = tnmenu.Mach_NO(I, 1)     '機台名稱
                    machser2.Text = tnmenu.Mach_NO(I, 3)       '機台序號機台
                    machfl2.Text = tnmenu.Mach_NO(I, 4)          '分店位置
                    machserb.Text = machser2.Text
                    Exit For                                '-- 跳出迴圈
                End If
            Next I
            If machineb.Text = "" Then
                MsgBox(GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error") ' 無此機台代碼
                machidb.Text = ""
                machidb.Focus()
            End If
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If

    End Sub
    ''' <summary>
    ''' Clicking the code box clears side A's machine fields so a new machine is entered from
    ''' scratch. machsera keeps its text.
    ''' </summary>
    Private Sub machnoa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles machnoa.Click
        Kindno = 1
        machnoa.Text = ""
        machinea.Text = ""
        machida.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machfl1.Text = ""
        machser1.Text = ""
    End Sub
    ''' <summary>
    ''' Same clearing as machnoa_Click, triggered by clicking the id box.
    ''' </summary>
    Private Sub machida_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles machida.Click
        Kindno = 1
        machnoa.Text = ""
        machinea.Text = ""
        machida.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machfl1.Text = ""
        machser1.Text = ""
    End Sub
    ''' <summary>
    ''' Side-B counterpart of machnoa_Click.
    ''' </summary>
    Private Sub machnob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles machnob.Click
        Kindno = 1
        machnob.Text = ""
        machineb.Text = ""
        machidb.Text = ""
        machno2.Text = ""
        machine2.Text = ""
        machfl2.Text = ""
        machser2.Text = ""
    End Sub
    ''' <summary>
    ''' Side-B counterpart of machida_Click.
    ''' </summary>
    Private Sub machidb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles machidb.Click
        Kindno = 1
        machnob.Text = ""
        machineb.Text = ""
        machidb.Text = ""
        machno2.Text = ""
        machine2.Text = ""
        machfl2.Text = ""
        machser2.Text = ""
    End Sub

    ''' <summary>
    ''' Asks before quitting only when either grid still has open rows. Either way, those rows stay
    ''' open in the money table and Load shows them again next time. vbQUITE is set to True before
    ''' Close so that dmoney_FormClosing lets the close through.
    ''' </summary>
    Private Sub CloseX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseX.Click
        If Grid1.Rows.Count <> 0 Or Grid2.Rows.Count <> 0 Then
            Result = MsgBox(GetLang(tnmenu.Lang_X, "exityesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "END")
            If Result = vbYes Then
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
    Private Sub CoinNOA_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CoinNOA.Enter

    End Sub
End Class
