' Records coin meter readings for machines into the money table of the RF reader database and
' keeps the readings that are still open visible in Grid1. The load works out the business date,
' loads the open rows and takes the newest ending meter as the next starting meter; each saved
' reading stores the difference as coinqty and then becomes the new starting meter. A machine is
' chosen by typing an id, by typing a machine number plus serial, or through an on-screen keypad
' that filters the in-memory tnmenu.Mach_NO table. The Kindno field tells the shared keypad and OK
' button whether a date, a machine number or a grid cell edit is in progress. Machine number and
' serial cells can be edited in place through TextBox1, which rewrites the money row found by its
' vtime text, and closing stamps overtime on every open row.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Globalization
Imports System.Resources
Imports System.Math
Public Class handtnmy
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim coinReader As Boolean
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    ''' <summary>
    ''' Coin unit price for the next saved reading. It defaults to 5 and is replaced by machcurr,
    ''' Mach_NO column 5 or the system table, depending on which lookup ran last, so it keeps an
    ''' earlier value when the next lookup finds nothing.
    ''' </summary>
    Dim Unpri As Double
    ''' <summary>
    ''' Range code written to bi1range: the machcurr column bd1m1 to bd1m12 chosen by the business
    ''' date's month, or a built fallback when that column is blank.
    ''' </summary>
    Dim BBEE As String
    ''' <summary>
    ''' Current time as zero-padded HH:MM:SS, with LogDay holding today as YYYY-MM-DD. Both are
    ''' rebuilt in each handler just before use, and their joined text becomes a row's vtime.
    ''' </summary>
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    ''' <summary>
    ''' Entry mode shared by the handlers: 0 date entry, 1 machine number entry, 2 editing a grid
    ''' cell, 3 a machine chosen by id or a finished lookup. Mode 3 stops Button3 from opening the
    ''' keypad until machno or machine is clicked.
    ''' </summary>
    Dim Kindno As Integer
    ''' <summary>
    ''' Connection to the second database at WinGiftStr, used only as the fallback lookup in
    ''' machno_KeyPress.
    ''' </summary>
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    Dim rs1 As OdbcDataReader
    ''' <summary>
    ''' Connection to the RF reader database. Each handler opens a new one and closes it again, and
    ''' Button2, Button6 and TextBox1 check its Open state to skip work while another query is
    ''' running.
    ''' </summary>
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    ''' <summary>
    ''' Token kind written with each reading and matched by grid edits: empty for silver, "*" for
    ''' gold.
    ''' </summary>
    Dim Kindcoin As String
    ''' <summary>
    ''' Running row number shown in the grid's first column; it is reset to 0 whenever the grid is
    ''' reloaded or cleared.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult

    Private RM As Resources.ResourceManager
    Private CI As CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font

    Private Sub handtnmy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = tnmenu.Button33.Text
        RM = New ResourceManager("RENVODOR.handtnmy", System.Reflection.Assembly.GetExecutingAssembly)
        ' Picks the culture for the language code. Only English also sets the two Arial fonts, and
        ' the "C" branch sets nothing here because the conversion loop at the end of the load
        ' handles it.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New CultureInfo("zh-TW")
            Case "E"
                CI = New CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New CultureInfo("zh-TW")
        End Select
        ' Button7 (date keypad) and TNdate stay disabled, and the date arrows stay enabled only
        ' when tnmenu.Edit_OK is 1.
        Button7.Enabled = False
        TNdate.Enabled = False
        If tnmenu.Edit_OK <> 1 Then
            vdateup.Enabled = False
            vdatedown.Enabled = False
        End If
        Dim i As Integer
        Kindcoin = ""
        Kind.Text = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Kind.BackColor = Color.Silver
        userid.Text = Wordback.WordShow.Text
        senddata = ""
        ' The form starts in machine number entry mode with silver tokens.
        Kindno = 1
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        COM_Port = 0

        ' Default price of 5, the same fallback used when a lookup yields 0.
        Unpri = 5
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        TNdate.Text = LogDay
        ' Shifts the business date around tnmenu.Trans_Time. The HH:MM:SS texts are compared as
        ' strings, which follows time order when both are zero-padded. With Time_HL 0, a time of
        ' 05:30:00 before a 06:00:00 cutoff belongs to the previous day. With any other Time_HL, a
        ' time after the cutoff belongs to the next day.
        If tnmenu.Time_HL = 0 Then
            If LogTime < tnmenu.Trans_Time Then
                TNdate.Text = Trim(Str(Year(DateAdd("d", -1, LogDay)))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, LogDay)))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, LogDay)))), 2)
            End If
        Else
            If LogTime > tnmenu.Trans_Time Then
                TNdate.Text = Trim(Str(Year(DateAdd("d", 1, LogDay)))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, LogDay)))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, LogDay)))), 2)
            End If
        End If
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        KNo = 0
        ' Loads the readings that are still open: no overtime yet, cash '0' and ban '1', oldest
        ' dataser first.
        SQL = "select * from money where overtime='' and cash='0' and ban='1' order by dataser "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            KNo = KNo + 1
            ' Each row is inserted at index 0, so the last row read (the highest dataser) ends on
            ' top. Columns: 0 number, 1 vdate, 2 machno, 3 machine, 4 machser, 5 endmeter, 6
            ' coinqty, 7 vtime, 8 machid, 9 begmeter, 10 machfl.
            Grid1.Rows.Insert(0, KNo, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))
        End While
        rs.Close()
        machid.Focus()
        RfConn.Close()
        premeter.Text = 0
        ' The top row holds the newest ending meter, which becomes the starting meter of the next
        ' reading. With no open rows the start is 0.
        If Grid1.Rows.Count <> 0 Then premeter.Text = Grid1.Rows(0).Cells(5).Value
        ' For language "C", label and button texts are converted to Simplified Chinese (locale
        ' 2052), and group boxes and panels are handed to rfpcb_lib.exChangSimpLe. The counter i
        ' walks Me.Controls by index alongside the For Each.
        If tnmenu.Lang_X = "C" Then
            i = 0
            For Each ControlItem In Me.Controls
                If TypeOf (Me.Controls.Item(i)) Is Label Then Me.Controls(i).Text = StrConv(Me.Controls(i).Text, VbStrConv.SimplifiedChinese, 2052)
                If TypeOf (Me.Controls.Item(i)) Is Button Then Me.Controls(i).Text = StrConv(Me.Controls(i).Text, VbStrConv.SimplifiedChinese, 2052)
                If TypeOf (Me.Controls.Item(i)) Is GroupBox Then rfpcb_lib.exChangSimpLe(Me.Controls(i))
                If TypeOf (Me.Controls.Item(i)) Is Panel Then rfpcb_lib.exChangSimpLe(Me.Controls(i))
                i = i + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves one meter reading. The machine and id fields must be filled, the date must be exactly
    ''' 10 characters with no spaces and must parse as a date, and the ending meter must be above
    ''' zero and above the starting meter.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim mon As Long
        Dim beg As Long
        Dim i As Integer
        Dim j As Integer

        ' While RfConn is open another handler is mid-query, so the click does nothing.
        If RfConn.State = ConnectionState.Open Then
        Else
            LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
            LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

            If Trim(machine.Text) = "" Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), 0, "Error")
                Exit Sub
            End If
            If Trim(machid.Text) = "" Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), 0, "Error")
                Exit Sub
            End If
            ' Flags any space in the date text; together with the length check this accepts only a
            ' 10-character YYYY-MM-DD form.
            i = 0
            For j = 1 To Len(TNdate.Text)
                If Mid(TNdate.Text, j, 1) = Space(1) Then
                    i = 1
                End If
            Next
            If Len(TNdate.Text) <> 10 Or i = 1 Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error")
                Exit Sub
            End If
            If Not IsDate(TNdate.Text) Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error")
                Exit Sub
            End If

            beg = Val(premeter.Text)
            If (Val(endmeter.Text)) <= 0 Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msginputerror"), 0, "Error")
                Exit Sub
            End If
            ' Coins counted are the meter difference. For example, a starting meter of 1200 and an
            ' ending meter of 1250 give coinqty 50, while an ending meter of 1200 or less is
            ' refused.
            mon = Val(endmeter.Text) - beg
            If mon <= 0 Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msginputerror"), 0, "Error")
                Exit Sub
            End If
            '------------------------------------------
            'connect database2
            '------------------------------------------
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            ' Reads the price and the monthly range code for this machine number and serial. When
            ' no row is found, Unpri and BBEE keep their earlier values.
            SQL = "Select * from machcurr where machno=? and machser=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("machser", machserno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                Unpri = rs("unpri")
                ' The month of the business date picks one of the twelve bd1m columns; month 3
                ' reads bd1m3.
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
            ' A zero price from machcurr falls back to 5.
            If Unpri = 0 Then
                Unpri = 5.0
            End If
            ' A blank range code is built as "01" plus the two-digit value that
            ' rfpcb_lib.Last_Date gives for the business date, so a value of 30 gives "0130".
            If Trim(BBEE) = "" Then
                BBEE = "01" & Microsoft.VisualBasic.Right("00" & Trim(rfpcb_lib.Last_Date(CDate(TNdate.Text))), 2)
            End If

            ' ODBC placeholders are positional, so the nine AddWithValue calls below must follow
            ' the order of the ? marks: vdate, vtime, machno, begmeter, endmeter, coinqty, unpri,
            ' bi1range, kindcoin. Text fields are passed through rfpcb_lib.tTransfer before being
            ' placed in the text. Cash '0' and ban '1' make the new row match the open-row filter.
            SQL = "insert into money (vdate,vtime,machno,machine,begmeter,endmeter,coinqty,userid,machid,machser,machfl,unpri,bi1range,cash,kindcoin,ban) values (?,?,?,'" & rfpcb_lib.tTransfer(machine.Text) & "',?,?,?,'" & rfpcb_lib.tTransfer(userid.Text) & "','" & rfpcb_lib.tTransfer(machid.Text) & "','" & rfpcb_lib.tTransfer(machser.Text) & "','" & rfpcb_lib.tTransfer(machfl.Text) & "',?,?,'0',?,'1')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("vdate", TNdate.Text)
            ' vtime joins today's date and time, and grid edits later find this row by that text
            ' in column 7.
            RFConnCom.Parameters.AddWithValue("vtime", LogDay & " " & LogTime)
            RFConnCom.Parameters.AddWithValue("machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("begmeter", CStr(beg))
            RFConnCom.Parameters.AddWithValue("endmeter", CStr(Val(endmeter.Text)))
            RFConnCom.Parameters.AddWithValue("coinqty", CStr(mon))
            RFConnCom.Parameters.AddWithValue("unpri", CStr(Unpri))
            RFConnCom.Parameters.AddWithValue("bi1range", BBEE)
            RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
            RFConnCom.ExecuteNonQuery()
            RfConn.Close()

            ' Chains the readings: this ending meter becomes the next starting meter, and the new
            ' row is shown on top with the same column layout as the load.
            KNo = KNo + 1
            premeter.Text = endmeter.Text
            Grid1.Rows.Insert(0, KNo, TNdate.Text, machno.Text, machine.Text, machser.Text, endmeter.Text, mon, LogDay & " " & LogTime, machid.Text, beg, machfl.Text)
            ' Clears the machine fields so the next reading starts from the id field.
            endmeter.Text = ""
            machid.Text = ""
            machno.Text = ""
            machine.Text = ""
            machno1.Text = ""
            machine1.Text = ""
            machser.Text = ""
            machserno.Text = ""
            machfl.Text = ""
            machid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the keypad panel for date or machine number entry and clears earlier picks; it does
    ''' nothing in mode 3. The prompt depends on Kindno: mode 0 asks for an eight-digit YYYYMMDD
    ''' date, and any other mode asks for a machine number.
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
    ''' Confirms the keypad entry according to Kindno. Mode 0 checks and applies a date. Mode 1
    ''' copies the machine picked from MachList without touching the database. Modes 2 and 3 look
    ''' the number up in machcurr, and mode 2 also rewrites the grid row being edited. Any path that
    ''' reaches that lookup leaves Kindno at 3.
    ''' </summary>
    Private Sub chok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chok.Click
        Dim i As Integer
        Panel1.Visible = False
        If Kindno = 0 Then  'tndate
            tencum.Text = Trim(tencum.Text)
            ' The eight digits are reshaped to YYYY-MM-DD only to test that they form a real date;
            ' a month of 13 or a day of 32 fails IsDate.
            If Len(tencum.Text) = 8 Then
                LogDay = Mid(tencum.Text, 1, 4) & "-" & Mid(tencum.Text, 5, 2) & "-" & Mid(tencum.Text, 7, 2)
                If Not IsDate(LogDay) Then
                    MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error")
                    Exit Sub
                End If
                ' TNdate receives the eight digits as typed. eddate then writes that text as vdate
                ' into every open row and reloads the grid.
                TNdate.Text = tencum.Text
                eddate()
            Else
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error")
            End If
        Else
            machno.Text = tencum.Text
            If Kindno = 1 Then
                ' Mode 1 needs a pick from MachList, which fills machid1; typed digits alone are
                ' not accepted.
                If machid1.Text = "" Then Exit Sub
                machno1.Text = machno.Text
                machine1.Text = machine.Text
                machid.Text = machid1.Text
                machser.Text = machser1.Text
                machfl.Text = machfl1.Text
                machserno.Text = machser1.Text
                ' Resets the price to 5, so a pick without a Mach_NO entry keeps the default.
                Unpri = 5
                coinprice.Text = Unpri
                ' The price is found in Mach_NO by machine id (column 2) and read from column 5.
                For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                    System.Windows.Forms.Application.DoEvents()
                    If Trim(tnmenu.Mach_NO(i, 2)) = machid1.Text Then
                        Unpri = Val(tnmenu.Mach_NO(i, 5))
                    End If
                Next
                Exit Sub
            End If
            ' Clears the fields that only the lookup below can refill.
            machid.Text = ""
            machine.Text = ""
            machser.Text = ""
            machfl.Text = ""
            '------------------------------------------
            'connect database2
            '------------------------------------------
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                Unpri = rs("unpri")
                coinprice.Text = Unpri
                ' In grid edit mode, the new machine number and its name are written to the money
                ' row whose vtime equals column 7 of the current row, and are then shown in the
                ' grid.
                If Kindno = 2 Then
                    TextBox1.Text = tencum.Text
                    SQL = "update money set machno=?,machine='" & rfpcb_lib.tTransfer(rs("machine")) & "' where vtime=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("machno", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                    RFConnCom.ExecuteNonQuery()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs("machine")
                End If
            Else
                ' For an unknown number, the inputs are cleared and an error is shown.
                TextBox1.Text = ""
                machno.Text = ""
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error")
            End If
            rs.Close()
            RfConn.Close()
            If Kindno = 2 Then
                Grid1.Enabled = True
                Grid1.Focus()
            End If
            ' Mode 3 keeps Button3 from reopening the keypad until machno or machine is clicked.
            Kindno = 3
        End If
    End Sub


    ''' <summary>
    ''' Each digit key appends its caption to tencum and refreshes the list of matching machines.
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
    ''' Removes the last character; empty input is left as it is.
    ''' </summary>
    Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
        If Len(tencum.Text) = 0 Then Exit Sub
        tencum.Text = Microsoft.VisualBasic.Left(tencum.Text, Len(tencum.Text) - 1)
        MachnoList()
    End Sub

    ''' <summary>
    ''' Clears the keypad input and the pick that MachList_Click stored.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tencum.Text = ""
        machid1.Text = ""
        machser1.Text = ""
        machfl1.Text = ""

    End Sub

    ''' <summary>
    ''' Selecting the machine number field switches to mode 1 and clears everything tied to the
    ''' previous machine.
    ''' </summary>
    Private Sub machno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.Click
        Kindno = 1
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machid.Text = ""
        machfl.Text = ""
        machser.Text = ""
    End Sub

    Private Sub machno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles machno.KeyDown
    End Sub

    ''' <summary>
    ''' Enter looks the typed machine number up in machcurr and, if found, moves on to the serial
    ''' field. Otherwise it falls back to the MACHINE table of the second database and fills
    ''' defaults: serial "01", machfl "A", machid equal to the machine number and price 5.
    ''' Lower-case letters a to z (codes 97 to 122) are raised to upper case by subtracting 32.
    ''' </summary>
    Private Sub machno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Kindno = 1
            machine.Text = ""
            machserno.Text = ""
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            BBEE = ""
            SQL = "Select * from machcurr where machno=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", machno.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                machserno.Focus()
            Else
                Try
                    WinGiftConn = New OdbcConnection(WinGiftStr)
                    WinGiftConn.Open()
                Catch ex As Exception
                    MsgBox("Connect error" & ex.Message)
                    rs.Close()
                    RfConn.Close()
                    Exit Sub
                End Try
                SQL = "Select * from MACHINE where machno=?"
                WinGiftConnCom = New OdbcCommand(SQL, WinGiftConn)
                WinGiftConnCom.Parameters.AddWithValue("machno", machno.Text)
                rs1 = WinGiftConnCom.ExecuteReader
                If rs1.Read Then
                    machine.Text = rs1("machine")
                    machno1.Text = rs1("machno")
                    machine1.Text = rs1("machine")
                    machid.Text = rs1("machno")
                    Unpri = 5
                    machser.Text = "01"
                    machserno.Text = "01"
                    machfl.Text = "A"
                    machine.Focus()
                Else
                    machno1.Text = ""
                    machine1.Text = ""
                    machserno.Text = ""
                    MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error")
                End If
                rs1.Close()
                WinGiftConn.Close()
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Enter needs a valid business date and defaults an empty serial to "01". It then loads id,
    ''' serial, class and price from machcurr for that number and serial pair, and focus ends on the
    ''' ending meter.
    ''' </summary>
    Private Sub machserno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machserno.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If Not IsDate(TNdate.Text) Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), 0, "Error")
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
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                machine.Text = rs("machine")
                machno1.Text = rs("machno")
                machine1.Text = rs("machine")
                machid.Text = rs("machid")
                machser.Text = rs("machser")
                machfl.Text = rs("machfl")
                Unpri = rs("unpri")
                coinprice.Text = Unpri
                machserno.Focus()
                endmeter.Focus()
            Else
                machno1.Text = ""
                machine1.Text = ""
                machserno.Text = ""
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error")
            End If
            rs.Close()
            RfConn.Close()
        End If
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Cancels the keypad. A grid edit in progress falls back to mode 1, and the grid is enabled
    ''' again.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Kindno = 2 Then Kindno = 1
        Panel1.Visible = False
        TextBox1.Visible = False
        Grid1.Enabled = True
        Grid1.Focus()
    End Sub

    ''' <summary>
    ''' Clicking the date switches the keypad to date entry.
    ''' </summary>
    Private Sub TNdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TNdate.Click
        Kindno = 0
    End Sub

    ''' <summary>
    ''' Caps keypad input at eight characters in every mode. The extra characters are cut off and
    ''' the mode's error message is shown.
    ''' </summary>
    Private Sub tencum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tencum.TextChanged
        If Kindno = 0 Then
            If Len(tencum.Text) > 8 Then
                tencum.Text = Mid(tencum.Text, 1, 8)
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "setzrrorerror"), 0, "Error")
            End If
        Else
            If Len(tencum.Text) > 8 Then
                tencum.Text = Mid(tencum.Text, 1, 8)
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), 0, "Error")
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the open rows after a Yes answer; No is the default button. The price from the first
    ''' row of the system table is written, together with the current time as overtime, to every
    ''' open row. Those rows then no longer match the open filter, so the grid and row count are
    ''' reset and the next reading starts from meter 0.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Grid1.Rows.Count = 0 Then Exit Sub
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If

        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "closedatayesno") & Kind.Text, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "End")
        If Result = MsgBoxResult.No Then
            Exit Sub
        End If
        premeter.Text = 0
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            Unpri = rs("unpri")
        End If
        rs.Close()
        ' The update covers every open row, whatever its kindcoin.
        SQL = "update money set overtime='" & LogDay & " " & LogTime & "',unpri='" & Unpri & "' where overtime='' and cash='0' and ban='1'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        Grid1.Rows.Clear()
        KNo = 0
        machid.Focus()
    End Sub
    ''' <summary>
    ''' Sets vdate to TNdate's text on every open row, reloads the grid in the same way as the load,
    ''' and reports completion.
    ''' </summary>
    Private Sub eddate()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' This filter is the cash and ban filter used by the load and close.
        SQL = "update money set vdate=? where overtime='' and cash='0' and ban='1'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", TNdate.Text)
        RFConnCom.ExecuteNonQuery()
        SQL = "select * from money where overtime='' and cash='0' and ban='1' order by dataser "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Grid1.Rows.Clear()
        KNo = 0
        While rs.Read
            KNo = KNo + 1
            Grid1.Rows.Insert(0, KNo, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))
        End While
        rs.Close()
        RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), 0, GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
    End Sub

    ''' <summary>
    ''' Switches to date mode and opens the keypad through Button3's handler.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        Kindno = 0
        Button3.PerformClick()
    End Sub

    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click

    End Sub
    ''' <summary>
    ''' Commits an in-grid edit on Enter. In column 2, the new machine number is checked in machcurr
    ''' and the row's number, name, id, serial and class are replaced. In column 4, the serial is
    ''' checked against the row's existing number. The money row is found by vtime, kindcoin and
    ''' cash '0'. Either way, the mode returns to 1 and the grid is re-enabled, even when the lookup
    ''' failed.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If RfConn.State = ConnectionState.Open Then Exit Sub
            ' Only columns 2 and 4 are handled, the same columns that Grid1_DoubleClick opens.
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 2
                    machine.Text = ""
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("machno", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        ' Parameter order must follow the ? marks: machno, machid, machser,
                        ' machfl, vtime, kindcoin.
                        SQL = "update money set  machno=?,machine='" & rfpcb_lib.tTransfer(rs("machine")) & "',machid=?,machser=?,machfl=? where vtime=? and kindcoin=? and cash='0'"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("machno", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("machid", Convert.ToString(rs("machid")))
                        RFConnCom.Parameters.AddWithValue("machser", Convert.ToString(rs("machser")))
                        RFConnCom.Parameters.AddWithValue("machfl", Convert.ToString(rs("machfl")))
                        RFConnCom.Parameters.AddWithValue("vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs("machine")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = rs("machser")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value = rs("machid")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machfl")
                    Else
                        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
                Case 4
                    RfConn = New OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=? and machser=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    ' The row's current machine number from column 2 is paired with the new
                    ' serial.
                    RFConnCom.Parameters.AddWithValue("machno", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value))
                    RFConnCom.Parameters.AddWithValue("machser", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read Then
                        SQL = "update money set machid=?,machser=?,machfl=? where vtime=? and kindcoin=? and cash='0'"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("machid", Convert.ToString(rs("machid")))
                        RFConnCom.Parameters.AddWithValue("machser", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("machfl", Convert.ToString(rs("machfl")))
                        RFConnCom.Parameters.AddWithValue("vtime", Convert.ToString(Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value))
                        RFConnCom.Parameters.AddWithValue("kindcoin", Kindcoin)
                        RFConnCom.ExecuteNonQuery()
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(8).Value = rs("machid")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = rs("machfl")
                    Else
                        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgseekerror"), 0, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
            End Select
            Kindno = 1
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Other keys are raised to upper case. In column 1, only digits and backspace (8)
            ' pass, and any other key becomes Chr(0), which drops it.
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
            If Grid1.CurrentCell.ColumnIndex = 1 Then
                If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then Exit Sub
                e.KeyChar = Chr(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens TextBox1 over the current cell, only for machine number (column 2) or serial (column
    ''' 4) and only when no edit is open. The cell rectangle is relative to the grid, so the grid's
    ''' Left and Top are added to place the box in form coordinates. The grid stays disabled until
    ''' TextBox1_KeyPress or Button4 finishes, and Kindno 2 marks the edit.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        If Grid1.Rows.Count = 0 Then Exit Sub
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 2 Or Grid1.CurrentCell.ColumnIndex = 4) Then
            Dim pos As Rectangle
            Dim X As Integer
            Dim Y As Integer
            Kindno = 2
            pos = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            X = pos.Left + Grid1.Left
            pos = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False)
            Y = pos.Top + Grid1.Top
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = Y
            TextBox1.Left = X
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Returns "OK" when the sum of the numeric values rfpcb_lib.SelData gives for positions 2 to 5
    ''' of the comma-prefixed text, taken mod 256, equals the value at position 6; otherwise it
    ''' returns "NG". For values 100, 200, 50 and 10, the sum 360 reduces to 104, so position 6 must
    ''' read 104.
    ''' </summary>
    Private Function EccChk(ByVal data As String) As String
        Dim i As Integer
        Dim total As Integer
        data = "," & data
        total = 0
        i = 2
        For i = 2 To 5
            total = total + Val(rfpcb_lib.SelData("A", data, i, 1))
        Next
        total = total Mod 256
        If Val(rfpcb_lib.SelData("A", data, 6, 1)) = total Then
            EccChk = "OK"
        Else
            EccChk = "NG"
        End If
    End Function
    ''' <summary>
    ''' Waits DT milliseconds while still handling window messages. Environment.TickCount wraps to a
    ''' negative value after about 24.9 days of uptime. A negative difference restarts the count
    ''' from the new tick value, so the wait can run longer but still ends.
    ''' </summary>
    Private Sub TimeDelay(ByVal DT As Long)
        Dim NT As Integer
        NT = Environment.TickCount
        While (True)
            System.Windows.Forms.Application.DoEvents()
            If CLng(Environment.TickCount) - NT < 0 Then
                NT = Environment.TickCount
            End If
            If CLng(Environment.TickCount) - NT >= DT Then
                Exit While
            End If
        End While

    End Sub
    ''' <summary>
    ''' Rebuilds MachList with every Mach_NO entry whose machine number (column 0) starts with the
    ''' keypad text. Nothing is listed in date mode or with empty input. Earlier picks are cleared
    ''' first, so an old id cannot be confirmed.
    ''' </summary>
    Private Sub MachnoList()
        Dim i As Integer
        tencum.Text = Trim(tencum.Text)
        machser1.Text = ""
        machfl1.Text = ""
        machid1.Text = ""
        machserno.Text = ""
        If Kindno = 0 Or tencum.Text = "" Then
            Exit Sub
        End If
        MachList.Items.Clear()
        For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
            System.Windows.Forms.Application.DoEvents()
            If Mid(tnmenu.Mach_NO(i, 0), 1, Len(tencum.Text)) = tencum.Text Then
                ' Builds a fixed-width line that MachList_Click parses by position: number padded
                ' to 8 at 1-8, "#" at 9, serial 3 at 10-12, name 50 at 13-62, "#" at 63, class 3
                ' at 64-66, "#" at 67, id 11 at 68-78. Longer values are cut to these widths.
                MachList.Items.Add(Mid(tnmenu.Mach_NO(i, 0) & Space(8), 1, 8) & "#" & Mid(tnmenu.Mach_NO(i, 3) & Space(3), 1, 3) & Mid(tnmenu.Mach_NO(i, 1) & Space(50), 1, 50) & "#" & Mid(tnmenu.Mach_NO(i, 4) & Space(3), 1, 3) & "#" & Mid(tnmenu.Mach_NO(i, 2) & Space(11), 1, 11))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads the picked line back at the character positions MachnoList used and finds the price
    ''' for the id in Mach_NO column 5. Label16 shows 0 when no id matches.
    ''' </summary>
    Private Sub MachList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachList.Click
        Dim i As Integer
        Label16.Text = 0
        tencum.Text = Trim(Mid(MachList.SelectedItem, 1, 8))
        machser1.Text = Trim(Mid(MachList.SelectedItem, 10, 3))
        machfl1.Text = Trim(Mid(MachList.SelectedItem, 64, 3))
        machid1.Text = Trim(Mid(MachList.SelectedItem, 68, 11))
        machine.Text = Trim(Mid(MachList.SelectedItem, 13, 50))
        For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
            System.Windows.Forms.Application.DoEvents()
            If Trim(tnmenu.Mach_NO(i, 2)) = machid1.Text Then
                Unpri = Val(tnmenu.Mach_NO(i, 5))
                Label16.Text = Unpri
                Exit For
            End If
        Next
    End Sub
    Private Sub machine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machine.Click
        Kindno = 1
    End Sub

    ''' <summary>
    ''' Steps the business date one day forward and keeps the YYYY-MM-DD form; text that is not a
    ''' date is left unchanged.
    ''' </summary>
    Private Sub vdateup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdateup.Click
        If IsDate(TNdate.Text) Then
            TNdate.Text = Trim(Str(Year(DateAdd("d", 1, TNdate.Text)))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", 1, TNdate.Text)))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 1, TNdate.Text)))), 2)
        End If

    End Sub

    Private Sub vdatedown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vdatedown.Click
        If IsDate(TNdate.Text) Then
            TNdate.Text = Trim(Str(Year(DateAdd("d", -1, TNdate.Text)))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, TNdate.Text)))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, TNdate.Text)))), 2)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the id field enters mode 3 and clears the previous machine.
    ''' </summary>
    Private Sub machid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machid.Click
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
    ''' Enter finds the typed id in Mach_NO column 2 and fills number (0), name (1), serial (3),
    ''' class (4) and price (5), then moves to the ending meter. Success is judged by a non-empty
    ''' name, so no match, or a match with an empty name, shows an error and clears the id.
    ''' </summary>
    Private Sub machid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machid.KeyPress
        Dim i As Integer
        If Asc(e.KeyChar) = 13 Then
            machid.Text = Trim(machid.Text)
            If Kindno = 0 Or machid.Text = "" Then
                Exit Sub
            End If
            Kindno = 3
            machno.Text = ""
            machine.Text = ""
            machno1.Text = ""
            machine1.Text = ""
            machfl.Text = ""
            machser.Text = ""
            machserno.Text = ""
            For i = tnmenu.Mach_NO.GetLowerBound(0) To tnmenu.Mach_NO.GetUpperBound(0)
                System.Windows.Forms.Application.DoEvents()
                If Trim(tnmenu.Mach_NO(i, 2)) = machid.Text Then
                    machine.Text = tnmenu.Mach_NO(i, 1)
                    machno.Text = tnmenu.Mach_NO(i, 0)
                    machno1.Text = tnmenu.Mach_NO(i, 0)
                    machine1.Text = tnmenu.Mach_NO(i, 1)
                    machser.Text = tnmenu.Mach_NO(i, 3)
                    machfl.Text = tnmenu.Mach_NO(i, 4)
                    Unpri = Val(tnmenu.Mach_NO(i, 5))
                    coinprice.Text = Unpri
                    machserno.Text = machser.Text
                    endmeter.Focus()
                    Exit For
                End If
            Next
            If machine.Text = "" Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), 0, "Error")
                machid.Text = ""
                machid.Focus()
            End If

        Else
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the current entry without saving and returns to the id field.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        endmeter.Text = ""
        machid.Text = ""
        machno.Text = ""
        machine.Text = ""
        machno1.Text = ""
        machine1.Text = ""
        machser.Text = ""
        machserno.Text = ""
        machfl.Text = ""
        machid.Focus()
    End Sub

    ''' <summary>
    ''' Enter saves through Button2. Only digits and backspace reach the text box; every other key,
    ''' Enter included, is dropped by setting it to Chr(0).
    ''' </summary>
    Private Sub endmeter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles endmeter.KeyPress
        If Asc(e.KeyChar) = 13 Then Button2.PerformClick()
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then Exit Sub
        e.KeyChar = Chr(0)

    End Sub

    ''' <summary>
    ''' Toggles the token kind between silver (empty Kindcoin) and gold ("*") after confirmation. A
    ''' fixed error message refuses the switch while any open rows are shown.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Grid1.Rows.Count <> 0 Then
            MsgBox("開箱數幣中無法切換幣別", 0, "Error")
            Exit Sub
        End If
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, GetLanguage.GetLang(tnmenu.Lang_X, "swtoken"))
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
    End Sub


End Class
