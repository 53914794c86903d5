' Loads branch records from two intranet ODBC sources and a gift database into grid1, one row per
' record, where the user can export them to Excel, write a computed rate back, or rebuild the coin
' ledgers in the RF reader database. Connection strings are copied from Tnmenu when the form
' loads. Each button handler opens its own connections into the shared fields, fills grid1 and
' closes them again. The open State of those fields also acts as a busy flag, so a second handler
' cannot start while one is running. Button4 fills grid1 and enables Button5, which writes grid1
' back as be1 rates and then disables itself; Button1, Button2, Button3 and Button6 also disable
' it.
Imports System.Data.OleDb
Imports System.Data.Odbc

Public Class machmoney
    Private bDataOut(4) As Byte
    Private Chksum As Integer
    Private Buf As String
    Private Eater_NO(4) As Integer
    Dim Ban As String
    Private senddata As String
    Private MDBConn As New OleDbConnection
    Private MDBCom As OleDbCommand
    Private Mrs As OleDbDataReader
    Private MDBStr As String
    ''' <summary>
    ''' Query text shared by every handler. It is overwritten before each command is built, so its
    ''' value only matters up to the next assignment.
    ''' </summary>
    Private SQL As String
    Dim bChyymm As String
    Dim eChyymm As String
    Private LogTime As String
    Private LogDay As String
    Private Checksum As Long
    Private myerror As Exception
    Private PressSTOP As Integer
    Private TransferMON As Integer
    Private Kindno As Integer
    ''' <summary>
    ''' Gift database connection, opened only by Button4. Its open State also stops Button4 from
    ''' being entered a second time.
    ''' </summary>
    Private WinGiftConn As New Odbc.OdbcConnection
    Private WinGiftConnCom As OdbcCommand
    Private WinGiftStr As String
    ''' <summary>
    ''' Outer reader shared by all handlers. Each query reassigns it, and it is closed before the
    ''' next outer query starts.
    ''' </summary>
    Dim rs As Odbc.OdbcDataReader
    Private bYYMMDD As String
    Private eYYMMDD As String
    ''' <summary>
    ''' RF reader database connection. Load uses it to read brano, Button4 to total coinin, and
    ''' Button6 to delete and insert ledger rows.
    ''' </summary>
    Private RfConn As New Odbc.OdbcConnection
    Private RFConnCom As OdbcCommand
    Private RFreaderStr As String
    Private COM_Port As String
    Private KindCoin As String
    Private Kind As String
    Private KNo As Integer
    Private NewRow As Boolean
    Private Result As MsgBoxResult
    ''' <summary>
    ''' Opened on INtranet2Str or INtranetStr depending on the handler. Application.DoEvents inside
    ''' the loops lets clicks through, so the State check at the top of each handler keeps a second
    ''' handler from reusing this field mid-query.
    ''' </summary>
    Private SQL2Conn As New Odbc.OdbcConnection
    Private SQL2ConnCom As OdbcCommand
    Private INtranet2Str As String
    ''' <summary>
    ''' Main intranet connection. While the outer reader is open on one connection, the per-row bb1
    ''' lookups run on the other, so the two readers never share a connection.
    ''' </summary>
    Private SQLConn As New Odbc.OdbcConnection
    Private SQLConnCom As OdbcCommand
    Private INtranetStr As String
    ''' <summary>
    ''' Inner reader for the per-row bb1 name lookup. It is closed at the end of each loop pass,
    ''' before the next lookup reuses it.
    ''' </summary>
    Dim rs1 As Odbc.OdbcDataReader


    Private RM As System.Resources.ResourceManager
    Private CI As System.Globalization.CultureInfo
    Private vbFP As System.Drawing.Font
    Private vbHead As System.Drawing.Font

    Private Sub machmoney_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds the default month key as yyyymm. Str puts a leading space before positive numbers
        ' and Trim removes it; Right("00" & x, 2) pads to two digits, so month 5 gives " 5", then
        ' "5", then "005", then "05". In May 2024 this yields "202405".
        TextBox2.Text = Trim(Str(Year(Today))) & Strings.Right("00" & Trim(Str(Month(Today))), 2)
        ' Builds the default day as yyyy-mm-dd with the same padding, so day 3 becomes "03".
        ' TextBox4 copies it, so the default range covers a single day.
        TextBox1.Text = Trim(Str(Year(Today))) & "-" & Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str(DateAndTime.Day(Today))), 2)
        TextBox4.Text = TextBox1.Text
        INtranet2Str = Tnmenu.INtraNet2_Str
        INtranetStr = Tnmenu.INtraNet_Str
        WinGiftStr = Tnmenu.WinGift_Str
        RFreaderStr = Tnmenu.RFreader_Str
        ' The RF database is opened here only to take the branch code default.
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        ' Only the first row of the system table is used. If the table has no rows, brano keeps
        ' whatever text it had in the designer.
        If rs.Read = True Then
            brano.Text = rs("brano")
        End If
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' Lists be1 rows for branch brano and month TextBox2 (matched on bh1ym2) that have a non-empty
    ''' bb1id2, adding the bb1name of each machine from the other source. Label1 counts rows and
    ''' Label4 sums bh1num.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim a As Integer
        a = 0
        ' Busy guard: leaving an intranet connection open means another handler is still inside
        ' its loop.
        If SQLConn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        If SQL2Conn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        ' From here on, any runtime error jumps to errmsg, which shows the error and closes both
        ' intranet connections.
        On Error GoTo errmsg
        ' The branch code is uppercased in the box itself, so the query parameter and what the
        ' user sees stay identical.
        brano.Text = UCase(brano.Text)
        Label1.Text = 0
        Label4.Text = 0
        grid1.Rows.Clear()
        SQLConn = New Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        SQL2Conn = New Odbc.OdbcConnection(INtranet2Str)
        SQL2Conn.Open()
        Button5.Enabled = False
        ' be1 is read through INtranet2Str while the bb1 names come from INtranetStr, so two
        ' connections are needed here.
        SQL = "select * from be1  where pl1no=? and bh1ym2=? and bb1id2<>''  order by fe1no,bh1lst,bh1ser"
        SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
        AddArgs(SQL2ConnCom, brano.Text, TextBox2.Text)
        rs = SQL2ConnCom.ExecuteReader
        Do While rs.Read = True
            Application.DoEvents()
            SQL = "select * from bb1  where bb1no=?"
            SQLConnCom = New OdbcCommand(SQL, SQLConn)
            AddArgs(SQLConnCom, rs("bb1no"))
            rs1 = SQLConnCom.ExecuteReader
            If rs1.Read = True Then
                ' The first column joins pl1no and be1fno. The fourteenth joins be1type, be1price
                ' and bi1range with single spaces, for example "2 10 A".
                grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), rs1("bb1name"), rs("bb1id"), rs("fe1no"), rs("bh1lst"), rs("bh1ser"), rs("bh1count"), rs("bh1num"), rs("bh1ym"), rs("bh1ym2"), rs("rate"), rs("be1type") & " " & rs("be1price") & " " & rs("bi1range"), rs("bh1mac"))
            Else
                ' When no bb1 row matches, the row is still added with an empty name, so Label1
                ' and Label4 include it.
                grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), "", rs("bb1id"), rs("fe1no"), rs("bh1lst"), rs("bh1ser"), rs("bh1count"), rs("bh1num"), rs("bh1ym"), rs("bh1ym2"), rs("rate"), rs("be1type") & " " & rs("be1price") & " " & rs("bi1range"), rs("bh1mac"))
            End If
            Label1.Text = Val(Label1.Text) + 1
            Label4.Text = Val(Label4.Text) + rs("bh1num")
            rs1.Close()
        Loop
        rs.Close()
        SQLConn.Close()
        SQL2Conn.Close()
        MsgBox("完成下載", MsgBoxStyle.OkOnly, "結束")
        Exit Sub
errmsg:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error Code: " & Err.Number)
        SQLConn.Close()
        SQL2Conn.Close()
    End Sub

    ''' <summary>
    ''' Lists sg1s rows for brano whose sg1date falls between TextBox1 and TextBox4 inclusive, with
    ''' bb1 names. Both connections point at INtranetStr, and Label1 ends up holding the total
    ''' sg1qty rather than a row count.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim a As Integer
        a = 0
        ' Only TextBox1 is checked here. If TextBox4 is not a date, CDate raises when the query is
        ' built and control lands in errmsg.
        If IsDate(TextBox1.Text) = False Then
            MsgBox("日期格式有誤(yyyy-mm-dd)", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        If SQLConn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        If SQL2Conn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If

        On Error GoTo errmsg
        brano.Text = UCase(brano.Text)
        Label1.Text = 0
        grid1.Rows.Clear()
        Button5.Enabled = False
        SQL2Conn = New Odbc.OdbcConnection(INtranetStr)
        SQL2Conn.Open()
        SQLConn = New Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()

        SQL = "select * from sg1s  where pl1no=? and sg1date>=? and sg1date<=? order by sg1date,bb1no"
        SQLConnCom = New OdbcCommand(SQL, SQLConn)
        ' CStr(CDate(...)) re-renders the typed date in the current culture's date format before
        ' it is bound. So "2024-5-3" and "2024-05-03" bind the same value.
        AddArgs(SQLConnCom, brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text)))
        rs = SQLConnCom.ExecuteReader
        Do While rs.Read = True
            Application.DoEvents()
            SQL = "select * from bb1  where bb1no=?"
            SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
            AddArgs(SQL2ConnCom, rs("bb1no"))
            rs1 = SQL2ConnCom.ExecuteReader
            If rs1.Read = True Then
                grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), rs1("bb1name"), rs("bb1id"), rs("fe1no"), "", "", "", rs("sg1qty"), rs("sg1date"))
            Else
                grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), "", rs("bb1id"), rs("fe1no"), "", "", "", rs("sg1qty"), rs("sg1date"))

            End If
            rs1.Close()
            Label1.Text = Val(Label1.Text) + rs("sg1qty")
        Loop
        rs.Close()
        SQLConn.Close()
        SQL2Conn.Close()
        MsgBox("完成下載", MsgBoxStyle.OkOnly, "結束")
        Exit Sub
errmsg:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error Code: " & Err.Number)
        SQLConn.Close()
        SQL2Conn.Close()
    End Sub

    ''' <summary>
    ''' Generic table viewer. TextBox3 chooses one of ten queries, and the row layout and the
    ''' Label4, Label5 and Label6 totals depend on the same choice.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim a As Integer
        ' Starts empty, so Case 4, which takes no parameters, binds nothing.
        Dim args() As Object = New Object() {}

        If SQLConn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        If IsDate(TextBox1.Text) = False Then
            MsgBox("日期格式有誤(yyyy-mm-dd)", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        On Error GoTo errmsg
        Label1.Text = 0
        Label4.Text = 0
        Label5.Text = 0
        Label6.Text = 0
        grid1.Rows.Clear()
        SQL2Conn = New Odbc.OdbcConnection(INtranet2Str)
        SQL2Conn.Open()
        SQLConn = New Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        Button5.Enabled = False

        ' CInt on non-numeric text raises and goes to errmsg, after both connections have already
        ' been opened.
        a = CInt(TextBox3.Text)
        Select Case a
            Case 1
                ' A blank flno drops the be1fno filter, so all values of it are returned for the
                ' branch.
                If Trim(flno.Text) <> "" Then
                    SQL = "select * from sg1 where be1fno=? and pl1no=? and sg1date>=? and sg1date<=? order by sg1date,bb1no"
                    args = New Object() {flno.Text, brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text))}
                Else
                    SQL = "select * from sg1 where  pl1no=? and sg1date>=? and sg1date<=? order by sg1date,bb1no"
                    args = New Object() {brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text))}
                End If


            Case 2
                If Trim(flno.Text) <> "" Then
                    SQL = "select * from sg2 where  be1fno=? and pl1no=? and sg2date>=? and sg2date<=? order by sg2date,fe1no"
                    args = New Object() {flno.Text, brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text))}
                Else
                    SQL = "select * from sg2 where  pl1no=? and sg2date>=? and sg2date<=? order by sg2date,fe1no"
                    args = New Object() {brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text))}
                End If
            Case 3
                SQL = "select * from sg4 where pl1no=? and sg4date>=? and sg4date<=? order by sg4date,bb1no"
                args = New Object() {brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text))}
            Case 4
                SQL = "select * from st2 order by st2no"
            Case 5
                SQL = "select * from sg7 where pl1no=? and sg7month=?"
                args = New Object() {brano.Text, TextBox2.Text}
            Case 6
                SQL = "select * from be1w where pl1no=? and bh1lst like ?  order by bh1lst,bb1no,bb1id2 "
                ' Turns yyyymm into a two-digit year offset, month and wildcard. For "202405":
                ' 2024 - 1911 = 113, the padded "00113" keeps its last two digits "13", and the
                ' pattern becomes "1305%".
                args = New Object() {brano.Text, Strings.Right("00" & Trim(Str(Val(Mid(TextBox2.Text, 1, 4)) - 1911)), 2) & Mid(TextBox2.Text, 5, 2) & "%"}
            Case 7
                SQL = "select *  from sg1s where pl1no=? and sg1date>=? and sg1date<=?"
                args = New Object() {brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text))}
            Case 8
                If machno.Text = "" Then
                    SQL = "select * from be1 where pl1no=? and bh1lst like ? order by fe1no,bh1lst,bb1no"
                    ' Unlike Case 6, the raw TextBox2 text is used as the bh1lst prefix, for
                    ' example "202405%".
                    args = New Object() {brano.Text, TextBox2.Text & "%"}
                Else
                    SQL = "select * from be1 where pl1no=? and bh1lst like ? and bb1no=? order by fe1no,bh1lst,bb1no"
                    args = New Object() {brano.Text, TextBox2.Text & "%", machno.Text}
                End If
            Case 9
                SQL = "select * from be3 where pl1no=? and bh1lst like ?   order by fe1no,bh1lst,bh1ser"
                args = New Object() {brano.Text, TextBox2.Text & "%"}
            Case 10 'be3yn
                SQL = "select * from be3yn where be3month=? order by pl1no"
                args = New Object() {TextBox2.Text}
        End Select

        ' Cases 8, 9 and 10 read tables on the INtranet2Str connection; every other case reads the
        ' INtranetStr one.
        If a <> 8 And a <> 9 And a <> 10 Then
            SQLConnCom = New OdbcCommand(SQL, SQLConn)
            ' Passing an Object() to the ParamArray hands the array over as the argument list
            ' itself, so each element becomes one positional parameter.
            AddArgs(SQLConnCom, args)
            rs = SQLConnCom.ExecuteReader
        Else
            SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
            AddArgs(SQL2ConnCom, args)
            rs = SQL2ConnCom.ExecuteReader
        End If
        Do While rs.Read = True
            Application.DoEvents()

            Select Case a
                Case 1
                    grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), "", "", rs("fe1no"), rs("st2no"), "", "", rs("sg1qty2"), rs("sg1date"))
                    ' For sg1, st2no "N" quantities are summed into Label5 and every other code
                    ' into Label6.
                    If rs("st2no") = "N" Then
                        Label5.Text = Val(Label5.Text) + rs("sg1qty2")
                    Else
                        Label6.Text = Val(Label6.Text) + rs("sg1qty2")
                    End If

                Case 2
                    grid1.Rows.Add(rs("pl1no") & rs("be1fno"), "", "", "", "", rs("fe1no"), rs("st2no"), "", "", rs("sg2qty2"), rs("sg2date"))
                    ' For sg2 the split is on "D" instead: "D" goes into Label5 and the rest into
                    ' Label6.
                    If rs("st2no") = "D" Then
                        Label5.Text = Val(Label5.Text) + rs("sg2qty2")
                    Else
                        Label6.Text = Val(Label6.Text) + rs("sg2qty2")
                    End If
                Case 3
                    grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), "", "", rs("fe1no"), "", "", rs("sg4rqty"), rs("sg4oqty"), rs("sg4date"), rs("sg4month"))
                Case 4
                    grid1.Rows.Add("", rs("st2no"), "", rs("st2name"), "", "", rs("st2type"), "", "", "", "")
                Case 5
                    grid1.Rows.Add(rs("pl1no"), "", "", rs("sg7month"), "", "", rs("sg7yn"), "", "", "", "")
                Case 6
                    grid1.Rows.Add(rs("pl1no"), rs("bb1no"), rs("bb1id2"), rs("be1date") & "-" & rs("bd2hnum") & "-" & rs("bd2lnum"), rs("bb1id"), rs("be1price"), rs("bh1lst"), rs("be1bdate"), rs("be1edate"), rs("be1qty"), rs("bh1date"), rs("bd2pi"), rs("be1occ"), rs("su1name1"), rs("be1omon") & "-" & rs("bd2number") & "-" & rs("be1qty2"))
                Case 7
                    grid1.Rows.Add(rs("pl1no"), rs("sg1date"), rs("sg1qty"))
                    Label4.Text = Val(Label4.Text) + rs("sg1qty")
                Case 8
                    ' The first column here is be1qty rather than pl1no, and the tenth column
                    ' shows bh1num and be1qty joined by "-".
                    grid1.Rows.Add(rs("be1qty"), rs("bb1no"), rs("bb1id2"), "POS-" & rs("be1fno"), rs("bb1id"), rs("fe1no"), rs("bh1lst"), rs("bh1ser"), rs("bh1count"), rs("bh1num") & "-" & rs("be1qty"), rs("bh1ym"), rs("bh1ym2"), rs("rate"), rs("be1type"), rs("be1price"), rs("bi1range"), rs("bh1mac"))
                    Label4.Text = Val(Label4.Text) + rs("be1qty")
                    ' Negative quantities go to Label5 and zero or positive ones to Label6, so
                    ' Label5 plus Label6 equals Label4.
                    If rs("be1qty") < 0 Then
                        Label5.Text = Val(Label5.Text) + rs("be1qty")
                    Else
                        Label6.Text = Val(Label6.Text) + rs("be1qty")
                    End If

                Case 9
                    grid1.Rows.Add(rs("pl1no"), rs("bb1no"), rs("bb1id2"), "POS-" & rs("be1fno"), rs("bb1id"), rs("fe1no"), rs("bh1lst"), rs("bh1ser"), rs("bh1count"), rs("bh1num"), rs("bh1ym"), rs("bh1ym2"), rs("rate"), rs("be1type"), rs("be1price"), rs("bi1range"), rs("bh1mac"))
                    Label4.Text = Val(Label4.Text) + rs("be1qty")
                    If rs("be1qty") < 0 Then
                        Label5.Text = Val(Label5.Text) + rs("be1qty")
                    Else
                        Label6.Text = Val(Label6.Text) + rs("be1qty")
                    End If
                Case 10
                    grid1.Rows.Add(rs("pl1no"), rs("be3month"), rs("be3yn"))
            End Select

            ' Label1 counts rows for every case, including 3, 4, 5, 6 and 10, which add no totals.
            Label1.Text = Val(Label1.Text) + 1
        Loop
        rs.Close()
        SQLConn.Close()
        SQL2Conn.Close()
        MsgBox("完成下載", MsgBoxStyle.OkOnly, "結束")
        Exit Sub
