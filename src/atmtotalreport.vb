' Builds a coin movement report for a date range from two tables reached through ODBC, shows it in
' a grid and prints it in pages. The load handler puts today's date in the date boxes and copies
' connection strings from tnmenu. The query button reads outgoing and incoming records, turns each
' one into a single count, and appends a totals row. The print handlers then page through the grid
' rows. Page, Count, Lines and TotalLines are shared between the query and print code, so the grid
' must be queried before printing for the page count to match.
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Globalization
Public Class atmtotalreport
    Dim bDataOut(4) As Byte, Chksum As Integer, Buf As String
    Dim Eater_NO(4) As Integer, Ban As String, senddata As String
    Dim MDBConn As New OleDb.OleDbConnection
    Dim MDBCom As OleDb.OleDbCommand
    Dim Mrs As OleDb.OleDbDataReader
    Dim MDBStr, SQL As String
    Dim LogTime As String, LogDay As String
    Dim Checksum As Long, myerror As Exception
    Dim PressSTOP As Integer, TransferMON As Integer
    Dim Kindno As String
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    Dim bYYMMDD As String, eYYMMDD As String
    ''' <summary>
    ''' Replaced on each query; its Open state also serves as the busy guard at the start of
    ''' Button1_Click.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port, KindCoin As String, Kind As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RowList As Integer
    Private RM As System.Resources.ResourceManager
    Private CI As System.Globalization.CultureInfo
    Private vbFP As Font
    Private vbHead As Font
    Dim RowStyle As New DataGridViewCellStyle
    Dim PTdata(100000, 20) As String, TotalLines As Integer = 0
    ''' <summary>
    ''' Page is the zero-based page the next PrintPage call draws, Lines the grid rows per page, and
    ''' Count the first grid row index of the current page.
    ''' </summary>
    Dim Page As Integer = 0, Count As Integer = 0, Lines As Integer = 50
    Private Sub atmtotalreport_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button32.Text
        RM = New System.Resources.ResourceManager("RENVODOR.atmtotalreport", _
                                System.Reflection.Assembly.GetExecutingAssembly())
        ' The language flag picks the culture; "E" also sets bold Arial fonts, and "C" leaves CI
        ' unset.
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

        Kindno = "2"
        KindCoin = ""
        eyy.Text = Trim(Str(Year(Today)))
        ' Prefixing "00" and keeping the right two characters pads the month and day, e.g. 7
        ' becomes "007" then "07", so the dates read yyyy-MM-dd.
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)

        byy.Text = Trim(Str(Year(Today)))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)

        bYYMMDD = byy.Text + "-" + bmm.Text + "-" + bdd.Text
        eYYMMDD = eyy.Text + "-" + emm.Text + "-" + edd.Text

        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim vin As Long = 0, vout As Long = 0, total As Long = 0, invalid As Long = 0
        ' Skips the query while a previous connection is still open.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' A checked scoin selects records with an empty kindcoin; otherwise only records marked
        ' "*" are read.
        If scoin.Checked Then KindCoin = "" Else KindCoin = "*"

        byy.Text = Trim(Str(byy.Text))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        ' TotalLines counts the fetched records plus the totals row, and the page loop in sPrintDoc_PrintPage uses it
        ' to decide whether more pages follow.
        TotalLines = 0
        bYYMMDD = byy.Text + "-" + bmm.Text + "-" + bdd.Text

        eyy.Text = Trim(Str(eyy.Text))
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(emm.Text), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(edd.Text), 2)
        eYYMMDD = eyy.Text + "-" + emm.Text + "-" + edd.Text

        Grid1.Rows.Clear()

        Kindno = "2"

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        Try
        RfConn.Open()

        ' ODBC binds "?" by position, so the two parameters below must be added begin date first;
        ' coinbox and coinqty are compared as text.
        SQL = "select * from coinout where vdate between ? and ? and " + "kindcoin='" + KindCoin + "' and " + " kindno='2' and (coinbox<>'0' or coinqty<>'0')  order by vdate,vtime"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        rs = RFConnCom.ExecuteReader()
        While rs.Read
            ' Records marked "*" get one label and all others the second, appended to kindno in
            ' the last grid column.
            If rs("kindcoin") = "*" Then Kind = "活動" Else Kind = "營業"
            ' Each record's count is coinbox*1000+coinqty, e.g. coinbox 3 and coinqty 250 give
            ' 3250. Outgoing records add to both invalid and total and fill grid columns 1, 3 and
            ' 5.
            invalid = invalid + (rs("coinbox") * 1000 + rs("coinqty"))
            total = total + (rs("coinbox") * 1000 + rs("coinqty"))
            Grid1.Rows.Add(rs("vdate"), rs("coinbox") * 1000 + rs("coinqty"), 0, rs("coinbox") * 1000 + rs("coinqty"), 0, rs("coinbox") * 1000 + rs("coinqty"), rs("userid"), rs("kindno") & Kind)
            TotalLines = TotalLines + 1
        End While
        rs.Close()
        SQL = "select * from coinin where vdate between ? and ? and " + "kindcoin='" + KindCoin + "' and " + " (kindno='2' or kindno='7') and (coinbox<>'0' or coinqty<>'0') order by vdate,vtime"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        rs = RFConnCom.ExecuteReader()
        While rs.Read
            If rs("kindcoin") = "*" Then Kind = "活動" Else Kind = "營業"
            ' Incoming kindno 2 is counted in vin and lowers total. Anything else (kindno 7 by the
            ' query) goes to vout and column 4, leaving total unchanged but lowering the net
            ' column.
            If rs("kindno") = "2" Then
                vin = vin + (rs("coinbox") * 1000 + rs("coinqty"))
                total = total + (rs("coinbox") * 1000 + rs("coinqty")) * -1
                Grid1.Rows.Add(rs("vdate"), 0, rs("coinbox") * 1000 + rs("coinqty"), -1 * (rs("coinbox") * 1000 + rs("coinqty")), 0, -1 * (rs("coinbox") * 1000 + rs("coinqty")), rs("userid"), rs("kindno") & Kind)
            Else
                vout = vout + (rs("coinbox") * 1000 + rs("coinqty"))
                Grid1.Rows.Add(rs("vdate"), 0, 0, 0, (rs("coinbox") * 1000 + rs("coinqty")), -1 * (rs("coinbox") * 1000 + rs("coinqty")), rs("userid"), rs("kindno") & Kind)
            End If
            TotalLines = TotalLines + 1
        End While
        rs.Close()
        RfConn.Close()
        Finally
            If rs IsNot Nothing AndAlso Not rs.IsClosed Then rs.Close()
            RfConn.Close()
        End Try
        ' Sorting by date merges the outgoing and incoming rows; it runs before the totals row is
        ' added so that row stays last.
        Grid1.Sort(Grid1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        ' The percentage is vout*100/total rounded to two decimals, guarded against a zero total.
        ' Example: invalid 5000 and vin 2000 give total 3000; with vout 600 the net is 2400 and
        ' the label "20%".
        If total <> 0 Then
            Grid1.Rows.Add("合計", invalid, vin, total, vout, total - vout, "", Math.Round(vout * 100 / total, 2) & "%")
        Else
            Grid1.Rows.Add("合計", invalid, vin, total, vout, total - vout, "", "")
        End If
        TotalLines = TotalLines + 1
        ' Moving the current cell to the totals row scrolls it into view.
        If Grid1.Rows.Count > 0 Then Grid1.CurrentCell = Grid1.Rows(Grid1.Rows.Count - 1).Cells(0)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Resets paging so output starts at grid row 0. Yes opens the preview and No the print
        ' dialog; both raise PrintPage once per page.
        Page = 0 : Count = 0 : Lines = 50 : RowList = 0
        Result = MsgBox("是否預覽", vbYesNo, "預覽")
        If Result = vbNo Then
            If sPrintDia.ShowDialog = DialogResult.OK Then
                sPrintDoc.Print()
            End If
        Else
            sPrintPre.ShowDialog()
        End If
    End Sub

    Private Sub sPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage
        Dim vbFont As New Font("新細明體", 10)
        Dim vbBigFont As New Font("新細明體", 14)
        Dim g As Graphics = e.Graphics
        ' Count is the first grid index on this page, e.g. Page 1 with 50 lines covers rows 50 to
        ' 99.
        Count = (Page * Lines)
        RowList = 0
        For list As Integer = Count To Count + Lines - 1
            ' The header is drawn once per page on the first pass: the title at y=20, the column
            ' labels at y=80, the underline at y=100 and data from y=120, each row 20 pixels
            ' lower.
            If RowList = 0 Then
                RowList = RowList + 1
                g.DrawString("(" & Me.Text & ")", vbBigFont, Brushes.Black, 310, 20 * RowList)
                RowList = RowList + 1
                RowList = RowList + 2
                g.DrawString("借出日期", vbFont, Brushes.Black, 0, 20 * RowList)
                g.DrawString("公關代碼", vbFont, Brushes.Black, 80, 20 * RowList)
                g.DrawString("說明名稱", vbFont, Brushes.Black, 160, 20 * RowList)
                g.DrawString("包數", vbFont, Brushes.Black, 380, 20 * RowList)
                g.DrawString("個數", vbFont, Brushes.Black, 460, 20 * RowList)
                g.DrawString("登入ID", vbFont, Brushes.Black, 540, 20 * RowList)
                g.DrawString("日期時間", vbFont, Brushes.Black, 660, 20 * RowList)


                RowList = RowList + 1
                g.DrawString("========", vbFont, Brushes.Black, 0, 20 * RowList)
                g.DrawString("=========", vbFont, Brushes.Black, 80, 20 * RowList)
                g.DrawString("========================", vbFont, Brushes.Black, 160, 20 * RowList)
                g.DrawString("========", vbFont, Brushes.Black, 380, 20 * RowList)
                g.DrawString("========", vbFont, Brushes.Black, 460, 20 * RowList)
                g.DrawString("===========", vbFont, Brushes.Black, 540, 20 * RowList)
                g.DrawString("=================", vbFont, Brushes.Black, 660, 20 * RowList)
                RowList = RowList + 1
            End If
            ' Slots past the last grid row draw nothing, so the final page can be short.
            If list < Grid1.Rows.Count Then
                g.DrawString(GetLanguage.GetWord(Grid1.Rows(list).Cells(0).Value, 1, 10), vbFont, Brushes.Black, 0 + (10 - Len(Trim(Grid1.Rows(list).Cells(0).Value))), 20 * RowList)
                g.DrawString(GetLanguage.GetWord(Grid1.Rows(list).Cells(1).Value, 1, 10), vbFont, Brushes.Black, 80, 20 * RowList)
                g.DrawString(GetLanguage.GetWord(Grid1.Rows(list).Cells(3).Value, 1, 20), vbFont, Brushes.Black, 160, 20 * RowList)
                ' Numeric columns are right-aligned by shifting 6 pixels per missing character out
                ' of 8, e.g. "600" starts at 380+5*6=410. Column 0 shifts only 1 pixel per
                ' character.
                g.DrawString(GetLanguage.GetWord(Grid1.Rows(list).Cells(4).Value, 1, 8), vbFont, Brushes.Black, 380 + (8 - Len(Trim(Grid1.Rows(list).Cells(4).Value))) * 6, 20 * RowList)
                g.DrawString(GetLanguage.GetWord(Grid1.Rows(list).Cells(5).Value, 1, 8), vbFont, Brushes.Black, 460 + (8 - Len(Trim(Grid1.Rows(list).Cells(5).Value))) * 6, 20 * RowList)
                g.DrawString(GetLanguage.GetWord(Grid1.Rows(list).Cells(6).Value, 1, 20), vbFont, Brushes.Black, 540, 20 * RowList)
                g.DrawString(GetLanguage.GetWord(Grid1.Rows(list).Cells(7).Value, 1, 20), vbFont, Brushes.Black, 660, 20 * RowList)
                RowList = RowList + 1
            End If
        Next list
        ' With TotalLines 120, pages 0 and 1 report more pages. Page 2 ends because 100+50 is not
        ' below 120, and Page resets to 0 so the next print or preview starts over.
        If Count + Lines < TotalLines Then
            e.HasMorePages = True
            Page = Page + 1
        Else
            e.HasMorePages = False
            Page = 0
        End If
        ' Both fonts are created on each page and released here.
        vbFont.Dispose()
        vbBigFont.Dispose()
    End Sub

    Private Sub GroupBox2_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox2.Enter

    End Sub
End Class
