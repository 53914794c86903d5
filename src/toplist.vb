' Builds monthly reports of token intake and meter readings per machine from the RF reader
' database over ODBC. On load it shows the current month: Grid1 gets per-machine token totals, the
' cash field gets a cash sum, and GRID2 gets meter balances. Button1 reruns those queries for the
' typed year and month, limited to machines whose number starts with the chosen digit, and Button2
' lists daily totals instead. Button3 reads the branch number from the system table and sums a
' quantity from the second ODBC database. The buttons share RfConn, whose open state acts as a
' busy guard, plus the bYYMMDD month prefix and the KindCoin filter.
Imports System.Data.OleDb
Public Class toplist
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer

    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String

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
    Dim Kindno As Integer

    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim bYYMMDD As String
    Dim eYYMMDD As String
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

    Private RM As System.Resources.ResourceManager
    Private CI As System.Globalization.CultureInfo
    Private vbFP As System.Drawing.Font
    Private vbHead As System.Drawing.Font
    Private Sub toplist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Text = tnmenu.Button19.Text
        RM = New System.Resources.ResourceManager("RENVODOR.toplist", System.Reflection.Assembly.GetExecutingAssembly())

        ' Only "E" sets the two fonts; "C" leaves CI unassigned.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New Drawing.Font("Arial", 9, FontStyle.Bold)
                vbHead = New Drawing.Font("Arial", 9, FontStyle.Bold)


            Case "C"

            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select


        ' A blank entry followed by the digits 0 to 9; a blank choice makes the machine filter in
        ' Button1 the pattern "%", which matches every machine.
        receiptname.Items.Clear()
        receiptname.Items.Add("")
        For i = 0 To 9
            receiptname.Items.Add(Trim(i))

        Next

        receiptname.Text = ""
        ' Checking scoin selects rows whose kindcoin is empty, which the loops label silvertoken;
        ' otherwise rows marked "*" are selected, which they label goldtoken.
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        total.Text = 0
        If tnmenu.Edit_USER = "User" Then
        End If

        byy.Text = Trim(Str(Year(Today)))
        ' Pads the month to two digits, e.g. 3 gives "003" and then "03", so bYYMMDD becomes
        ' "2024-03"; with "%" appended it matches any vdate or vtime that starts with that month.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()


        ' Only kindno '3' rows count, summed per machine so that each machine gets one grid row.
        SQL = "select machno,machine,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinin where  kindcoin=? and vdate like ?  and kindno='3' group by machno"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "%")
        rs = RFConnCom.ExecuteReader
        While rs.Read
            If rs("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If


            ' Boxes count as 1000 tokens plus the loose quantity, e.g. boxtotal 2 and qtytotal 35
            ' give 2035. The text field is added numerically and keeps a running sum across
            ' machines.
            total.Text = total.Text + (rs("boxtotal") * 1000) + rs("qtytotal")

            Grid1.Rows.Add(rs("machno"), rs("machine"), ((rs("boxtotal")) * 1000) + rs("qtytotal"), Kind)
        End While
        rs.Close()

        cash.Text = 0

        ' Only rows with cash '1' are summed, over the whole month, with no machine grouping.
        SQL = "select sum(coinqty) qtytotal from money where  kindcoin=? and vdate like ?  and cash='1'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "%")
        rs = RFConnCom.ExecuteReader
        While rs.Read

            cash.Text = cash.Text + rs("qtytotal")
        End While
        rs.Close()


        '咪錶部份
        TextBox1.Text = 0

        GRID2.Rows.Clear()

        SQL = "select machno,machine,sum(line1)  acount1,sum(line2)  acount2,sum(line3)  acount3,sum(line4)  acount4,sum(line5)  acount5 from meterlist where  vtime like ? group by machno"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vtime", bYYMMDD & "%")
        rs = RFConnCom.ExecuteReader
        While rs.Read

            ' The net meter value is line1 - line2 + line3 - line4, e.g. 500 - 120 + 30 - 10 =
            ' 400. line5 is only shown in its own column and is not part of the net.
            TextBox1.Text = Val(TextBox1.Text) + (rs("acount1") - rs("acount2") + rs("acount3") - rs("acount4"))


            GRID2.Rows.Add(rs("machno"), rs("machine"), (rs("acount1") - rs("acount2") + rs("acount3") - rs("acount4")), rs("acount5"), rs("acount1"), rs("acount2"), rs("acount3"), rs("acount4"))

        End While
        rs.Close()
        RfConn.Close()

        RfConn.Close()
        Panel1.Enabled = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An open RfConn means another query is still reading, so the click is ignored; the
        ' Finally blocks close it again.
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        cash.Text = 0
        TextBox1.Text = 0
        total.Text = 0
        Panel1.Enabled = False
        Try

        ' Str forces the year text through a numeric conversion, so a non-numeric year raises an
        ' error. The Finally block still closes the connection and re-enables the panel.
        byy.Text = Trim(Str(byy.Text))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text

        Grid1.Rows.Clear()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()


        ' left(machno,1) like "3%" keeps only machines whose number starts with 3, and a blank
        ' selection keeps them all.
        SQL = "select machno,machine,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinin where  kindcoin=? and vdate like ?  and kindno='3' and left(machno,1) like ? group by machno"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "%")
        RFConnCom.Parameters.AddWithValue("@machno", receiptname.Text & "%")
        rs = RFConnCom.ExecuteReader
        While rs.Read
            If rs("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If


            total.Text = total.Text + (rs("boxtotal") * 1000) + rs("qtytotal")

            Grid1.Rows.Add(rs("machno"), rs("machine"), ((rs("boxtotal")) * 1000) + rs("qtytotal"), Kind)
        End While
        rs.Close()


        ' The cash total ignores the machine filter and skips a NULL sum, which the query returns
        ' when no row matches.
        SQL = "select sum(coinqty) qtytotal from money where  kindcoin=? and vdate like ? and cash='1'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "%")
        rs = RFConnCom.ExecuteReader
        While rs.Read
            If Not IsDBNull(rs("qtytotal")) Then
                cash.Text = Val(cash.Text) + rs("qtytotal")

            End If
        End While
        rs.Close()


        GRID2.Rows.Clear()
        ' Same net meter formula as in the load, restricted by the same first-digit filter as
        ' Grid1.
        SQL = "select machno,machine,sum(line1)  acount1,sum(line2)  acount2,sum(line3)  acount3,sum(line4)  acount4,sum(line5)  acount5 from meterlist where  vtime like ?  and left(machno,1) like ? group by machno"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vtime", bYYMMDD & "%")
        RFConnCom.Parameters.AddWithValue("@machno", receiptname.Text & "%")
        rs = RFConnCom.ExecuteReader
        While rs.Read

            TextBox1.Text = Val(TextBox1.Text) + (rs("acount1") - rs("acount2") + rs("acount3") - rs("acount4"))


            GRID2.Rows.Add(rs("machno"), rs("machine"), (rs("acount1") - rs("acount2") + rs("acount3") - rs("acount4")), rs("acount5"), rs("acount1"), rs("acount2"), rs("acount3"), rs("acount4"))

        End While
        rs.Close()
        Finally
            RfConn.Close()
            Panel1.Enabled = True
        End Try

        ' Column 2 holds the token count, so the busiest machines are listed first.
        Grid1.Sort(Grid1.Columns(2), System.ComponentModel.ListSortDirection.Descending)
        Panel1.Enabled = True
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If

        ' turnover is the only total this button resets and fills; cash, total and TextBox1 keep
        ' their earlier values.
        turnover.Text = 0
        Panel1.Enabled = False
        Try

        byy.Text = Trim(Str(byy.Text))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text

        Grid1.Rows.Clear()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()


        ' Grouping by vdate gives one row per day, and rows with a negative quantity or box count
        ' are left out of both the grid and turnover.
        SQL = "select vdate,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinin where  kindcoin=? and vdate like ?  and kindno='3'  and (coinqty>=0 and coinbox>=0) group by vdate"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "%")
        rs = RFConnCom.ExecuteReader
        While rs.Read
            If rs("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If


            turnover.Text = turnover.Text + (rs("boxtotal") * 1000) + rs("qtytotal")

            ' The machine-name column is left blank because a daily row spans all machines.
            Grid1.Rows.Add(rs("vdate"), "", ((rs("boxtotal")) * 1000) + rs("qtytotal"), Kind)
        End While
        rs.Close()
        Finally
            RfConn.Close()
            Panel1.Enabled = True
        End Try

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim PL1no As String
        Dim bookdate As String
        PL1no = ""
        INtranet2Str = tnmenu.INtraNet2_Str
        ' Only the first row's brano is used, and PL1no stays empty if the table has no rows.
        ' Errors here happen before the On Error handler is set, so they are not caught.
        SQL = "select * from system"
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)

        rs = RFConnCom.ExecuteReader
        If rs.Read() Then
            PL1no = rs("brano")
        End If
        rs.Close()
        RfConn.Close()

        TextBox2.Text = 0
        byy.Text = Trim(Str(byy.Text))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)

        ' From here on any runtime error jumps to L0, which closes the reader and connection and
        ' shows the error text and number.
        On Error GoTo L0
        ' The year is reduced by 1911 and cut to its last two digits, then the month is appended,
        ' e.g. 2024 and "03" give 113, then "13", then "1303"; bh1lst is matched on that prefix.
        bookdate = Microsoft.VisualBasic.Right("00" & Trim(Str(Val(byy.Text) - 1911)), 2) & bmm.Text
        SQL2Conn = New Odbc.OdbcConnection(INtranet2Str)
        SQL2Conn.Open()

        ' Sums be1qty for this branch and month; a NULL sum leaves TextBox2 at 0.
        SQL = "select sum(be1qty) totqty from be3 where pl1no=? and bh1lst like ?"
        SQL2ConnCom = New Odbc.OdbcCommand(SQL, SQL2Conn)
        SQL2ConnCom.Parameters.AddWithValue("@pl1no", PL1no)
        SQL2ConnCom.Parameters.AddWithValue("@bh1lst", bookdate & "%")
        rs = SQL2ConnCom.ExecuteReader
        If rs.Read Then
            If Not IsDBNull(rs("totqty")) Then
                TextBox2.Text = rs("totqty")
            End If
        End If

        rs.Close()

        SQL2Conn.Close()
        Exit Sub
L0:
        ' rs may still point at a reader that an earlier handler already closed.
        If rs IsNot Nothing Then rs.Close()
        SQL2Conn.Close()
        Result = MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error Code: " & Err.Number)
    End Sub
End Class