errmsg:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error Code: " & Err.Number)
        SQLConn.Close()
        SQL2Conn.Close()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    ''' <summary>
    ''' For each machine in STATISTIC for branch brano and month TextBox2, computes a gift cost and
    ''' a percentage of it against that month's coinin takings. grid1 column 1 gets machno and
    ''' column 2 gets the percentage, which is the layout Button5 writes back.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim fortrue, forgift, CalGift, low As Double
        Dim TruePri, TrueGift As Double
        ' Any open connection means some handler is still running, so this one returns without
        ' doing anything.
        If WinGiftConn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        If SQLConn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        If SQL2Conn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        On Error GoTo errmsg
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        grid1.Rows.Clear()
        WinGiftConn = New Odbc.OdbcConnection(WinGiftStr)
        WinGiftConn.Open()
        TruePri = 0
        TrueGift = 0
        Label1.Text = 0
        ' Only the first BALANCE row is used for the two unit prices. With no row, TruePri and
        ' TrueGift stay 0, and the ticket and bonus terms add nothing.
        SQL = "select * from BALANCE where logbrano=? and  date=?"
        WinGiftConnCom = New OdbcCommand(SQL, WinGiftConn)
        AddArgs(WinGiftConnCom, brano.Text, TextBox2.Text)
        rs = WinGiftConnCom.ExecuteReader
        If rs.Read = True Then
            TruePri = rs("truepri")
            TrueGift = rs("truegift")
        End If
        rs.Close()
        SQL = "select * from STATISTIC where logbrano=? and  date=? order by  logbrano,machno"
        WinGiftConnCom = New OdbcCommand(SQL, WinGiftConn)
        AddArgs(WinGiftConnCom, brano.Text, TextBox2.Text)
        rs = WinGiftConnCom.ExecuteReader
        Do While rs.Read = True
            Application.DoEvents()
            ' Gift cost is giftcost + (ticket - ticksave) * TruePri + (bonus + coin) * TrueGift,
            ' rounded to 2 places. Example: 100 + (50 - 10) * 0.5 + (3 + 2) * 4 = 100 + 20 + 20 =
            ' 140.
            CalGift = Math.Round(rs("giftcost") + ((rs("ticket") - rs("ticksave")) * TruePri) + ((rs("bonus") + rs("coin")) * TrueGift), 2)
            forgift = 0
            fortrue = 0
            ' Defaults for a machine with no matching coinin row: intake 0, unit price 5, and
            ' percentage 0.
            low = 5
            ' Totals coinin per machine for the month where kindno is "3", overtime is set and
            ' kindcoin is empty. The grouping makes one summed row per machno.
            SQL = "select machno,machine,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,unpri from coinin where vdate like ? and overtime<>'' and kindcoin='' and machno<>'' and kindno='3'  and machno=? group by machno"

            RFConnCom = New OdbcCommand(SQL, RfConn)
            ' The month pattern becomes "yyyy-mm%", so "202405" gives "2024-05%" and matches vdate
            ' values written as yyyy-mm-dd.
            AddArgs(RFConnCom, Mid(TextBox2.Text, 1, 4) & "-" & Mid(TextBox2.Text, 5, 2) & "%", rs("machno"))
            rs1 = RFConnCom.ExecuteReader
            If rs1.Read = True Then
                low = rs1("unpri")
                ' Each box counts as 1000 coins: qtytotal 200 with boxtotal 1 gives forgift =
                ' 1200.
                forgift = rs1("qtytotal") + rs1("boxtotal") * 1000
                ' Skips the division when intake or unit price makes the product zero or negative,
                ' leaving fortrue at 0.
                If (forgift * low) > 0 Then
                    ' Example: with forgift 1200 and low 5 the takings are 6000, so fortrue = 100
                    ' * 140 / 6000 = 2.333, rounded to 2.33.
                    fortrue = Math.Round((100 * CalGift / (forgift * low)), 2)
                End If
            End If
            rs1.Close()
            grid1.Rows.Add(rs("logbrano"), rs("machno"), fortrue, rs("machine"), Math.Round((rs("ticket") - rs("ticksave")) * TruePri, 2), Math.Round(rs("giftcost"), 2), Math.Round((rs("bonus") + rs("coin")) * TrueGift, 2), CalGift, forgift, forgift * low, rs("rate"))
            Label1.Text = Val(Label1.Text) + 1
        Loop
        rs.Close()
        ' After the loop, Label1 shows the two unit prices instead of the row count.
        Label1.Text = CStr(TruePri) & "    " & CStr(TrueGift)
        WinGiftConn.Close()
        RfConn.Close()
        ' Writing rates back needs the grid layout built here, so Button5 is enabled only after
        ' this loader succeeds.
        Button5.Enabled = True
        MsgBox("完成下載", MsgBoxStyle.OkOnly, "結束")
        Exit Sub

