' Lists the weeks of a chosen month and loads a branch's machine list into Grid2 from two intranet
' databases. It then totals each machine's coin counts for one chosen week from the reader
' database, either as a preview (Button1) or as rows written to be1w (Button4). Load reads the
' branch number and builds the week list. Button2 and Button3 move the month and rebuild the
' weeks, and they and Button5 reload Grid2 through downmach. A click on Grid1 copies a week into
' begdate and enddate, so Grid2 must be loaded and a week picked before either total runs. The
' connection fields are shared, and an open SQLConn or RfConn makes each entry point return early,
' because DoEvents lets clicks arrive mid-run.
Imports System.Data.Odbc
Imports System.Data.OleDb

Public Class newturnover
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim Brano As String
    ''' <summary>
    ''' Week_date + 1 is the Weekday value (Sunday = 1) on which every listed week starts: Monday
    ''' when 1, Tuesday when 2.
    ''' </summary>
    Dim Week_date As Integer
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    ''' <summary>
    ''' Taken from tnmenu.MACH_FL. It is matched against be1fno together with '01' when be1w rows
    ''' are looked up or deleted, and it is written as be1fno on insert.
    ''' </summary>
    Dim FL_NO As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Kindno As Integer
    Dim WinGiftConn As New Data.Odbc.OdbcConnection
    Dim WinGiftConnCom As Data.Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Data.Odbc.OdbcDataReader
    Dim rs2 As Data.Odbc.OdbcDataReader
    Dim bYYMMDD As String
    Dim eYYMMDD As String
    ''' <summary>
    ''' Reader database connection. Button1 and Button4 treat its Open state as "a run is in
    ''' progress" and return.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim KindCoin As String
    Dim Kind As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim SQL2Conn As New Odbc.OdbcConnection
    Dim SQL2ConnCom As Odbc.OdbcCommand
    Dim INtranet2Str As String
    ''' <summary>
    ''' Intranet connection. downmach, Button1 and Button4 use its Open state as the same busy
    ''' guard.
    ''' </summary>
    Dim SQLConn As New Data.Odbc.OdbcConnection
    Dim SQLConnCom As Data.Odbc.OdbcCommand
    Dim INtranetStr As String
    Dim rs1 As Data.Odbc.OdbcDataReader
    ''' <summary>
    ''' White-on-red style given to the name cell (column 3) of each Grid2 row whose bd2stopx is
    ''' "Y".
    ''' </summary>
    Dim DColor As New DataGridViewCellStyle
    Dim RM As Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font
    ''' <summary>
    ''' Load must read Brano before any query runs, because every intranet query filters on pl1no =
    ''' Brano.
    ''' </summary>
    Private Sub newturnover_Load(sender As System.Object, eArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button30.Text
        RM = New Resources.ResourceManager("RENVODOR.newturnover", System.Reflection.Assembly.GetExecutingAssembly())
        ' No culture is set for "C". That language is handled at the end of Load by converting
        ' control captions to Simplified Chinese.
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
        Week_date = 1
        If tnmenu.Lang_X = "E" Then Week_date = 2
        ' Defaults the month selector to the current year and a two-digit month, for example "7"
        ' becomes "07".
        yy.Text = Trim(Str(Year(Today())))
        mm.Text = Strings.Right("00" & Trim(Str(Month(Today()))), 2)
        INtranet2Str = tnmenu.INtraNet2_Str
        INtranetStr = tnmenu.INtraNet_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        ' Only the first row of the reader's system table is read. Its brano becomes the branch
        ' key for every later query, and it is shown in Label1.
        RfConn = New Data.Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        FL_NO = tnmenu.MACH_FL
        Brano = ""
        SQL = "select * from system"
        RFConnCom = New Data.Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        If rs.Read() Then
            Brano = rs("brano")
            Label1.Text = Brano
        End If
        rs.Close()
        RfConn.Close()
        Dim begdate As Date
        ' Str turns the year text into a number and back, which normalises it before the date
        ' check.
        yy.Text = Trim(Str(yy.Text))
        mm.Text = Strings.Right("00" & Trim(mm.Text), 2)
        ' The week list is built only if year-month-01 parses as a date, so bad yy or mm text
        ' leaves Grid1 unchanged.
        If IsDate(yy.Text & "-" & mm.Text & "-01") Then
            begdate = yy.Text & "-" & mm.Text & "-01"
            yy.Text = Trim(Str(Year(begdate)))
            mm.Text = Strings.Right("00" & Trim(Str(Month(begdate))), 2)
            Dim aa As Integer
            ' The offset moves from the 1st back or forward to the start weekday. If the 1st is a
            ' Saturday (7) and Week_date is 1, aa = 2 - 7 = -5, so the first row begins on the
            ' Monday five days before, in the previous month. If the 1st is a Sunday, aa = 1 and
            ' the first row begins on the 2nd.
            aa = Week_date + 1 - Weekday(yy.Text & "-" & mm.Text & "-01")
            Grid1.Rows.Clear()
            Dim E As Date
            E = DateAdd("d", aa, yy.Text & "-" & mm.Text & "-01")
            ' The loop compares yyyymm strings. Both sides are four-digit years with two-digit
            ' months, so string order equals date order, and the loop stops at the first week
            ' starting after the chosen month.
            Do While Trim(Str(Year(E))) & Strings.Right("00" & Trim(Str(Month(E))), 2) <= yy.Text & mm.Text
                ' Each row holds the week's start and start + 6 days as yyyy-mm-dd text.
                ' Grid1_Click copies these strings unchanged into begdate and enddate.
                Grid1.Rows.Add(Trim(Str(Year(E))) & "-" & Strings.Right("00" & Trim(Str(Month(E))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(E))), 2), Trim(Str(Year(DateAdd("d", 6, E)))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", 6, E)))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 6, E)))), 2))
                E = DateAdd("d", 7, E)
            Loop
        End If
        ' With no branch number nothing can be queried, so the form closes.
        If Brano = "" Then
            Close()
        End If

        If tnmenu.Lang_X = "C" Then
            Dim i As Integer = 0
            ' The index i advances in step with the For Each, so Me.Controls(i) is the same
            ' control as ctl. GroupBox and Panel children are passed to rfpcb_lib.exChangSimpLe
            ' instead of being converted here.
            For Each ctl As Object In Controls
                If TypeOf (Me.Controls(i)) Is System.Windows.Forms.Label Then
                    Me.Controls(i).Text = StrConv(Me.Controls(i).Text, VbStrConv.SimplifiedChinese, &H804)
                End If
                If TypeOf (Me.Controls(i)) Is System.Windows.Forms.Button Then
                    Me.Controls(i).Text = StrConv(Me.Controls(i).Text, VbStrConv.SimplifiedChinese, &H804)
                End If
                If TypeOf (Me.Controls(i)) Is System.Windows.Forms.GroupBox Then
                    rfpcb_lib.exChangSimpLe(Me.Controls(i))
                End If
                If TypeOf (Me.Controls(i)) Is System.Windows.Forms.Panel Then
                    rfpcb_lib.exChangSimpLe(Me.Controls(i))
                End If
                i = i + 1
            Next

        End If
    End Sub

    ''' <summary>
    ''' Fills Grid2 with one row per bd1 item of the branch and year, joined to its bb1/bd2 details.
    ''' Label1 counts the rows added.
    ''' </summary>
    Private Sub downmach()
        ' Any error shows its message, closes both intranet connections and re-enables only the
        ' month buttons.
        On Error GoTo errmsg
        Dim kind1 As Integer = 0
        Dim XKIND As String = ""
        ' An open SQLConn means another load or upload is still running after a DoEvents, so this
        ' call does nothing.
        If SQLConn.State = ConnectionState.Open Then Exit Sub
        Button2.Enabled = False
        Button3.Enabled = False
        Label1.Text = 0
        Grid2.Rows.Clear()
        SQLConn = New Data.Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        SQL2Conn = New Data.Odbc.OdbcConnection(INtranet2Str)
        SQL2Conn.Open()
        ' Selects the branch's items for the year shown in yy that have a bb1id and a bd2wflag of
        ' "Y". Rows are ordered so the grid groups them by fe1no, then bb1no.
        SQL = "select * from bd1  where pl1no=? and bb1yyyy=? and bb1id<>'' and bd2wflag='Y' order by fe1no,bb1no,bb1id2"
        SQL2ConnCom = New Data.Odbc.OdbcCommand(SQL, SQL2Conn)
        SQL2ConnCom.Parameters.AddWithValue("?", "" & Brano)
        SQL2ConnCom.Parameters.AddWithValue("?", yy.Text)
        rs = SQL2ConnCom.ExecuteReader()
        Do While rs.Read()
            System.Windows.Forms.Application.DoEvents()
            ' The month picks one of the bd1m1 to bd1m12 columns into XKIND (grid column 14).
            ' XKIND lives outside the loop, so a month outside 1 to 12 keeps the previous row's
            ' value, or "" for the first row.
            Select Case Val(mm.Text)
                Case 1
                    XKIND = rs("bd1m1")
                Case 2
                    XKIND = rs("bd1m2")
                Case 3
                    XKIND = rs("bd1m3")
                Case 4
                    XKIND = rs("bd1m4")
                Case 5
                    XKIND = rs("bd1m5")
                Case 6
                    XKIND = rs("bd1m6")
                Case 7
                    XKIND = rs("bd1m7")
                Case 8
                    XKIND = rs("bd1m8")
                Case 9
                    XKIND = rs("bd1m9")
                Case 10
                    XKIND = rs("bd1m10")
                Case 11
                    XKIND = rs("bd1m11")
                Case 12
                    XKIND = rs("bd1m12")
            End Select
            DColor.ForeColor = Color.White
            DColor.BackColor = Color.Red
            ' Looks up the item's name, counts, supplier and cost. Only the first detail row is
            ' used, and an item with no detail row is neither added nor counted.
            SQL = "select bb1.bb1eng engname,bb1.bb1name name,bd2.bd2hnum hnum,bd2.bd2lnum lnum,bd2.su1name1 suname,bd2.bb1fcost cost,bd2.bd2number bd2numberx ,bd2.bd2pi bd2pix,bd2.be1qty2 be1qty2x,bd2.bd2stop bd2stopx,bd2.bd2edate bd2edatex from bb1,bd2  where bb1.bb1no=bd2.bb1no and bb1.bb1no=?"
            Dim kk As String = ""
            SQLConnCom = New Data.Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.Parameters.AddWithValue("?", "" & rs("bb1no"))
            rs1 = SQLConnCom.ExecuteReader()
            If rs1.Read() Then
                If tnmenu.Lang_X = "E" Then
                    kk = rs1("engname")
                Else
                    kk = rs1("name")
                End If


                ' Column order matters to Button1 and Button4. Column 4 (bb1id) is the machid for
                ' coinin, 6 is be1price, 7 to 12 are copied into be1w, 13 is the coin total
                ' (starts at 0), and 15 is be1qty2.
                Grid2.Rows.Add(rs("pl1no"), rs("bb1no"), rs("bb1id2"), kk, rs("bb1id"), rs("fe1no"), rs("be1price"), rs1("hnum"), rs1("lnum"), rs1("suname"), rs1("cost"), rs1("bd2numberx"), rs1("bd2pix"), 0, XKIND, rs1("be1qty2x"))
                ' Moves the current cell to the new row so the next lines can use its RowIndex.
                Grid2.CurrentCell = Grid2.Rows(Grid2.Rows.Count - 1).Cells(1)

                If rs1("bd2stopx") = "Y" Then
                    Grid2(3, Grid2.CurrentCell.RowIndex).Style = DColor
                End If
                Label1.Text = Val(Label1.Text) + 1
            End If
            rs1.Close()
        Loop
        rs.Close()
        SQL2Conn.Close()
        SQLConn.Close()
        ' Button1 and Button4 are enabled only after a full successful load. The error path leaves
        ' them as they were.
        Button1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        ' Freezing columns 1 and 3 keeps the item number and name visible while scrolling right.
        Grid2.Columns(1).Frozen = True
        Grid2.Columns(3).Frozen = True
        Exit Sub
errmsg:
        MsgBox(Err.Description, , "Error Code: " & Err.Number)
        SQL2Conn.Close()
        SQLConn.Close()
        Button2.Enabled = True
        Button3.Enabled = True
    End Sub
    ''' <summary>
    ''' Stores the end of the selected range in LogDay as yyyy-mm-dd. No Handles clause is shown, so
    ''' it runs only if wired elsewhere.
    ''' </summary>
    Private Sub Hodaylist_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs)
        LogDay = Trim(Str(Year(e.End))) & "-" & Strings.Right("00" & Trim(Str(Month(e.End))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(e.End))), 2)
    End Sub

    Private Sub Hodaylist_DateChanged(sender As System.Object, e As System.Windows.Forms.DateRangeEventArgs)

    End Sub

    ''' <summary>
    ''' Moves the selector one month forward, rebuilds the week list as Load does, then reloads
    ''' Grid2 for the new year and month.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, eArgs As System.EventArgs) Handles Button3.Click
        yy.Text = Trim(Str(yy.Text))
        mm.Text = Strings.Right("00" & Trim(mm.Text), 2)
        If IsDate(yy.Text & "-" & mm.Text & "-01") Then
            Dim begdate As Date
            ' DateAdd on months rolls the year, so month 12 becomes month 01 of the next year and
            ' yy is rewritten from the result.
            begdate = DateAdd("m", 1, yy.Text & "-" & mm.Text & "-01")
            yy.Text = Trim(Str(Year(begdate)))
            mm.Text = Strings.Right("00" & Trim(Str(Month(begdate))), 2)
            Dim aa As Integer
            aa = Week_date + 1 - Weekday(yy.Text & "-" & mm.Text & "-01")
            Grid1.Rows.Clear()
            Dim E As Date
            E = DateAdd("d", aa, yy.Text & "-" & mm.Text & "-01")
            Do While Trim(Str(Year(E))) & Strings.Right("00" & Trim(Str(Month(E))), 2) <= yy.Text & mm.Text
                Grid1.Rows.Add(Trim(Str(Year(E))) & "-" & Strings.Right("00" & Trim(Str(Month(E))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(E))), 2), Trim(Str(Year(DateAdd("d", 6, E)))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", 6, E)))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 6, E)))), 2))
                E = DateAdd("d", 7, E)
            Loop
            downmach()
        End If
    End Sub

    ''' <summary>
    ''' Same as Button3_Click but one month back. Month 01 becomes month 12 of the previous year.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, eArgs As System.EventArgs) Handles Button2.Click
        yy.Text = Trim(Str(yy.Text))
        mm.Text = Strings.Right("00" & Trim(mm.Text), 2)
        If IsDate(yy.Text & "-" & mm.Text & "-01") Then
            Dim begdate As Date
            begdate = DateAdd("m", -1, yy.Text & "-" & mm.Text & "-01")
            yy.Text = Trim(Str(Year(begdate)))
            mm.Text = Strings.Right("00" & Trim(Str(Month(begdate))), 2)
            Dim aa As Integer
            aa = Week_date + 1 - Weekday(yy.Text & "-" & mm.Text & "-01")
            Grid1.Rows.Clear()
            Dim E As Date
            E = DateAdd("d", aa, yy.Text & "-" & mm.Text & "-01")
            Do While Trim(Str(Year(E))) & Strings.Right("00" & Trim(Str(Month(E))), 2) <= yy.Text & mm.Text
                Grid1.Rows.Add(Trim(Str(Year(E))) & "-" & Strings.Right("00" & Trim(Str(Month(E))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(E))), 2), Trim(Str(Year(DateAdd("d", 6, E)))) & "-" & Strings.Right("00" & Trim(Str(Month(DateAdd("d", 6, E)))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", 6, E)))), 2))
                E = DateAdd("d", 7, E)
            Loop
            downmach()
        End If
    End Sub

    Private Sub Grid1_Click(sender As System.Object, e As System.EventArgs) Handles Grid1.Click
        ' The clicked row's start and end strings become the week range that Button1 and Button4
        ' read from begdate and enddate.
        begdate.Text = Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(0).Value
        enddate.Text = Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value
    End Sub
    ''' <summary>
    ''' Uploads the chosen week: it deletes that week's be1w rows for the branch, then inserts one
    ''' row per machine that has coin records in the range.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' This compares yyyymm as strings, so any month before "201704" is refused.
        If yy.Text & mm.Text < "201704" Then
            MsgBox("日期格式有誤", , "結束")
            Exit Sub
        End If
        If begdate.Text = "" Or enddate.Text = "" Then
            MsgBox("日期有誤", , "結束")
            Exit Sub
        End If

        Label1.Text = 0
        If SQLConn.State = ConnectionState.Open Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub

        If Grid2.Rows.Count = 0 Then Exit Sub
        ' Button4 and Grid1 stay disabled while running, so DoEvents cannot start a second upload
        ' or change the week mid-loop.
        Button4.Enabled = False
        Grid1.Enabled = False
        ' DefaultButton2 makes No the default answer.
        Result = MsgBox("是否要上傳?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "上傳")
        If Result = MsgBoxResult.No Then
            Button4.Enabled = True
            Grid1.Enabled = True
            Exit Sub
        End If
        On Error GoTo errmsg
        SQLConn = New Data.Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        Dim begYYMMDD As String
        Dim endYYMMDD As String
        ' The upper key uses the day after enddate, because bh1lst is compared as ">" begin and
        ' "<=" end.
        Dim endday As Date = DateAdd("d", 1, CDate(enddate.Text))
        ' Keys are two-digit ROC-style years plus month and day. A year of 2017 gives 2017 - 1911
        ' = 106, trimmed by Right to "06", followed by the two-digit month and day.
        begYYMMDD = Strings.Right("00" & Trim(Str(Year(begdate.Text) - 1911)), 2) & Strings.Right("00" & Trim(Str(Month(begdate.Text))), 2) & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(begdate.Text))), 2)
        endYYMMDD = Strings.Right("00" & Trim(Str(Year(endday) - 1911)), 2) & Strings.Right("00" & Trim(Str(Month(endday))), 2) & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(endday))), 2)
        ' Inserted rows carry bh1lst = endYYMMDD, which lies inside (begYYMMDD, endYYMMDD]. So
        ' this check and the later delete both find rows left by an earlier upload of the same
        ' week.
        SQL = "select * from be1w where pl1no=? and bh1lst>? and bh1lst<=? and (be1fno='01' or be1fno=?)"
        SQLConnCom = New Data.Odbc.OdbcCommand(SQL, SQLConn)
        SQLConnCom.Parameters.AddWithValue("?", "" & Brano)
        SQLConnCom.Parameters.AddWithValue("?", begYYMMDD)
        SQLConnCom.Parameters.AddWithValue("?", endYYMMDD)
        SQLConnCom.Parameters.AddWithValue("?", "" & FL_NO)
        rs = SQLConnCom.ExecuteReader()
        If rs.Read() Then
            Result = MsgBox("該週開箱已上傳過,是否要重傳?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "上傳")
            If Result = MsgBoxResult.No Then
                rs.Close()
                SQLConn.Close()
                Button4.Enabled = True
                Grid1.Enabled = True
                Exit Sub
            End If
        End If
        rs.Close()
        ' Old rows are removed first, so a re-upload replaces the week instead of adding
        ' duplicates.
        SQL = "delete from be1w where pl1no=? and bh1lst>? and bh1lst<=? and (be1fno='01' or be1fno=?)"
        SQLConnCom = New Data.Odbc.OdbcCommand(SQL, SQLConn)
        SQLConnCom.Parameters.AddWithValue("?", "" & Brano)
        SQLConnCom.Parameters.AddWithValue("?", begYYMMDD)
        SQLConnCom.Parameters.AddWithValue("?", endYYMMDD)
        SQLConnCom.Parameters.AddWithValue("?", "" & FL_NO)
        SQLConnCom.ExecuteNonQuery()
        RfConn = New Data.Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        For i As Integer = 0 To Grid2.Rows.Count - 1
            System.Windows.Forms.Application.DoEvents()
            KNo = 0
            Dim kk As Integer
            Dim kknamec As String
            kk = 0
            kknamec = ""
            ' Sums coinqty and coinbox for one machine over the week, inclusive of both end days,
            ' for kindcoin '' and kindno '3'. Grouping by machid yields at most one row per
            ' machine.
            SQL = "select vdate,machno,machser,machid,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinin where  kindcoin='' and vdate>=? and vdate<=? and  kindno='3' and machid=? group by machid"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("?", begdate.Text)
            RFConnCom.Parameters.AddWithValue("?", enddate.Text)
            RFConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(4).Value)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read()
                System.Windows.Forms.Application.DoEvents()
                ' ODBC parameters are positional, so the AddWithValue calls must follow the
                ' placeholder order exactly. be1mac and bd2type are fixed at '1'.
                SQL = "insert into be1w (pl1no,bh1lst,bb1no,bb1id2,bb1id,be1bdate,be1edate,be1price,be1qty,bh1date,be1mac,be1date,bd2type,bd2hnum,bd2lnum,su1name1,be1omon,bd2number,bd2pi,be1fno,be1qty2,bb1mon) values (?,?,?,?,?,?,?,?,?,?,'1',?,'1',?,?,?,?,?,?,?,?,?)"
                SQLConnCom = New Data.Odbc.OdbcCommand(SQL, SQLConn)
                SQLConnCom.Parameters.AddWithValue("?", "" & Brano)
                SQLConnCom.Parameters.AddWithValue("?", endYYMMDD)
                SQLConnCom.Parameters.AddWithValue("?", "" & rs("machno"))
                SQLConnCom.Parameters.AddWithValue("?", "" & rs("machser"))
                SQLConnCom.Parameters.AddWithValue("?", "" & rs("machid"))
                ' be1bdate and be1date both receive the week start, and bh1date receives today.
                SQLConnCom.Parameters.AddWithValue("?", CStr(CDate(begdate.Text)))
                SQLConnCom.Parameters.AddWithValue("?", CStr(CDate(enddate.Text)))
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(6).Value)
                ' Boxes count 1000 each, so 250 coins and 2 boxes give 250 + 2 * 1000 = 2250.
                SQLConnCom.Parameters.AddWithValue("?", "" & (rs("qtytotal") + rs("boxtotal") * 1000))
                SQLConnCom.Parameters.AddWithValue("?", CStr(Today()))
                SQLConnCom.Parameters.AddWithValue("?", CStr(CDate(begdate.Text)))
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(7).Value)
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(8).Value)
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(9).Value)
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(10).Value)
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(11).Value)
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(12).Value)
                SQLConnCom.Parameters.AddWithValue("?", "" & FL_NO)
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(15).Value)
                ' bb1mon is filled from the same cost column (10) as be1omon.
                SQLConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(10).Value)
                SQLConnCom.ExecuteNonQuery()
                ' Label1 shows progress as the item keys followed by the total just written.
                Label1.Text = Grid2.Rows(i).Cells(1).Value & Grid2.Rows(i).Cells(2).Value & Grid2.Rows(i).Cells(3).Value & Grid2.Rows(i).Cells(4).Value & "-----" & rs("qtytotal") + rs("boxtotal") * 1000
            Loop
            rs.Close()
        Next
        SQLConn.Close()
        RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), , GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
        Button4.Enabled = True
        Grid1.Enabled = True
        Exit Sub
errmsg:
        MsgBox(Err.Description, , "Error Code: " & Err.Number)
        SQLConn.Close()
        RfConn.Close()
        Button4.Enabled = True
        Grid1.Enabled = True
    End Sub

    Private Sub GroupBox1_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Previews the week's coin totals in Grid2 column 13 without writing anything, and keeps a
    ''' running grand total in Label1.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If yy.Text & mm.Text < "201704" Then
            MsgBox("日期格式有誤", , "結束")
            Exit Sub
        End If
        If begdate.Text = "" Or enddate.Text = "" Then
            MsgBox("日期有誤", , "結束")
            Exit Sub
        End If
        Label1.Text = 0
        ' The same busy guards as Button4, so a preview cannot overlap a load or an upload.
        If SQLConn.State = ConnectionState.Open Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub

        If Grid2.Rows.Count = 0 Then Exit Sub
        Button4.Enabled = False
        Grid1.Enabled = False
        On Error GoTo errmsg
        Dim begYYMMDD As String
        Dim endYYMMDD As String
        Dim endday As Date = DateAdd("d", 1, CDate(enddate.Text))
        begYYMMDD = Strings.Right("00" & Trim(Str(Year(begdate.Text) - 1911)), 2) & Strings.Right("00" & Trim(Str(Month(begdate.Text))), 2) & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(begdate.Text))), 2)
        endYYMMDD = Strings.Right("00" & Trim(Str(Year(endday) - 1911)), 2) & Strings.Right("00" & Trim(Str(Month(endday))), 2) & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(endday))), 2)
        RfConn = New Data.Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        For i As Integer = 0 To Grid2.Rows.Count - 1
            System.Windows.Forms.Application.DoEvents()
            KNo = 0
            Dim kk As Integer
            Dim kknamec As String
            kk = 0
            kknamec = ""
            SQL = "select vdate,machno,machser,machid,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinin where  kindcoin='' and vdate>=? and vdate<=? and  kindno='3' and machid=? group by machid"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("?", begdate.Text)
            RFConnCom.Parameters.AddWithValue("?", enddate.Text)
            RFConnCom.Parameters.AddWithValue("?", "" & Grid2.Rows(i).Cells(4).Value)
            ' The cell is reset before the query, so a machine with no coin rows shows 0 rather
            ' than a total from an earlier week.
            Grid2.Rows(i).Cells(13).Value = 0
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read()
                System.Windows.Forms.Application.DoEvents()
                ' Only machines that have coin rows are updated. Other rows show 0.
                Grid2.Rows(i).Cells(13).Value = rs("qtytotal") + rs("boxtotal") * 1000
                ' Label1 adds this machine's total (coins + boxes * 1000) to the running figure it
                ' holds.
                Label1.Text = Val(Label1.Text) + (rs("qtytotal") + rs("boxtotal") * 1000)
            Loop
            rs.Close()
        Next

        RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), , GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
        Button4.Enabled = True
        Grid1.Enabled = True
        Exit Sub
errmsg:
        MsgBox(Err.Description, , "Error Code: " & Err.Number)
        RfConn.Close()
        Button4.Enabled = True
        Grid1.Enabled = True
    End Sub

    ''' <summary>
    ''' Button5 is disabled before loading and is not re-enabled in this class. After this first
    ''' load, reloads come from Button2 and Button3.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Button5.Enabled = False
        downmach()

    End Sub
End Class
