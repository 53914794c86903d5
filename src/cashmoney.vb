' Records cash collections from coin machines. It reads a meter over a serial port, turns the
' meter difference into a coin count, and stores each reading as a row of the ODBC "money" table
' while also listing it in Grid1. At load the form fills the grid with the open rows (cash='1',
' empty overtime), and the top row's end meter becomes premeter, the baseline for the next read.
' Machines are picked by id, by number and serial, or from a keypad list built from
' tnmenu.Mach_NO, and Kindno selects what the shared keypad and edit box act on. Closing the batch
' stamps overtime on all open rows, re-reads the meter and clears the grid. The form itself only
' closes after vbQUITE is set.
Imports System.Data.Odbc
Imports System.IO.Ports

Public Class cashmoney
    Dim RM As System.Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    ''' <summary>
    ''' True while SetSrart or Button1 hold ReadCoin open for a command. Each of them returns at
    ''' once if it is already set, so the two never issue overlapping meter commands.
    ''' </summary>
    Dim coinReader As Boolean
    Dim MDBConn As New OleDb.OleDbConnection
    Dim MDBCom As OleDb.OleDbCommand
    Dim Mrs As OleDb.OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    ''' <summary>
    ''' Unpri is the coin unit price used as the divisor when a meter difference becomes a coin
    ''' count. Load, the system table, machcurr rows and column 5 of tnmenu.Mach_NO all overwrite
    ''' it. LogTime and LogDay hold the current clock as HH:MM:SS and YYYY-MM-DD, refreshed by each
    ''' handler that writes a timestamp. BBEE holds the bi1range value for the next insert.
    ''' </summary>
    Dim Unpri As Double, BBEE As String, LogTime As String, LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Mode flag for the shared keypad and edit box. 0 is date entry, 1 is machine-number lookup,
    ''' and 2 is editing a grid cell through TextBox1. 3 is set after an id entry or a finished
    ''' keypad lookup, and it makes Button3 refuse to open the keypad.
    ''' </summary>
    Dim Kindno As Integer
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim rs1 As Odbc.OdbcDataReader
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    ''' <summary>
    ''' COM_Port is kept as text but compared numerically. It stays "0" unless the system table
    ''' supplies tncomport, and any value of 0 or below blocks every meter read. KNo numbers the
    ''' grid rows and is reset whenever the grid is cleared.
    ''' </summary>
    Dim COM_Port As String, Kindcoin As String, KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    ''' <summary>
    ''' vbQUITE must be True before Me.Close for FormClosing to let the form close. vLastDate is the
    ''' batch date computed at Load and is the upper limit for vdateup.
    ''' </summary>
    Dim vbQUITE As Boolean, vLastDate As String
    Private Sub cashmoney_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        machid.Focus()
    End Sub
    ''' <summary>
    ''' Cancels every close request, including the window's own close box, unless a handler has set
    ''' vbQUITE first.
    ''' </summary>
    Private Sub cashmoney_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If vbQUITE Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Gives tnmenu.vbFP to the labels and check boxes directly inside px; nested containers are
    ''' not visited. The counter cv walks px.Controls by index alongside the For Each, so both refer
    ''' to the same child.
    ''' </summary>
    Sub Clearall(ByVal px As Control)
        Dim cv As Integer = 0, cpx As Object
        For Each cpx In px.Controls
            If TypeOf px.Controls(cv) Is Label Then
                px.Controls(cv).Font = tnmenu.vbFP
            End If
            If TypeOf px.Controls(cv) Is CheckBox Then
                px.Controls(cv).Font = tnmenu.vbFP
            End If
            cv = cv + 1
        Next
    End Sub
    ''' <summary>
    ''' Sets up the language, the batch date, the open rows of the current cash batch and the serial
    ''' port settings. When no open rows exist, it then reads the starting meter from the device.
    ''' </summary>
    Private Sub cashmoney_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tempx As Object, sx As Integer
        'Language
        RM = New System.Resources.ResourceManager("RENVODOR.cashmoney", System.Reflection.Assembly.GetExecutingAssembly())
        Me.Text = tnmenu.Button7.Text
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
        Button7.Enabled = False
        TNdate.Enabled = False
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        vbQUITE = False
        Kindcoin = ""
        Kind.BackColor = Color.Silver
        userid.Text = Wordback.WordShow.Text
        senddata = ""
        Kindno = 1
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0
        Unpri = 5
        cashno.Text = 1
        ' Each part is zero-padded to two digits, so plain string comparison of HH:MM:SS values
        ' orders them by time, which the re-date check below relies on.
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        TNdate.Text = LogDay
        'Re-date
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                TNdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(LogDay))))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(DateAdd("d", -1, CDate(LogDay))))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(LogDay))))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                TNdate.Text = Trim(Str(Year(DateAdd("d", +1, CDate(LogDay))))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(DateAdd("d", +1, CDate(LogDay))))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", +1, CDate(LogDay))))), 2)
            End If
        End If
        vLastDate = TNdate.Text
        '-----------------------------
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        KNo = 0
        SQL = "select * from money where overtime='' and cash='1' order by dataser "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        ' Each row is inserted at index 0, so the grid is newest-first and row 0 ends up holding
        ' the last row by dataser. The columns are 0 row number, 1 vdate, 2 machno, 3 machine, 4
        ' machser, 5 endmeter, 6 coinqty, 7 vtime, 8 machid, 9 begmeter and 10 machfl.
        Do While rs.Read
            KNo = KNo + 1
            Grid1.Rows.Insert(0, KNo, rs!vdate, rs!machno, rs!machine, rs!machser, rs!endmeter, rs!coinqty, rs!vtime, rs!machid, rs!begmeter, rs!machfl)
        Loop
        rs.Close()
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        ' Only the first row of the system table is used. Without one, the port stays "0" and
        ' Unpri keeps its default of 5.
        If rs.Read Then
            COM_Port = rs!tncomport
            Unpri = rs!unpri
        End If
        rs.Close()
        RfConn.Close()
        coinprice.Text = Unpri
        ' The port is only configured here; each meter command opens it and closes it around a
        ' single exchange.
        ReadCoin.PortName = "COM" + COM_Port
        ReadCoin.BaudRate = 9600
        ReadCoin.StopBits = StopBits.One
        ReadCoin.DataBits = 8
        ReadCoin.Parity = Parity.None
        coinReader = False
        machid.Focus()
        premeter.Text = 0
        ' An open batch continues from its latest end meter. With no open rows the meter is read
        ' from the device instead, which may prompt to zero it.
        If Grid1.Rows.Count <> 0 Then
            premeter.Text = Grid1.Rows(0).Cells(5).Value
        Else
            Call SetSrart()
        End If
        machid.Focus()
        ' For language C, labels and buttons directly on the form are converted with StrConv,
        ' while group boxes and panels are handed to exChangSimpLe.
        If tnmenu.Lang_X = "C" Then
            sx = 0
            For Each tempx In Me.Controls
                If TypeOf Me.Controls(sx) Is Label Then Me.Controls(sx).Text = StrConv(Me.Controls(sx).Text, vbSimplifiedChinese, 2052)
                If TypeOf Me.Controls(sx) Is Button Then Me.Controls(sx).Text = StrConv(Me.Controls(sx).Text, vbSimplifiedChinese, 2052)
                If TypeOf Me.Controls(sx) Is GroupBox Then Call exChangSimpLe(Me.Controls(sx))
                If TypeOf Me.Controls(sx) Is Panel Then Call exChangSimpLe(Me.Controls(sx))
                sx = sx + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Reads the current meter, checks it against premeter and converts the difference to a coin
    ''' count. It then inserts one money row for the selected machine. Every failure re-enables
    ''' readmeter and stops before any database write.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim KWHL1 As Long, KWHL2 As Long, KWHLs As Long, Round As Integer, NewRow As Boolean
        ' Leave while the shared connection is still held by another handler.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        If NewRow Then Exit Sub
        If Trim(machine.Text) = "" Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        If Trim(machid.Text) = "" Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        'Check Date
        Round = 0
        For X = 1 To Len(TNdate.Text)
            If Mid(TNdate.Text, X, 1) = Space(1) Then
                Round = 1
            End If
        Next
        If Len(TNdate.Text) <> 10 Or Round = 1 Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        If Not IsDate(TNdate.Text) Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        'Open Coin Port
        If COM_Port <= 0 Then
            MsgBox("COM PORT Error", MsgBoxStyle.OkOnly, "Error")
        Else
            Dim RecDATA As String
            readmeter.Enabled = False
            NewRow = True
            Try
                ReadCoin.Open()
            Catch ex As Exception
                MsgBox("ComPort:Open ,Error ", , ex.Message)
                readmeter.Enabled = True
                NewRow = False
                Exit Sub
            End Try
            '------------------------
            RecDATA = Rdcoin("R", ReadCoin)
            '-----------------------
            ReadCoin.Close()
            ' A reply must be longer than six characters. The "Error" text that Rdcoin returns on
            ' an exception is five characters long, so it lands in the transfer-error branch along
            ' with an empty reply.
            If RecDATA <> "" And Len(RecDATA) > 6 Then
                If Not EccChk(RecDATA) = "OK" Then
                    MsgBox("Checksum Error", MsgBoxStyle.OkOnly, "Error")
                    NewRow = False
                    readmeter.Enabled = True
                    Exit Sub
                Else
                    KWHL1 = Val(HexDec(SelData("H", "," + RecDATA, 3, 3)))
                End If
            Else
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgtranserror") + RecDATA, MsgBoxStyle.OkOnly, "Error")
                readmeter.Enabled = True
                NewRow = False
                Exit Sub
            End If
            ' The new reading must be strictly greater than premeter; an equal reading and a lower
            ' one both show the same-meter message.
            If KWHL1 = Val(premeter.Text) Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgsamemeter"), MsgBoxStyle.OkOnly, "Error")
                readmeter.Enabled = True
                NewRow = False
                Exit Sub
            End If
            KWHL2 = Val(premeter.Text)
            KWHLs = KWHL1 - KWHL2
            If KWHLs < 0 Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgsamemeter"), MsgBoxStyle.OkOnly, "Error")
                readmeter.Enabled = True
                NewRow = False
                Exit Sub
            End If
            ' A zero price is replaced so that the Mod and the division below never divide by
            ' zero.
            If Unpri = 0 Then Unpri = 5
            ' The meter difference times the cashno multiplier must split evenly into units of
            ' Unpri. A difference of 10 with cashno 5 and Unpri 5 gives 50 Mod 5 = 0, so 10 coins
            ' are recorded. A difference of 12 with cashno 1 and Unpri 5 gives 12 Mod 5 = 2, and
            ' the read is rejected.
            If (KWHLs * cashno.Text) Mod Unpri <> 0 Then
                MsgBox("the QTY of coins is wrong", MsgBoxStyle.OkOnly, "Error")
                readmeter.Enabled = True
                NewRow = False
                Exit Sub
            Else
                KWHLs = Int(KWHLs * cashno.Text / Unpri)
            End If
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=? and machser=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("@machser", machserno.Text)
            rs = RFConnCom.ExecuteReader
            ' The bi1range value comes from whichever of the machcurr columns bd1m1 to bd1m12
            ' matches the month of the batch date, not the month of today.
            If rs.Read Then
                Select Case Month(CDate(Me.TNdate.Text))
                    Case 1
                        BBEE = rs!bd1m1
                    Case 2
                        BBEE = rs!bd1m2
                    Case 3
                        BBEE = rs!bd1m3
                    Case 4
                        BBEE = rs!bd1m4
                    Case 5
                        BBEE = rs!bd1m5
                    Case 6
                        BBEE = rs!bd1m6
                    Case 7
                        BBEE = rs!bd1m7
                    Case 8
                        BBEE = rs!bd1m8
                    Case 9
                        BBEE = rs!bd1m9
                    Case 10
                        BBEE = rs!bd1m10
                    Case 11
                        BBEE = rs!bd1m11
                    Case 12
                        BBEE = rs!bd1m12
                End Select
            End If
            rs.Close()
            ' With no machcurr row or a blank month column, bi1range falls back to "01" followed
            ' by the two-digit, zero-padded result of Last_Date for the batch date.
            If Trim(BBEE) = "" Then BBEE = "01" + Microsoft.VisualBasic.Right("00" + Trim(Last_Date(CDate(Me.TNdate.Text))), 2)
            '-------<2009/07/28 >
            SQL = "insert into money (vdate,vtime,machno,machine,begmeter,endmeter,coinqty,userid,machid,machser,machfl,unpri,bi1range,cash,ban) values (" _
            & "?,?" _
            & ",?,'" & tTransfer(machine.Text) _
            & "',?" _
            & ",?,?,'" & tTransfer(userid.Text) & "','" & tTransfer(machid.Text) & "','" & tTransfer(machser.Text) & "','" & tTransfer(machfl.Text) & "',?,?,'1','0')"
            ' OdbcCommand binds "?" markers by position, not by the names given. The AddWithValue
            ' calls must therefore stay in the order vdate, vtime, machno, begmeter, endmeter,
            ' coinqty, unpri, bi1range, which is the order of the markers in the SQL. The row is
            ' written with cash '1' and ban '0'.
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", TNdate.Text)
            ' vtime stores the real clock date and time, while vdate stores the batch date. The
            ' grid editors later use vtime to find this row again.
            RFConnCom.Parameters.AddWithValue("@vtime", LogDay & " " & LogTime)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("@begmeter", CStr(KWHL2))
            RFConnCom.Parameters.AddWithValue("@endmeter", CStr(KWHL1))
            RFConnCom.Parameters.AddWithValue("@coinqty", CStr(KWHLs))
            RFConnCom.Parameters.AddWithValue("@unpri", CStr(Unpri))
            RFConnCom.Parameters.AddWithValue("@bi1range", BBEE & "")
            RFConnCom.ExecuteNonQuery()
            RfConn.Close()
            KNo = KNo + 1
            ' The new row goes on top with the same column layout as at Load. Its end meter
            ' becomes premeter, the baseline for the next read.
            Grid1.Rows.Insert(0, KNo, TNdate.Text, machno.Text, machine.Text, machser.Text, KWHL1, KWHLs, LogDay + " " + LogTime, machid.Text, KWHL2, machfl.Text)
            premeter.Text = KWHL1
            ' Clearing the machine fields forces a fresh machine selection before the next read,
            ' since empty machine or machid text is rejected at the top.
            machid.Text = "" : machno.Text = "" : machine.Text = "" : machno1.Text = "" : machine1.Text = "" : machser.Text = "" : machserno.Text = "" : machfl.Text = ""
            NewRow = False
            readmeter.Enabled = True
            machid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the keypad panel, prompting for a YYYYMMDD date when Kindno is 0 and for a machine
    ''' number otherwise. In mode 3 it clears the staged pick and leaves the panel closed.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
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
    ''' Applies the keypad entry according to Kindno. Mode 0 takes a date and mode 1 takes a list
    ''' pick. Any other mode does a machcurr lookup, and mode 2 also rewrites the money row being
    ''' edited.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Panel1.Visible = False
        If Kindno = 0 Then
            tencum.Text = Trim(tencum.Text)
            ' Only an eight-digit entry is accepted. Its characters 1–4, 5–6 and 7–8 are joined
            ' with hyphens as year, month and day for the IsDate check, and then eddate reassigns
            ' the open rows.
            If Len(tencum.Text) = 8 Then
                LogDay = Mid(tencum.Text, 1, 4) + "-" + Mid(tencum.Text, 5, 2) + "-" + Mid(tencum.Text, 7, 2)
                If Not IsDate(LogDay) Then
                    MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If
                TNdate.Text = tencum.Text
                Call eddate()
            Else
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If
        Else
            machno.Text = tencum.Text
            ' Mode 1 only copies the machine picked from MachList into the form and exits without
            ' touching the database; without a pick, machid1 is empty and nothing changes. Unpri
            ' takes column 5 of the last Mach_NO row whose column 2 matches the picked id, or
            ' stays 5 if none does.
            If Kindno = 1 Then
                If machid1.Text = "" Then Exit Sub
                machno1.Text = machno.Text
                machine1.Text = machine.Text
                machid.Text = machid1.Text
                machser.Text = machser1.Text
                machfl.Text = machfl1.Text
                machserno.Text = machser1.Text
                Unpri = 5
                For X = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                    Application.DoEvents()
                    If Trim(tnmenu.Mach_NO(X, 2)) = machid1.Text Then
                        Unpri = Val(tnmenu.Mach_NO(X, 5))
                    End If
                Next
                Exit Sub
            Else
                machid.Text = "" : machine.Text = "" : machser.Text = "" : machfl.Text = ""
            End If
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs!machine
                machno1.Text = rs!machno
                machine1.Text = rs!machine
                Unpri = rs!unpri
                ' The money row is found by the vtime in grid column 7, limited to rows whose
                ' coinno is empty. The grid's machno and machine cells are then updated to match.
                If Kindno = 2 Then
                    TextBox1.Text = tencum.Text
                    SQL = "update money set machno=?,machine='" & tTransfer(rs!machine) & "' where vtime=? and coinno='' "
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs!machine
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
            ' Setting mode 3 after a lookup makes Button3 ignore further clicks until another
            ' handler changes Kindno.
            Kindno = 3
        End If
    End Sub

    ''' <summary>
    ''' Each digit key appends its caption to tencum and refreshes the machine list;
    ''' tencum_TextChanged caps the entry at eight characters.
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
    ''' Removes the last character and refreshes the list; an empty entry is left alone.
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then
            Exit Sub
        Else
            tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
            MachnoList()
        End If

    End Sub

    ''' <summary>
    ''' Clears the keypad entry and the staged list pick, so chok in mode 1 will then exit without
    ''' changes.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""
    End Sub

    ''' <summary>
    ''' Starts a fresh machine-number entry in mode 1 and blanks every machine field, including the
    ''' staged pick.
    ''' </summary>
    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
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

    ''' <summary>
    ''' On Enter, looks up the typed machine number in machcurr and moves focus to the serial box
    ''' when found. Lower-case letters a to z are upper-cased by subtracting 32 from the character
    ''' code, as the other key handlers here also do.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Kindno = 1
            machine.Text = "" : machserno.Text = ""
            machid.Text = ""
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open() : BBEE = ""
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs!machine
                machno1.Text = rs!machno
                machine1.Text = rs!machine
                machserno.Focus()
            Else
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    ''' <summary>
    ''' On Enter, looks up number plus serial in machcurr and fills every machine field and Unpri
    ''' from the row. An empty serial defaults to "01". A failed lookup blanks the id, so the next
    ''' read is rejected until a machine is chosen again.
    ''' </summary>
    Private Sub machserno_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machserno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If Not IsDate(TNdate.Text) Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
            Kindno = 1 : BBEE = ""
            machine.Text = ""
            If machserno.Text = "" Then machserno.Text = "01"
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=? and machser=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("@machser", machserno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs!machine
                machno1.Text = rs!machno
                machine1.Text = rs!machine
                machid.Text = rs!machid
                machid1.Text = rs!machid
                machser.Text = rs!machser
                machfl.Text = rs!machfl
                Unpri = rs!unpri
                machserno.Focus()
            Else
                machno1.Text = "" : machine1.Text = "" : machserno.Text = "" : machid.Text = "" : machid1.Text = ""
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    End Sub

    ''' <summary>
    ''' Cancels the keypad or the cell editor; a pending grid edit drops back to mode 1.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Kindno = 2 Then Kindno = 1
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    Private Sub TNdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TNdate.Click
        Kindno = 0
    End Sub

    ''' <summary>
    ''' Caps the keypad entry at eight characters. Truncating the text fires this handler again, and
    ''' that second call exits because the length is then 8.
    ''' </summary>
    Private Sub tencum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tencum.TextChanged
        If Kindno = 0 Then
            If Len(tencum.Text) > 8 Then
                tencum.Text = Mid(tencum.Text, 1, 8)
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "setzrrorerror"), MsgBoxStyle.OkOnly, "Error")
            Else
                Exit Sub
            End If
        Else
            If Len(tencum.Text) > 8 Then
                tencum.Text = Mid(tencum.Text, 1, 8)
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), MsgBoxStyle.OkOnly, "Error")
            Else : Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' After a confirmation that defaults to No, sends the "C" command to the device. premeter is
    ''' reset to 0 only when SelData reports "OK" for the reply. coinReader shields the exchange
    ''' from SetSrart.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim RecDATA As String
        If coinReader Then Exit Sub
        If COM_Port <= 0 Then MsgBox("COM PORT Error", MsgBoxStyle.OkOnly, "Error") : Exit Sub
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgtoday") + TNdate.Text + vbNewLine + vbNewLine + GetLanguage.GetLang(tnmenu.Lang_X, "setzeroyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "setzero"))
        If Result = MsgBoxResult.No Then
            machid.Focus() : Exit Sub
        End If
        Try
            ReadCoin.Open()
        Catch ex As Exception
            MsgBox("ComPort:Open ,Error ", , ex.Message)
            machid.Focus()
            Exit Sub
        End Try
        coinReader = True
        RecDATA = Rdcoin("C", ReadCoin)
        '----------------------------------
        If SelData("C", RecDATA, 3, 2) <> "OK" Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "setzrrorerror"), MsgBoxStyle.OkOnly, "Error")
        Else
            premeter.Text = 0
        End If
        ReadCoin.Close() : coinReader = False
        machid.Focus()
    End Sub

    ''' <summary>
    ''' Closes the current cash batch. Every open cash row is stamped with the current time as
    ''' overtime, along with Kindcoin, the unit price from the system table and the batch date. The
    ''' meter is then read again as the next baseline.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Grid1.Rows.Count = 0 Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "closedatayesno") + Kind.Text, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "End")
        If Result = MsgBoxResult.No Then Exit Sub
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        'Read Money Rate
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            Unpri = rs!unpri
        End If
        rs.Close()
        'Update Data
        SQL = "update money set overtime=?,kindcoin=?,unpri=?,vdate=? where overtime='' and cash='1'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@overtime", LogDay & " " & LogTime)
        RFConnCom.Parameters.AddWithValue("@kindcoin", Kindcoin & "")
        RFConnCom.Parameters.AddWithValue("@unpri", CStr(Unpri))
        RFConnCom.Parameters.AddWithValue("@vdate", TNdate.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' SetSrart runs while Grid1 still holds the closed rows, so it only sets premeter and
        ' never raises the zero prompt here.
        Call SetSrart()
        Grid1.Rows.Clear()
        KNo = 0
        ' Yes keeps the form open for a new batch; No sets vbQUITE and closes it.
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
    ''' Rebuilds the grid in the same newest-first order as Load and restarts KNo from 1, after
    ''' reassigning the open rows to the date now in TNdate.
    ''' </summary>
    Private Sub eddate()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Moves every open cash row to the new batch date, then reloads the grid from the same set.
        SQL = "update money set vdate=? where overtime='' and cash='1'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", TNdate.Text)
        RFConnCom.ExecuteNonQuery()
        SQL = "select * from money where overtime='' and cash='1' order by dataser "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Grid1.Rows.Clear()
        KNo = 0
        Do While rs.Read
            KNo = KNo + 1
            Grid1.Rows.Insert(0, KNo, rs!vdate, rs!machno, rs!machine, rs!machser, rs!endmeter, rs!coinqty, rs!vtime, rs!machid, rs!begmeter, rs!machfl)

        Loop
        rs.Close()
        RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), , GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
    End Sub
    ''' <summary>
    ''' Switches to date entry and opens the keypad by raising Button3's click.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        Kindno = 0
        Button3.PerformClick()
    End Sub

    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click
    End Sub

    ''' <summary>
    ''' Enter commits the cell editor. In column 2 it looks up the new machine number and copies its
    ''' machine, machser, machid and machfl values into both the money row and the grid. In column 4
    ''' it looks up the row's number with the new serial. The row is found by its vtime in column 7,
    ''' limited to rows whose coinno is empty.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Nothing is changed while RfConn is still open.
            If RfConn.State = ConnectionState.Open Then Exit Sub
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 2
                    machine.Text = ""
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update money set machno=?,machine='" & tTransfer(rs!machine) & "',machid=?,machser=?,machfl=? where vtime=? and coinno=''"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@machid", rs!machid & "")
                        RFConnCom.Parameters.AddWithValue("@machser", rs!machser & "")
                        RFConnCom.Parameters.AddWithValue("@machfl", rs!machfl & "")
                        RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs!machine
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = rs!machser
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value = rs!machid
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs!machfl
                    Else : MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
                Case 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=? and machser=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value & "")
                    RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update money set machid=?,machser=?,machfl=? where vtime=? and coinno=''"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machid", rs!machid & "")
                        RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@machfl", rs!machfl & "")
                        RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value = rs!machid
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs!machfl
                    Else : MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
            End Select
            ' For any column, the editor closes afterwards and the mode returns to 1.
            Kindno = 1
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Other keys are upper-cased; in column 1 only the digits 0 to 9 and backspace (code
            ' 8) pass through.
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then
                Else : e.KeyChar = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens TextBox1 over the double-clicked cell, but only for column 2 (machno) or column 4
    ''' (machser) and only when no edit is already open. The cell rectangle is relative to the grid,
    ''' so the grid's own position is added to place the box on the form. The grid stays disabled
    ''' until the edit ends.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim MyX As System.Drawing.Rectangle, PX As Integer, PY As Integer
        If Grid1.Rows.Count = 0 Then Exit Sub
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 2 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            Kindno = 2
            MyX = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            PX = MyX.Left + Grid1.Left
            MyX = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            PY = MyX.Top + Grid1.Top

            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = PY
            TextBox1.Left = PX
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Adds the values SelData returns for fields 2 to 5 of the comma-prefixed reply and keeps the
    ''' sum modulo 256. It returns "OK" only when field 6 equals that sum, otherwise "NG". For
    ''' example, fields totalling 260 give 260 Mod 256 = 4, so field 6 must be 4.
    ''' </summary>
    Function EccChk(ByVal data As String) As String
        Dim i As Integer, Chksum As Integer
        data = "," + data
        Chksum = 0
        i = 2
        Do Until i > 5
            Chksum = Chksum + Val(SelData("A", data, i, 1))
            i = i + 1
        Loop
        Chksum = Chksum Mod 256
        If Val(SelData("A", data, 6, 1)) = Chksum Then
            Return "OK"
        Else : Return "NG"
        End If
    End Function
    ''' <summary>
    ''' Sends one command frame and collects the reply as decimal byte values, each followed by a
    ''' comma. It returns an empty string when nothing arrives and "Error" when the port throws.
    ''' </summary>
    Private Function Rdcoin(ByVal CMDstr As String, ByVal COM As SerialPort) As String
        Dim tByte As Long, BUF As Byte()
        Dim WriteData(4) As Byte, SendData As String, OutDATA As String, Chksum As Integer
        Dim temp As Byte
        ' The frame is four bytes. The first three are taken field by field from this text through
        ' SelData, and the fourth is the sum of bytes 1 and 2 modulo 256. For "R", Asc gives 82,
        ' so with byte 1 equal to 2 the checksum byte is 84.
        SendData = "2,2," & Asc(CMDstr)
        Chksum = 0
        For X = 0 To 2
            WriteData(X) = SelData("A", "," + SendData, X + 1, 1)
        Next
        For X = 1 To 2
            Chksum = Chksum + WriteData(X)
        Next
        WriteData(3) = Chksum Mod 256
        OutDATA = ""
        Try
            ReadCoin.Write(WriteData, 0, 4)
            ' Polls up to 20 times, waiting 50 ms before each check, and stops at the first check
            ' that finds no pending bytes. The whole reply must therefore arrive without a gap
            ' longer than one wait, and the longest wait is about one second.
            For i = 1 To 20
                Call TimeDelay(50) '<2015/08/04 200->50 >
                If ReadCoin.BytesToRead <= 0 Then Exit For
                ReDim BUF(ReadCoin.BytesToRead - 1)
                tByte = ReadCoin.Read(BUF, 0, BUF.Length)
                If tByte = 0 Then Exit For
                For Each temp In BUF
                    OutDATA = OutDATA + temp.ToString + ","
                Next
            Next
            Return OutDATA
        Catch ex As Exception
            Return "Error"
        End Try
    End Function
    ''' <summary>
    ''' Waits DT milliseconds while keeping the UI responsive through DoEvents. If TickCount wraps
    ''' to a lower value, the start is reset, so the wait restarts rather than ending at once or
    ''' never ending.
    ''' </summary>
    Private Sub TimeDelay(ByVal DT As Long)
        Dim Tstart As Integer
        Tstart = Environment.TickCount
        Do
            Application.DoEvents()
            If CLng(Environment.TickCount) - Tstart < 0 Then Tstart = Environment.TickCount
            If CLng(Environment.TickCount) - Tstart >= DT Then Exit Sub
        Loop
    End Sub
    ''' <summary>
    ''' Reads the meter into premeter as the baseline for the next collection. When the grid is
    ''' empty and the meter is not zero, it raises Button1, which asks whether to zero the device.
    ''' </summary>
    Private Sub SetSrart()
        Dim KWHL As String
        If coinReader Then Exit Sub
        If COM_Port <= 0 Then MsgBox("COM PORT Error", MsgBoxStyle.OkOnly, "Error") : Exit Sub
        Try
            ReadCoin.Open()
        Catch ex As Exception
            MsgBox("ComPort:Open ,Error ", , ex.Message)
            Exit Sub
        End Try
        coinReader = True
        KWHL = Rdcoin("R", ReadCoin)
        ReadCoin.Close() : coinReader = False
        ' Uses the same reply checks as Button2: the reply must be more than six characters long
        ' and must pass the EccChk sum.
        If KWHL <> "" And Len(KWHL) > 6 Then
            If Not EccChk(KWHL) = "OK" Then
                MsgBox("Checksum Error", MsgBoxStyle.OkOnly, "Error")
            Else
                premeter.Text = Val(HexDec(SelData("H", "," + KWHL, 3, 3)))
                If Grid1.Rows.Count = 0 And Val(premeter.Text) <> 0 Then Button1.PerformClick()
            End If
        Else : MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgtranserror") + KWHL, MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub

    ''' <summary>
    ''' Refills MachList with every Mach_NO entry whose number begins with the keypad text, clearing
    ''' the staged pick first. Date mode and an empty entry leave the list as it is.
    ''' </summary>
    Private Sub MachnoList()
        Dim x As Integer
        tencum.Text = Trim(tencum.Text)
        machser1.Text = ""
        machfl1.Text = ""
        machid1.Text = ""
        machserno.Text = ""
        If Kindno = 0 Or tencum.Text = "" Then Exit Sub
        MachList.Items.Clear()
        For x = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
            Application.DoEvents()
            If Mid(tnmenu.Mach_NO(x, 0), 1, Len(tencum.Text)) = tencum.Text Then
                ' Each item uses fixed widths that MachList_Click slices back apart. The number is
                ' in characters 1–8, then "#" at 9, the serial at 10–12, the name at 13–62, "#" at
                ' 63, machfl at 64–66, "#" at 67 and the id at 68–78. Changing a width here means
                ' changing the Mid offsets there.
                MachList.Items.Add(Mid(tnmenu.Mach_NO(x, 0) + Space(8), 1, 8) + "#" + Mid(tnmenu.Mach_NO(x, 3) + Space(3), 1, 3) + Mid(tnmenu.Mach_NO(x, 1) + Space(50), 1, 50) + "#" + Mid(tnmenu.Mach_NO(x, 4) + Space(3), 1, 3) + "#" + Mid(tnmenu.Mach_NO(x, 2) + Space(11), 1, 11))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stages the picked machine in the "1"-suffixed fields and shows its price in Label16. Unpri
    ''' comes from the first Mach_NO row with the same id. The pick takes effect only when chok is
    ''' pressed in mode 1.
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.Click
        Dim X As Integer
        Label16.Text = 0
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        machser1.Text = Trim(Mid(MachList.SelectedItem, 10, 3))
        machfl1.Text = Trim(Mid(MachList.SelectedItem, 64, 3))
        machid1.Text = Trim(Mid(MachList.SelectedItem, 68, 11))
        machine.Text = Trim(Mid(MachList.SelectedItem, 13, 50))
        For X = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
            Application.DoEvents()
            If Trim(tnmenu.Mach_NO(X, 2)) = machid1.Text Then
                Unpri = Val(tnmenu.Mach_NO(X, 5))
                Label16.Text = Unpri
                Exit For
            End If
        Next

    End Sub

    Private Sub machine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.Click
        Kindno = 1
    End Sub

    ''' <summary>
    ''' Re-reads the meter on demand to refresh premeter.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call SetSrart()
    End Sub

    ''' <summary>
    ''' Steps the batch date forward one day but never past vLastDate. YYYY-MM-DD text sorts in date
    ''' order, so the string comparison holds.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If IsDate(TNdate.Text) Then
            If TNdate.Text >= vLastDate Then Exit Sub
            TNdate.Text = Trim(Str(Year(DateAdd("d", +1, CDate(TNdate.Text))))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(DateAdd("d", +1, CDate(TNdate.Text))))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", +1, CDate(TNdate.Text))))), 2)
        End If

    End Sub
    ''' <summary>
    ''' Steps the batch date back one day, with no lower limit.
    ''' </summary>
    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If IsDate(TNdate.Text) Then
            TNdate.Text = Trim(Str(Year(DateAdd("d", -1, CDate(TNdate.Text))))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(DateAdd("d", -1, CDate(TNdate.Text))))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(TNdate.Text))))), 2)
        End If
    End Sub

    ''' <summary>
    ''' Starts a fresh id entry in mode 3 and blanks the machine fields.
    ''' </summary>
    Private Sub machid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machid.Click
        Kindno = 3
        machno.Text = "" : machine.Text = "" : machno1.Text = "" : machine1.Text = "" : machid.Text = "" : machfl.Text = "" : machser.Text = ""
    End Sub

    ''' <summary>
    ''' On Enter, finds the id in column 2 of tnmenu.Mach_NO and stops at the first match. The
    ''' number comes from column 0, the name from 1, the serial from 3, machfl from 4 and Unpri from
    ''' 5. With no match, machine stays empty and the id is rejected. In date mode Enter does
    ''' nothing here.
    ''' </summary>
    Private Sub machid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machid.KeyPress
        If Asc(e.KeyChar) = 13 Then
            machid.Text = Trim(machid.Text)
            If Kindno = 0 Or machid.Text = "" Then Exit Sub
            Kindno = 3
            machno.Text = "" : machine.Text = "" : machno1.Text = "" : machine1.Text = "" : machfl.Text = "" : machser.Text = "" : machserno.Text = ""
            For X = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                Application.DoEvents()
                If Trim(tnmenu.Mach_NO(X, 2)) = machid.Text Then
                    machid.Text = Trim(tnmenu.Mach_NO(X, 2))
                    machine.Text = tnmenu.Mach_NO(X, 1)
                    machno.Text = tnmenu.Mach_NO(X, 0)
                    machno1.Text = tnmenu.Mach_NO(X, 0)
                    machine1.Text = tnmenu.Mach_NO(X, 1)
                    machser.Text = tnmenu.Mach_NO(X, 3)
                    machfl.Text = tnmenu.Mach_NO(X, 4)
                    Unpri = Val(tnmenu.Mach_NO(X, 5))
                    machserno.Text = machser.Text

                    userid.Focus()
                    Exit For
                End If
            Next

            If machine.Text = "" Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), MsgBoxStyle.OkOnly, "Error")
                machid.Text = ""
                machid.Focus()
                Exit Sub
            End If
        Else
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' With rows still open, asks before closing, defaulting to No; with an empty grid it closes
    ''' straight away. Both close paths set vbQUITE so FormClosing lets the close through.
    ''' </summary>
    Private Sub CloseX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseX.Click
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

    Private Sub readmeter_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles readmeter.Enter

    End Sub

    ''' <summary>
    ''' cashd1, cashd5 and cashd10 set the multiplier 1, 5 or 10 that Button2 applies to the meter
    ''' difference before dividing by Unpri.
    ''' </summary>
    Private Sub cashd1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cashd1.CheckedChanged
        cashno.Text = 1
    End Sub

    Private Sub cashd5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cashd5.CheckedChanged
        cashno.Text = 5
    End Sub

    Private Sub cashd10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cashd10.CheckedChanged
        cashno.Text = 10
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
    End Sub
End Class
