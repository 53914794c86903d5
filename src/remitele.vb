' Imports machine credit totals from the coin database into the reader database as cash '2' money
' rows, lets the operator close those rows out, and can undo a month's import. Loading the form
' lists the money rows still open and reads the coin and credit values and the reader settings.
' Importing takes a year, a month and one of four day ranges set by the date_1 to date_4 options.
' It converts each machine's credits to coins, inserts money rows and marks the source elecoins
' rows with '*'. Closing stamps overtime on the open rows, and clearing unmarks a month's elecoins
' rows and deletes its imported money rows. The import, close, clear and range handlers all exit
' early while pConn is open, which holds for the whole import.
Imports System
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports System.IO.File
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc
Public Class remitele
    Dim RM As System.Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As System.Drawing.Font
    Dim vbHead As System.Drawing.Font
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim coinReader As Boolean
    Private MDBConn As New OleDb.OleDbConnection
    Private MDBCom As OleDb.OleDbCommand
    Private Mrs As OleDb.OleDbDataReader
    Private MDBStr As String
    Dim SQL As String
    Dim Unpri As Double
    ''' <summary>
    ''' Range text written to bi1range: taken from the machcurr column for the end month, or built
    ''' as "01" plus the end day when that column is blank.
    ''' </summary>
    Dim BBEE As String = ""
    ''' <summary>
    ''' Time as two-digit hour, minute and second joined by colons; 9:05:07 becomes "09:05:07"
    ''' through the "00" prefix and Right(…, 2).
    ''' </summary>
    Dim LogTime As String
    ''' <summary>
    ''' Today as four-digit year, two-digit month and two-digit day joined by dashes, padded the
    ''' same way as LogTime.
    ''' </summary>
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Kindno As Integer
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim rs1 As Odbc.OdbcDataReader
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim Kindcoin As String
    ''' <summary>
    ''' Running number for the grid's first column; rows go in at index 0, so the highest number is
    ''' on top.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim vbQUITE As Boolean
    Dim vLastDate As String
    ''' <summary>
    ''' Coin value from the coin database's system table (coinvalue), 5 when that table has no row;
    ''' divisor when credits become coins.
    ''' </summary>
    Dim UN_Price As Double
    ''' <summary>
    ''' Credit value from the system table; during an import it is replaced by the period's
    ''' money-per-credit ratio when that ratio can be computed.
    ''' </summary>
    Dim UN_Point As Double
    Dim UN_Rate As Double
    ''' <summary>
    ''' Coin database connection; it is open only while load, an import or a clear runs, so its Open
    ''' state serves the handlers as a busy flag.
    ''' </summary>
    Dim pConn As New Odbc.OdbcConnection
    Dim pConnCom As Odbc.OdbcCommand
    Dim Pcoinstr As String
    ''' <summary>
    ''' Year and two-digit month joined by a dash; day numbers are appended to it to form the range
    ''' bounds.
    ''' </summary>
    Dim bYYMMDD As String
    ''' <summary>
    ''' Last_Date's result for the first of the selected month, used as the end day of the
    ''' 25th-to-end range.
    ''' </summary>
    Dim MonDat As String
    ''' <summary>
    ''' Language code from the reader database's system table; it decides the import's coin
    ''' conversion, while tnmenu.Lang_X decides the caption conversion.
    ''' </summary>
    Dim Lang_x As String

    ''' <summary>
    ''' Defaults the period to the current month's 1st to 8th and loads the coin values and the open
    ''' money rows. It reads the reader settings, then converts captions when the menu language is
    ''' "C".
    ''' </summary>
    Private Sub remitele_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LogTime = Strings.Right("00" & Trim(Str(DatePart(DateInterval.Hour, TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Minute, TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Second, TimeOfDay))), 2)
        LogDay = Trim(Str(DatePart(DateInterval.Year, Today))) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Month, Today))), 2) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Day, Today))), 2)
        byy.Text = Trim(Str(DatePart(DateInterval.Year, Today)))
        bmm.Text = Strings.Right("00" & Trim(Str(DatePart(DateInterval.Month, Today))), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text
        MonDat = Last_Date(CDate(bYYMMDD & "-01"))
        date_4.Text = "25 日-" & MonDat & "日"
        amount.Text = CStr(0)
        credit.Text = CStr(0)
        bDD.Text = "01"
        eDD.Text = "08"
        Kindcoin = ""
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        Pcoinstr = tnmenu.Pcoin_Str
        UN_Price = 5
        UN_Point = 1
        UN_Rate = 5

        pConn = New Odbc.OdbcConnection(Pcoinstr)
        pConn.Open()
        SQL = "Select * from system "
        pConnCom = New Odbc.OdbcCommand(SQL, pConn)
        rs = pConnCom.ExecuteReader
        ' Only the first system row is read; without one the defaults above stay.
        If rs.Read Then
            UN_Price = CDbl(rs("coinvalue"))
            UN_Point = CDbl(rs("creditvalue"))
            UN_Rate = CDbl(rs("rate"))
        End If
        rs.Close()
        pConn.Close()
        TextBox1.Text = CStr(UN_Point)
        TextBox2.Text = CStr(UN_Price)

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        KNo = 0
        ' Open rows are those Button1 has not yet stamped with overtime; rows this form inserts
        ' carry cash '2'.
        SQL = "select * from money where overtime='' and cash='2'  order by vdate,machno,machser"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            KNo = KNo + 1
            ' Val turns the running text back into a number before each coinqty is added.
            amount.Text = CStr(Val(amount.Text) + rs("coinqty"))
            ' Inserting at index 0 reverses the query order, so the latest vdate and machine end
            ' up on top.
            Grid1.Rows.Insert(0, KNo, rs("vdate"), rs("machno"), rs("machine"), rs("machser"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("begmeter"), rs("machfl"))
        Loop
        rs.Close()
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            COM_Port = rs("tncomport")
            Unpri = CDbl(rs("unpri"))
            Lang_x = rs("lang")
        End If
        rs.Close()
        RfConn.Close()
        Button1.Enabled = True
        If tnmenu.Lang_X = "C" Then '加入語系environmentchange
            '針對form上之所有物件進行簡體轉換
            Dim i As Integer = 0
            ' Controls are reached through the parallel index i rather than c. Labels and buttons
            ' are converted here, while group boxes and panels go to exChangSimpLe.
            For Each c As Object In Me.Controls
                If TypeOf Controls.Item(i) Is Label Then
                    ' 2052 is the Windows locale id for Simplified Chinese.
                    Me.Controls.Item(i).Text = StrConv(Me.Controls.Item(i).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Controls.Item(i) Is Button Then
                    Me.Controls.Item(i).Text = StrConv(Me.Controls.Item(i).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf Controls.Item(i) Is GroupBox Then
                    exChangSimpLe((Me.Controls.Item(i)))
                End If
                If TypeOf Controls.Item(i) Is Panel Then
                    exChangSimpLe((Me.Controls.Item(i)))
                End If
                i = i + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Imports the selected range. It recomputes the credit value, turns each machine's grouped
    ''' credits into coins, inserts money rows on the reader database and marks the source rows.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' DoEvents inside the import loop lets this button be clicked again; an open pConn means
        ' an import is already running.
        If pConn.State = ConnectionState.Open Then Exit Sub

        LogDay = Trim(Str(DatePart(DateInterval.Year, Today))) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Month, Today))), 2) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Day, Today))), 2)
        byy.Text = Trim(byy.Text)
        bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)

        bYYMMDD = byy.Text & "-" & bmm.Text
        ' An invalid year or month, such as month "13", leaves before anything is changed.
        If Not IsDate(bYYMMDD & "-01") Then Exit Sub

        ' The 25th-to-end range is rebuilt here because the month may have changed after date_4
        ' was chosen; the other options keep the bDD and eDD set by their handlers.
        If date_4.Checked Then
            MonDat = Last_Date(CDate(bYYMMDD & "-01"))
            bDD.Text = "25"
            eDD.Text = MonDat
            date_4.Text = "25 日-" & MonDat & "日"
        Else
            MonDat = Last_Date(CDate(bYYMMDD & "-01"))
            date_4.Text = "25 日-" & MonDat & "日"

        End If
        ' Closing stays disabled during the import and is re-enabled only after it succeeds, so an
        ' exception leaves it disabled.
        Button1.Enabled = False  '關帳

        amount.Text = CStr(0)
        credit.Text = CStr(0)
        Dim sum As Int64 = 0
        KNo = 0
        Grid1.Rows.Clear()
        Try
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        pConn = New Odbc.OdbcConnection(Pcoinstr)
        pConn.Open()
        SQL = "Select * from system "
        pConnCom = New Odbc.OdbcCommand(SQL, pConn)
        rs = pConnCom.ExecuteReader
        If rs.Read Then
            UN_Price = CDbl(rs("coinvalue"))
            UN_Point = CDbl(rs("creditvalue"))
            UN_Rate = CDbl(rs("rate"))
        End If
        rs.Close()


        ' Totals the money and the credits plus bonus in transreport over the range, giving the
        ' money paid per credit.
        SQL = "select sum(money) tmoney,sum(credit+bonus) total from transreport where vtime>=? and vtime<=?"
        pConnCom = New Odbc.OdbcCommand(SQL, pConn)
        pConnCom.Parameters.AddWithValue("@bvtime", bYYMMDD & "-" & bDD.Text & " 00:00:00")
        pConnCom.Parameters.AddWithValue("@evtime", bYYMMDD & "-" & eDD.Text & " 24:00:00")
        rs = pConnCom.ExecuteReader
        If rs.Read Then
            If Not IsDBNull(rs("total")) Then
                ' A null or zero credit total keeps the system creditvalue, so there is no
                ' division by zero.
                If rs("total") <> 0 Then
                    ' With tmoney 1000 and total 400 the ratio is 2.5, rounded to two decimals
                    ' away from zero.
                    UN_Point = Math.Round(rs("tmoney") / rs("total"), 2, MidpointRounding.AwayFromZero)
                End If
            End If
        End If
        rs.Close()
        TextBox1.Text = CStr(UN_Point)
        TextBox2.Text = CStr(UN_Price)

        LogDay = Trim(Str(DatePart(DateInterval.Year, Today))) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Month, Today))), 2) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Day, Today))), 2)
        ' LogDay is rebuilt for each row below, so today is kept here. The mark update then uses
        ' the same filter as this select even if the day changes mid-import.
        Dim ImportDay As String = LogDay
        ' Excludes rows dated today, rows without a machine number and rows already marked, and
        ' sums credits plus last bonus per machine number and serial.
        SQL = "select vdate,machno,machine,machser,sum(qty+lastbonus) total from elecoins where vdate<>? and machno<>'' and mark='' and (vdate>=? and vdate<=?) group by machno,machser"
        pConnCom = New Odbc.OdbcCommand(SQL, pConn)
        pConnCom.Parameters.AddWithValue("@logday", LogDay)
        pConnCom.Parameters.AddWithValue("@bvdate", bYYMMDD & "-" & bDD.Text)
        pConnCom.Parameters.AddWithValue("@evdate", bYYMMDD & "-" & eDD.Text)
        rs = pConnCom.ExecuteReader
        Do While rs.Read
            ' Keeps the form responsive during the loop; this is why every data handler first
            ' checks pConn.
            System.Windows.Forms.Application.DoEvents()
            Dim Eatcoin As Int64
            LogTime = Strings.Right("00" & Trim(Str(DatePart(DateInterval.Hour, TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Minute, TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Second, TimeOfDay))), 2)
            LogDay = Trim(Str(DatePart(DateInterval.Year, Today))) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Month, Today))), 2) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Day, Today))), 2)
            ' With total 400, UN_Point 2.5 and UN_Price 5, the result is 400 × 2.5 / 5 = 200
            ' coins, and halves round away from zero.
            Eatcoin = Math.Round(((rs("total") * UN_Point) / UN_Price), 0, MidpointRounding.AwayFromZero)
            ' Language "C" skips the conversion, so coins equal credits one-to-one.
            If Lang_x = "C" Then Eatcoin = rs("total")
            ' credit adds the raw credits and amount adds the converted coins.
            credit.Text = CStr(Val(credit.Text) + rs("total"))
            amount.Text = CStr(Val(amount.Text) + Eatcoin)
            Dim machid As String = ""
            Dim machser As String = ""
            Dim machfl As String = ""
            BBEE = ""
            ' When machcurr has no row for this machine, machid, machser and machfl stay empty and
            ' BBEE falls back below.
            SQL = "Select * from machcurr where machno=? and machser=?" '20140724
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machno", rs("machno").ToString())
            RFConnCom.Parameters.AddWithValue("@machser", rs("machser").ToString())
            rs1 = RFConnCom.ExecuteReader
            If rs1.Read Then
                machid = rs1("machid")
                machser = rs1("machser")
                machfl = rs1("machfl")

                ' Month mod 12 picks the column for the end date's month; December gives 0 and so
                ' maps to bd1m12.
                Select Case Month(CDate(bYYMMDD & "-" & eDD.Text)) Mod 12
                    Case 1
                        BBEE = rs1("bd1m1")
                    Case 2
                        BBEE = rs1("bd1m2")
                    Case 3
                        BBEE = rs1("bd1m3")
                    Case 4
                        BBEE = rs1("bd1m4")
                    Case 5
                        BBEE = rs1("bd1m5")
                    Case 6
                        BBEE = rs1("bd1m6")
                    Case 7
                        BBEE = rs1("bd1m7")
                    Case 8
                        BBEE = rs1("bd1m8")
                    Case 9
                        BBEE = rs1("bd1m9")
                    Case 10
                        BBEE = rs1("bd1m10")
                    Case 11
                        BBEE = rs1("bd1m11")
                    Case 0
                        BBEE = rs1("bd1m12")
                End Select

            End If
            rs1.Close()
            ' For a month whose last day is 30, the fallback is "0130".
            If Trim(BBEE) = "" Then BBEE = "01" & Strings.Right("00" & Trim(Last_Date(CDate(bYYMMDD & "-" & eDD.Text))), 2)

            ' Each row is dated on the range's end day, with begmeter '0' and both endmeter and
            ' coinqty set to the coins. cash '2' and ban '0' are what Button3 deletes by.
            SQL = "insert into money (vdate,vtime,machno,machine,begmeter,endmeter,coinqty,userid,machid,machser,machfl,unpri,bi1range,cash,ban) values (?,?,?,?,'0',?,?,?,?,?,?,?,?,'2','0')"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "-" & eDD.Text)
            RFConnCom.Parameters.AddWithValue("@vtime", LogDay & " " & LogTime)
            RFConnCom.Parameters.AddWithValue("@machno", rs("machno").ToString())
            RFConnCom.Parameters.AddWithValue("@machine", CStr(tTransfer(rs("machine"))))
            RFConnCom.Parameters.AddWithValue("@endmeter", CStr(Eatcoin))
            RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Eatcoin))
            RFConnCom.Parameters.AddWithValue("@userid", CStr(tTransfer("Remit")))
            RFConnCom.Parameters.AddWithValue("@machid", CStr(tTransfer(machid)))
            ' The serial comes from machcurr, empty when there is no row, while machno comes from
            ' elecoins.
            RFConnCom.Parameters.AddWithValue("@machser", machser)
            RFConnCom.Parameters.AddWithValue("@machfl", CStr(tTransfer(machfl)))
            RFConnCom.Parameters.AddWithValue("@unpri", CStr(UN_Price))
            RFConnCom.Parameters.AddWithValue("@bi1range", BBEE)
            RFConnCom.ExecuteNonQuery()
            KNo = KNo + 1
            ' The grid row mirrors the inserted values, with 0 as the begin meter.
            Grid1.Rows.Insert(0, KNo, bYYMMDD & "-" & eDD.Text, rs("machno"), rs("machine"), rs("machser"), Eatcoin, Eatcoin, LogDay & " " & LogTime, machid, 0, machfl)

        Loop
        rs.Close()

        ' Marking with '*' keeps these rows out of later imports; Button3 clears the mark.
        SQL = "update elecoins set mark='*' where vdate<>? and machno<>'' and mark='' and (vdate>=? and vdate<=?)"
        pConnCom = New Odbc.OdbcCommand(SQL, pConn)
        pConnCom.Parameters.AddWithValue("@logday", ImportDay)
        pConnCom.Parameters.AddWithValue("@bvdate", bYYMMDD & "-" & bDD.Text)
        pConnCom.Parameters.AddWithValue("@evdate", bYYMMDD & "-" & eDD.Text)
        pConnCom.ExecuteNonQuery()
        RfConn.Close()
        pConn.Close()
        MsgBox("匯入完成", MsgBoxStyle.OkOnly, "結束")
        Button1.Enabled = True
        Finally
            ' Closes any reader left open by an exception; closing an already closed connection
            ' does nothing.
            If rs IsNot Nothing AndAlso Not rs.IsClosed Then rs.Close()
            If rs1 IsNot Nothing AndAlso Not rs1.IsClosed Then rs1.Close()
            RfConn.Close()
            pConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Accepts digits, backspace and the period; any other key has its KeyChar replaced.
    ''' </summary>
    Private Sub byy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles byy.KeyPress
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 46 Then Exit Sub Else e.KeyChar = ""
    End Sub

    Private Sub bmm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles bmm.KeyPress
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 46 Then Exit Sub Else e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Sets the range to the 1st through the 8th. Checked is not tested, so this runs whether the
    ''' option is being checked or unchecked.
    ''' </summary>
    Private Sub date_1_CheckedChanged(sender As Object, e As EventArgs) Handles date_1.CheckedChanged
        If pConn.State = ConnectionState.Open Then Exit Sub
        byy.Text = Trim(byy.Text)
        ' Pads the month to two digits, so "3" becomes "03".
        bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text
        If Not IsDate(bYYMMDD & "-01") Then Exit Sub
        MonDat = Last_Date(CDate(bYYMMDD & "-01"))
        bDD.Text = "01"
        eDD.Text = "08"
        MonDat = Last_Date(CDate(bYYMMDD & "-01"))
        date_4.Text = "25 日-" & MonDat & "日"
    End Sub

    ''' <summary>
    ''' Sets the range to the 9th through the 16th; like the other range handlers, it runs on every
    ''' change of the checked state.
    ''' </summary>
    Private Sub date_2_CheckedChanged(sender As Object, e As EventArgs) Handles date_2.CheckedChanged
        If pConn.State = ConnectionState.Open Then Exit Sub
        byy.Text = Trim(byy.Text)
        bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text

        If Not IsDate(bYYMMDD & "-01") Then Exit Sub
        bDD.Text = "09"
        eDD.Text = "16"
        MonDat = Last_Date(CDate(bYYMMDD & "-01"))
        date_4.Text = "25 日-" & MonDat & "日"
    End Sub

    ''' <summary>
    ''' Sets the range to the 17th through the 24th.
    ''' </summary>
    Private Sub date_3_CheckedChanged(sender As Object, e As EventArgs) Handles date_3.CheckedChanged
        If pConn.State = ConnectionState.Open Then Exit Sub
        byy.Text = Trim(byy.Text)
        bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text
        If Not IsDate(bYYMMDD & "-01") Then Exit Sub
        bDD.Text = "17"
        eDD.Text = "24"
        MonDat = Last_Date(CDate(bYYMMDD & "-01"))
        date_4.Text = "25 日-" & MonDat & "日"
    End Sub

    ''' <summary>
    ''' Sets the range from the 25th through the month's last day, as given by Last_Date.
    ''' </summary>
    Private Sub date_4_CheckedChanged(sender As Object, e As EventArgs) Handles date_4.CheckedChanged
        If pConn.State = ConnectionState.Open Then Exit Sub
        byy.Text = Trim(byy.Text)
        bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text
        If Not IsDate(bYYMMDD & "-01") Then Exit Sub ',要如何才能確定他有這天,不然先把5換成28日期,用4號沒問題,但日期超過會很麻煩,故月份先換31號,就沒問題
        MonDat = Last_Date(CDate(bYYMMDD & "-01"))
        bDD.Text = "25"
        eDD.Text = MonDat
        date_4.Text = "25 日-" & MonDat & "日"
    End Sub

    Private Sub Button2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Button2.KeyPress

    End Sub

    ''' <summary>
    ''' Closes out all open imported rows after a confirmation.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If pConn.State = ConnectionState.Open Then Exit Sub
        ' DefaultButton2 makes No the default, so pressing Enter cancels.
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "closedatayesno") & "電子幣結帳", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "End")

        If Result = MsgBoxResult.No Then Exit Sub

        LogTime = Strings.Right("00" & Trim(Str(DatePart(DateInterval.Hour, TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Minute, TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Second, TimeOfDay))), 2)
        LogDay = Trim(Str(DatePart(DateInterval.Year, Today))) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Month, Today))), 2) & "-" & Strings.Right("00" & Trim(Str(DatePart(DateInterval.Day, Today))), 2)
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        ' Stamps every open cash '2' row with the current time, whatever month is selected, and
        ' clears kindcoin; these rows then no longer pass the load query.
        SQL = "update money set overtime=?,kindcoin='' where overtime='' and cash='2'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@overtime", LogDay & " " & LogTime)
        RFConnCom.ExecuteNonQuery()
        Finally
            RfConn.Close()
        End Try
        MsgBox("關帳結清完成", MsgBoxStyle.OkOnly, "結束")
        Grid1.Rows.Clear()

    End Sub

    ''' <summary>
    ''' Undoes the imports for the whole typed month, whatever day range is selected, and asks for
    ''' no confirmation.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If pConn.State = ConnectionState.Open Then Exit Sub
        ' Str turns the numeric text into a number and back, and Trim drops the leading space it
        ' adds.
        byy.Text = Trim(Str(byy.Text))
        bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)
        Try
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        pConn = New Odbc.OdbcConnection(Pcoinstr)
        pConn.Open()
        ' Unmarking the month's elecoins rows lets a later import take them again.
        SQL = "update elecoins set mark='' where vdate like ?"
        pConnCom = New Odbc.OdbcCommand(SQL, pConn)
        pConnCom.Parameters.AddWithValue("@vdate", byy.Text & "-" & bmm.Text & "%")
        pConnCom.ExecuteNonQuery()
        ' Deletes the month's rows with cash '2' and ban '0', the values the import writes. Rows
        ' already closed by Button1 are deleted too, since overtime is not tested.
        SQL = "delete from money where vdate like ?  and cash='2' and ban='0'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", byy.Text & "-" & bmm.Text & "%")
        RFConnCom.ExecuteNonQuery()
        Finally
            RfConn.Close()
            pConn.Close()
        End Try
        MsgBox("清除完成", MsgBoxStyle.OkOnly, "結束")
        Grid1.Rows.Clear()
    End Sub
End Class