errmsg:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error Code: " & Err.Number)
        WinGiftConn.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' For each grid row, sets be1.rate to column 2 where pl1no is brano, bb1no is column 1 and
    ''' bh1ym2 is TextBox2. That matches the machno and percentage columns Button4 filled.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer
        Label1.Text = 0
        If SQL2Conn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        ' An empty grid means nothing to write, and no connection is opened.
        If grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        On Error GoTo errmsg
        SQL2Conn = New Odbc.OdbcConnection(INtranet2Str)
        SQL2Conn.Open()
        For i = 0 To grid1.Rows.Count - 1
            Application.DoEvents()
            SQL = "update be1 set rate=? where pl1no=? and bb1no=? and bh1ym2=?"
            SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
            ' Val turns the cell into a number, so blank or non-numeric text writes "0". brano and
            ' TextBox2 are read at click time, so editing them after Button4 changes which be1
            ' rows are updated.
            AddArgs(SQL2ConnCom, CStr(Val(grid1.Rows(i).Cells(2).Value)), brano.Text, Convert.ToString(grid1.Rows(i).Cells(1).Value), TextBox2.Text)
            SQL2ConnCom.ExecuteNonQuery()
            Label1.Text = Val(Label1.Text) + 1
        Next
        SQL2Conn.Close()
        ' Disabled after one pass, so writing again requires another Button4 run.
        Button5.Enabled = False
        MsgBox("完成下載", MsgBoxStyle.OkOnly, "結束")
        Exit Sub
errmsg:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error Code: " & Err.Number)
        SQL2Conn.Close()
    End Sub

    ''' <summary>
    ''' Copies grid1's header row and cells into a new Excel workbook through late-bound COM. If
    ''' Excel cannot be created, CreateObject raises and the error box is shown.
    ''' </summary>
    Private Sub exportdata_Click(sender As Object, e As EventArgs) Handles exportdata.Click
        Dim Excel As Object
        Dim Sheet As Object
        Dim i, k As Integer
        On Error GoTo ErrMsg
        Excel = CreateObject("excel.application")
        Sheet = CreateObject("excel.sheet")
        ' The workbook stays hidden while the cells are filled and is shown only at the end.
        Excel.Visible = False
        Excel.workbooks.Add()
        ' Marking the workbook as saved means Excel will not prompt to save it when it is closed.
        Excel.ActiveWorkbook.Saved = True
        Excel.Sheets(1).Select() '第1個Sheet
        Excel.Columns("A").Select() '第一欄表題
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.HorizontalAlignment = -4131
        ' The "@" format stores every cell as text, so values such as codes with leading zeros
        ' keep their digits. Columns A to Q cover up to 17 values, the widest row any loader adds.
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("B").Select() '第一欄表題
        Excel.selection.columnwidth = 20 '欄寬
        Excel.selection.HorizontalAlignment = -4131
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("C").Select() '第一欄表題
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.HorizontalAlignment = -4131
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("D").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4131
        Excel.selection.columnwidth = 30 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("E").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("F").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("G").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("H").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("I").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("J").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("K").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("L").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("M").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("N").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("O").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("P").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Excel.Columns("Q").Select() '第一欄表題
        Excel.selection.HorizontalAlignment = -4152
        Excel.selection.columnwidth = 10 '欄寬
        Excel.selection.NumberFormatLocal = "@"
        Label5.Text = 0
        For k = 0 To grid1.ColumnCount - 1
            ' Row 1 gets the grid headers, and Excel cells are 1-based, so grid column k goes to
            ' Excel column k + 1.
            Excel.Cells(1, k + 1).Value = (grid1.Columns(k).HeaderText)
        Next
        For i = 0 To grid1.Rows.Count - 1
            Application.DoEvents()
            For k = 0 To grid1.ColumnCount - 1
                ' Data starts at row 2, below the header row.
                Excel.Cells(i + 2, k + 1).Value = grid1.Rows(i).Cells(k).Value
            Next
            ' Label5 counts exported rows as a progress display.
            Label5.Text = Val(Label5.Text) + 1
        Next
        Excel.Visible = True
        Exit Sub
ErrMsg:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "錯誤 " & Err.Number)
    End Sub

    ''' <summary>
    ''' Rebuilds the RF ledgers for TextBox1 to TextBox4. It first deletes the range, then replays
    ''' sg1s into coinout, be3 into money, sg1 into coinout, sg2 into coinin and sg4 into coinin.
    ''' Each stage opens fresh intranet connections, refills grid1 and resets Label1.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim a As Integer
        a = 0
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str(DateAndTime.Day(Today))), 2)
        ' DefaultButton2 makes No the default answer, so pressing Enter cancels the rebuild.
        Result = MsgBox(" 是否要回存,確認資料?" & TextBox1.Text & "     -   " & TextBox4.Text, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "交班")
        If Result = MsgBoxResult.No Then
            Exit Sub
        End If
        If IsDate(TextBox1.Text) = False Then
            MsgBox("日期格式有誤(yyyy-mm-dd)", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        If SQLConn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        If SQL2Conn.State = Data.ConnectionState.Open Then
            Exit Sub
        End If
        Dim okdate As Boolean
        Dim LogDate As Date
        ' These locals share names with the class fields Kind and KindCoin, so the assignments
        ' below leave those fields untouched.
        Dim Iden, Kind, KindCoin As String
        On Error GoTo errmsg
        brano.Text = UCase(brano.Text)
        Label1.Text = 0
        grid1.Rows.Clear()
        Button5.Enabled = False

        RFreaderStr = Tnmenu.RFreader_Str
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()

        okdate = True
        If okdate = True Then
            ' Every insert below writes an empty kindcoin, and these deletes remove exactly those
            ' rows in the range, so rerunning replaces the rows instead of duplicating them. vdate
            ' is compared with the typed text, so the boxes must be in the same yyyy-mm-dd form
            ' that LogDay writes.
            SQL = "delete from coinout where  vdate>=? and vdate<=? and kindcoin=''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            AddArgs(RFConnCom, TextBox1.Text, TextBox4.Text)
            RFConnCom.ExecuteNonQuery()
            SQL = "delete from money where  vdate>=? and vdate<=? and  kindcoin=''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            AddArgs(RFConnCom, TextBox1.Text, TextBox4.Text)
            RFConnCom.ExecuteNonQuery()
            SQL = "delete from coinin  where  vdate>=? and vdate<=? and kindcoin=''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            AddArgs(RFConnCom, TextBox1.Text, TextBox4.Text)
            RFConnCom.ExecuteNonQuery()
        End If

        SQL2Conn = New Odbc.OdbcConnection(INtranetStr)
        SQL2Conn.Open()


        SQLConn = New Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        ' Unlike Button2, this stage also filters on be1fno = flno.
        SQL = "select * from sg1s  where  be1fno=? and pl1no=? and sg1date>=? and sg1date<=? order by sg1date,bb1no"
        SQLConnCom = New OdbcCommand(SQL, SQLConn)
        AddArgs(SQLConnCom, flno.Text, brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text)))
        rs = SQLConnCom.ExecuteReader
        Do While rs.Read = True
            Application.DoEvents()
            ' In this first stage the time is taken from sg1date itself. The later stages use a
            ' synthetic counter instead.
            LogTime = Strings.Right("00" & Trim(Str(Hour(CDate(rs("sg1date"))))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(CDate(rs("sg1date"))))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(CDate(rs("sg1date"))))), 2)
            LogDay = Trim(Str(Year(CDate(rs("sg1date"))))) & "-" & Strings.Right("00" & Trim(Str(Month(CDate(rs("sg1date"))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(CDate(rs("sg1date"))))), 2)
            SQL = "select * from bb1  where bb1no=?"
            SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
            AddArgs(SQL2ConnCom, rs("bb1no"))
            rs1 = SQL2ConnCom.ExecuteReader

            If rs1.Read = True Then

                grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), rs1("bb1name"), rs("bb1id"), rs("fe1no"), "", "", rs("be1fno"), rs("sg1qty"), LogDay & " " & LogTime)
            Else
                grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), "", rs("bb1id"), rs("fe1no"), "", "", rs("be1fno"), rs("sg1qty"), LogDay & " " & LogTime)
            End If
            Label1.Text = Val(Label1.Text) + rs("sg1qty")

            SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl,unpri) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

            RFConnCom = New OdbcCommand(SQL, RfConn)
            ' Each sg1s row becomes one coinout row with machno bb1no, coinbox "0", kindno "3" and
            ' unpri "5". The machine name is blank when no bb1 row was found.
            AddArgs(RFConnCom, LogDay, Convert.ToString(rs("bb1no")), Convert.ToString(If(rs1.HasRows, rs1("bb1name"), "")), "0", Convert.ToString(rs("sg1qty")), "admin", LogDay & " " & LogTime, "", "3", Convert.ToString(rs("bb1id")), Convert.ToString(rs("bb1id2")), Convert.ToString(rs("fe1no")), "5")
            RFConnCom.ExecuteNonQuery()
            rs1.Close()
        Loop
        rs.Close()
        SQLConn.Close()
        SQL2Conn.Close()

        SQL2Conn = New Odbc.OdbcConnection(INtranet2Str)
        SQL2Conn.Open()
        SQLConn = New Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        Label1.Text = 0
        ' Converts yyyy-mm-dd into the two-digit year offset plus month and day. "2024-05-03"
        ' gives 2024 - 1911 = 113, kept as "13", so the result is "130503".
        bChyymm = Strings.Right(Trim(Str(Val(Mid(TextBox1.Text, 1, 4)) - 1911)), 2) & Mid(TextBox1.Text, 6, 2) & Mid(TextBox1.Text, 9, 2)
        eChyymm = Strings.Right(Trim(Str(Val(Mid(TextBox4.Text, 1, 4)) - 1911)), 2) & Mid(TextBox4.Text, 6, 2) & Mid(TextBox4.Text, 9, 2)
        a = 0
        SQL = "select * from be3  where  be1fno=? and pl1no=? and bh1lst>=? and bh1lst<=?  ORDER BY bh1lst,bh1ser"
        SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
        ' Appending "01" and "99" turns the day keys into inclusive text bounds on bh1lst, for
        ' example "13050301" to "13050399".
        AddArgs(SQL2ConnCom, flno.Text, brano.Text, bChyymm & "01", eChyymm & "99")
        rs = SQL2ConnCom.ExecuteReader
        Do While rs.Read = True
            a = a + 1
            ' vtime is a counter, not a real time: the first row gets 00:00:01 and row 75 gets
            ' 00:01:15, which gives each row in the stage a distinct time.
            LogDate = DateAdd("s", a, "2020-07-01 00:00:00")
            Application.DoEvents()
            Label1.Text = Val(Label1.Text) + rs("bh1num")
            LogTime = Strings.Right("00" & Trim(Str(Hour(LogDate))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(LogDate))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(LogDate))), 2)
            ' Reverses the earlier conversion: bh1lst "130503.." gives Val("113") + 1911 = 2024,
            ' so LogDay is "2024-05-03". The "1" prefix assumes a three-digit year offset starting
            ' with 1.
            LogDay = Trim(Str(Val(1 & Mid(rs("bh1lst"), 1, 2)) + 1911)) & "-" & Mid(rs("bh1lst"), 3, 2) & "-" & Mid(rs("bh1lst"), 5, 2)
            SQL = "select * from bb1  where bb1no=?"
            SQLConnCom = New OdbcCommand(SQL, SQLConn)
            AddArgs(SQLConnCom, rs("bb1no"))
            rs1 = SQLConnCom.ExecuteReader
            If rs1.Read = True Then

                ' A grid row is shown only when bb1 matches, but the money insert below runs for
                ' every be3 row.
                grid1.Rows.Add(rs("pl1no"), rs("bb1no"), rs("bb1id2"), LogDay & rs1("bb1name") & rs("be1fno"), rs("bb1id"), rs("fe1no"), rs("bh1lst"), rs("bh1ser"), rs("bh1count"), rs("bh1num"), rs("bh1ym"), rs("bh1ym2"), rs("rate"), rs("be1type"), rs("be1price"), rs("bi1range"), rs("bh1mac"))
            End If

            Dim cash As String
            ' be1type 2 is flagged as cash "1"; every other type is written as "0".
            If rs("be1type") = 2 Then
                cash = "1"
            Else
                cash = "0"
            End If
            SQL = "insert into money (vdate,vtime,machno,machine,begmeter,endmeter,coinqty,userid,machid,machser,machfl,unpri,bi1range,cash,ban,overtime) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? )"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            ' begmeter and endmeter both get bh1count and coinqty gets bh1num. overtime stores
            ' bh1lst, so it is non-empty whenever bh1lst is.
            AddArgs(RFConnCom, LogDay, LogDay & " " & LogTime, Convert.ToString(rs("bb1no")), Convert.ToString(If(rs1.HasRows, rs1("bb1name"), "")), Convert.ToString(rs("bh1count")), Convert.ToString(rs("bh1count")), Convert.ToString(rs("bh1num")), "admin", Convert.ToString(rs("bb1id")), Convert.ToString(rs("bb1id2")), Convert.ToString(rs("fe1no")), Convert.ToString(rs("be1price")), Convert.ToString(rs("bi1range")), cash, "0", Convert.ToString(rs("bh1lst")))
            RFConnCom.ExecuteNonQuery()
            rs1.Close()
        Loop
        rs.Close()
        SQLConn.Close()
        SQL2Conn.Close()

        SQL2Conn = New Odbc.OdbcConnection(INtranetStr)
        SQL2Conn.Open()
        SQLConn = New Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        a = 0
        Label1.Text = 0
        SQL = "select * from sg1  where  be1fno=? and pl1no=? and sg1date>=? and sg1date<=? order by sg1date,bb1no"
        SQLConnCom = New OdbcCommand(SQL, SQLConn)
        AddArgs(SQLConnCom, flno.Text, brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text)))
        rs = SQLConnCom.ExecuteReader
        Do While rs.Read = True
            a = a + 1
            LogDate = DateAdd("s", a, "2020-07-01 00:00:00")
            LogTime = Strings.Right("00" & Trim(Str(Hour(LogDate))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(LogDate))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(LogDate))), 2)
            LogDay = Trim(Str(Year(CDate(rs("sg1date"))))) & "-" & Strings.Right("00" & Trim(Str(Month(CDate(rs("sg1date"))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(CDate(rs("sg1date"))))), 2)
            Application.DoEvents()
            Label1.Text = Val(Label1.Text) + rs("sg1qty2")
            SQL = "select * from bb1  where bb1no=?"
            SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
            AddArgs(SQL2ConnCom, rs("bb1no"))
            rs1 = SQL2ConnCom.ExecuteReader

            If rs1.Read = True Then

                ' The fifth grid column carries sg1qty2 in this stage instead of bb1id.
                grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), rs1("bb1name"), rs("sg1qty2"), rs("fe1no"), "", "", rs("be1fno"), rs("sg1qty2"), LogDay & " " & LogTime)
                Iden = rs1("bb1name")
            Else
                grid1.Rows.Add(rs("pl1no") & rs("be1fno"), rs("bb1no"), rs("bb1id2"), "", rs("sg1qty2"), rs("fe1no"), "", "", rs("be1fno"), rs("sg1qty2"), LogDay & " " & LogTime)
                Iden = ""
            End If

            ' M, N, P and R keep bb1no as machno with kindno 1, 2, 4 and 6. X, K, U, Q and S map
            ' to machno A through E with kindno 8. Any other code becomes Z. Iden is the bb1name
            ' when one was found, and otherwise the fixed label for that code.
            Select Case rs("st2no")
                Case "M" '盤出
                    If Iden = "" Then
                        Iden = "櫃台領"
                    End If
                    KindCoin = "1"
                    Kind = rs("bb1no")
                Case "N" '盤入
                    If Iden = "" Then
                        Iden = "兌幣領"
                    End If
                    KindCoin = "2"
                    Kind = rs("bb1no")
                Case "P" '賣出
                    If Iden = "" Then
                        Iden = "賣出"
                    End If
                    KindCoin = "4"
                    Kind = rs("bb1no")
                Case "R" '盤差
                    If Iden = "" Then
                        Iden = "盤差"
                    End If
                    KindCoin = "6"
                    Kind = rs("bb1no")
                Case "X"
                    If Iden = "" Then
                        Iden = "庫房"
                    End If
                    KindCoin = "8"
                    Kind = "A"
                Case "K"
                    If Iden = "" Then
                        Iden = "樓層"
                    End If
                    KindCoin = "8"
                    Kind = "B"
                Case "U"
                    If Iden = "" Then
                        Iden = "兌幣促銷"
                    End If
                    KindCoin = "8"
                    Kind = "C"
                Case "Q"
                    If Iden = "" Then
                        Iden = "代幣交換"
                    End If
                    KindCoin = "8"
                    Kind = "D"
                Case "S"
                    If Iden = "" Then
                        Iden = "提幣機"
                    End If
                    KindCoin = "8"
                    Kind = "E"
                Case Else
                    If Iden = "" Then
                        Iden = "其他"
                    End If
                    KindCoin = "8"
                    Kind = "Z"
            End Select

            ' Z rows appear in the grid but are not written to coinout.
            If Kind <> "Z" Then
                SQL = "insert into coinout (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machser,machfl) values (?,?,?,?,?,?,?,?,?,?,?)"
                RFConnCom = New OdbcCommand(SQL, RfConn)
                AddArgs(RFConnCom, LogDay, Kind, Iden, "0", Convert.ToString(rs("sg1qty2")), "admin", LogDay & " " & LogTime, "", KindCoin, Convert.ToString(rs("bb1id2")), Convert.ToString(rs("fe1no")))
                RFConnCom.ExecuteNonQuery()
            End If
            rs1.Close()
        Loop
        rs.Close()
        SQLConn.Close()
        SQL2Conn.Close()
        SQL2Conn = New Odbc.OdbcConnection(INtranetStr)
        SQL2Conn.Open()
        SQLConn = New Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        a = 0
        Label1.Text = 0
        SQL = "select * from sg2  where  be1fno=? and pl1no=? and sg2date>=? and sg2date<=? and st2no<>'A' order by sg2date"
        SQLConnCom = New OdbcCommand(SQL, SQLConn)
        AddArgs(SQLConnCom, flno.Text, brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text)))
        rs = SQLConnCom.ExecuteReader
        Do While rs.Read = True
            a = a + 1
            LogDate = DateAdd("s", a, "2020-07-01 00:00:00")
            LogTime = Strings.Right("00" & Trim(Str(Hour(LogDate))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(LogDate))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(LogDate))), 2)
            LogDay = Trim(Str(Year(CDate(rs("sg2date"))))) & "-" & Strings.Right("00" & Trim(Str(Month(CDate(rs("sg2date"))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(CDate(rs("sg2date"))))), 2)
            Application.DoEvents()
            Label1.Text = Val(Label1.Text) + rs("sg2qty2")

            grid1.Rows.Add(rs("pl1no"), rs("be1fno"), rs("st2no"), rs("sg2qty2"), rs("fe1no"), "", "", rs("fe1no"), rs("sg2qty2"), LogDay & " " & LogTime)
            ' This stage does no bb1 lookup, so Iden is reset and always ends up as the fixed
            ' label for the st2no code.
            Iden = ""
            ' Y, L, H, E and G map to machno A through E with kindno 8. D and B use machno "001"
            ' with kindno 1 and 4. Any other code is written with machno "X" and an empty kindno.
            Select Case rs("st2no")
                Case "Y"
                    If Iden = "" Then
                        Iden = "庫房"
                    End If
                    Kind = "A"
                    KindCoin = "8"
                Case "L"
                    If Iden = "" Then
                        Iden = "樓層"
                    End If
                    Kind = "B"
                    KindCoin = "8"
                Case "H"
                    If Iden = "" Then
                        Iden = "兌幣促銷"
                    End If
                    Kind = "C"
                    KindCoin = "8"
                Case "E"
                    If Iden = "" Then
                        Iden = "代幣交換"
                    End If
                    Kind = "D"
                    KindCoin = "8"
                Case "G"
                    If Iden = "" Then
                        Iden = "提幣機"
                    End If
                    Kind = "E"
                    KindCoin = "8"
                Case "D"
                    If Iden = "" Then
                        Iden = "櫃台退回"
                    End If
                    KindCoin = "1"
                    Kind = "001"
                Case "A"
                    If Iden = "" Then
                        Iden = "開箱"
                    End If
                    KindCoin = "3"
                    Kind = "001"
                Case "B"
                    If Iden = "" Then
                        Iden = "買幣"
                    End If
                    KindCoin = "4"
                    Kind = "001"
                Case Else
                    If Iden = "" Then
                        Iden = "其他"
                    End If
                    KindCoin = ""
                    Kind = "X"
            End Select
            SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machfl) values (?,?,?,?,?,?,?,?,?,?)"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            AddArgs(RFConnCom, LogDay, Kind, Iden, "0", Convert.ToString(rs("sg2qty2")), "admin", LogDay & " " & LogTime, "", KindCoin, Convert.ToString(rs("fe1no")))
            RFConnCom.ExecuteNonQuery()
            rs1.Close()
        Loop
        rs.Close()
        SQLConn.Close()
        SQL2Conn.Close()


        SQL2Conn = New Odbc.OdbcConnection(INtranetStr)
        SQL2Conn.Open()
        SQLConn = New Odbc.OdbcConnection(INtranetStr)
        SQLConn.Open()
        a = 0
        Label1.Text = 0
        ' Final stage: each sg4 row can yield up to two coinin rows for machno "001".
        SQL = "select * from sg4  where  be1fno=? and pl1no=? and sg4date>=? and sg4date<=? order by sg4date"
        SQLConnCom = New OdbcCommand(SQL, SQLConn)
        AddArgs(SQLConnCom, flno.Text, brano.Text, CStr(CDate(TextBox1.Text)), CStr(CDate(TextBox4.Text)))
        rs = SQLConnCom.ExecuteReader
        Do While rs.Read = True
            a = a + 1
            LogDate = DateAdd("s", a, "2020-07-01 00:00:00")
            LogTime = Strings.Right("00" & Trim(Str(Hour(LogDate))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(LogDate))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(LogDate))), 2)
            LogDay = Trim(Str(Year(CDate(rs("sg4date"))))) & "-" & Strings.Right("00" & Trim(Str(Month(CDate(rs("sg4date"))))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(CDate(rs("sg4date"))))), 2)
            Application.DoEvents()
            Label1.Text = Val(Label1.Text) + rs("sg4rqty")

            grid1.Rows.Add(rs("pl1no"), rs("be1fno"), rs("sg4date"), rs("sg4rqty"), rs("fe1no"), "", "", rs("fe1no"), rs("sg4oqty"), LogDay & " " & LogTime)
            Iden = ""
            Kind = "001"
            ' A non-zero sg4rqty is written with kindno "2". A row with both quantities zero is
            ' shown in the grid but writes nothing.
            If rs("sg4rqty") <> 0 Then
                KindCoin = "2"
                Iden = "ATM退回"
                SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machfl) values (?,?,?,?,?,?,?,?,?,?)"
                RFConnCom = New OdbcCommand(SQL, RfConn)
                AddArgs(RFConnCom, LogDay, Kind, Iden, "0", Convert.ToString(rs("sg4rqty")), "admin", LogDay & " " & LogTime, "", KindCoin, Convert.ToString(rs("fe1no")))
                RFConnCom.ExecuteNonQuery()
            End If
            ' A non-zero sg4oqty is written as a separate row with kindno "7".
            If rs("sg4oqty") <> 0 Then
                KindCoin = "7"
                Iden = "ATM開箱"
                SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machfl) values (?,?,?,?,?,?,?,?,?,?)"
                RFConnCom = New OdbcCommand(SQL, RfConn)
                AddArgs(RFConnCom, LogDay, Kind, Iden, "0", Convert.ToString(rs("sg4oqty")), "admin", LogDay & " " & LogTime, "", KindCoin, Convert.ToString(rs("fe1no")))
                RFConnCom.ExecuteNonQuery()
            End If
            rs1.Close()
        Loop
        rs.Close()
        SQLConn.Close()
        SQL2Conn.Close()
        ' The RF connection stays open through all five stages and is closed only here or in
        ' errmsg.
        RfConn.Close()
        MsgBox("完成下載", MsgBoxStyle.OkOnly, "結束")
        Exit Sub
errmsg:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error Code: " & Err.Number)
        SQLConn.Close()
        SQL2Conn.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' Adds one parameter per argument, named p1, p2 and so on. ODBC binds "?" markers by position,
    ''' so the argument order must match the placeholders in the SQL; the names play no part.
    ''' AddArgs(cmd, "A", "202405") binds "A" to the first "?" and "202405" to the second.
    ''' </summary>
    Private Sub AddArgs(ByVal Com As OdbcCommand, ByVal ParamArray Args() As Object)
        Dim i As Integer
        For i = 0 To Args.Length - 1
            Com.Parameters.AddWithValue("p" & (i + 1), Args(i))
        Next
    End Sub
End Class
