' Builds a one-day report of coin movements for the chosen token kind and shows it in a print
' preview. Button8_Click checks the typed date, then loads three ODBC result sets into the shared
' PTdata table. These are coinout rows with their counts negated, coinin rows other than kinds 3
' and 7, and per-time sums of kind 3 coinin rows, with TotalLines counting the rows stored.
' Showing sPrintPre then drives sPrintDoc_PrintPage, which draws Lines rows per page from PTdata
' and keeps its position in Page between calls. Kind carries the report's token label from the
' click handler to the page header.
Partial Public Class checkbill
    Inherits System.Windows.Forms.Form


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim Total As Long
        ' Month and day are left-padded to two digits, so "3" becomes "03" and "7" becomes "07".
        ' The assembled string is used as the query parameter and as the printed header date.
        byy.Text = Trim(byy.Text)
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        If Not IsDate(bYYMMDD) Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
            Exit Sub
        End If
        ' While RfConn is still open the click returns without doing anything, so a second load
        ' cannot start on the shared connection.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' The token choice sets KindCoin, which filters all three queries: an empty value for
        ' silver and "*" for gold. It also sets Kind, the label shown in the page header.
        If scoin.Checked Then
            KindCoin = ""
            Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Else
            KindCoin = "*"
            Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
        End If
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        ' These reset the shared print state for a new report. TotalLines is the next free PTdata
        ' row, Page 0 makes printing start at row 0, and Lines fixes the page at 50 data rows.
        TotalLines = 0
        Page = 0
        Count = 0
        Lines = 50
        RowList = 0
        ' Outgoing rows where at least one of the two counts is non-zero, in time order.
        SQL = "select * from coinout where vdate=? and  kindcoin=? and (coinbox<>'0' or coinqty<>'0') order by vtime "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        While rs.Read()
            ' The stored date is rebuilt as year-month-day with two-digit month and day.
            PTdata(TotalLines, 0) = Trim(Str(Year(rs("vdate")))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(rs("vdate")))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs("vdate")))), 2)
            PTdata(TotalLines, 1) = rs("machno")
            PTdata(TotalLines, 2) = rs("machine")
            ' Outgoing counts are negated here; the print handler relies on a negative sign to
            ' pick the outgoing label set.
            PTdata(TotalLines, 3) = rs("coinbox") * (-1)
            PTdata(TotalLines, 4) = rs("coinqty") * (-1)
            PTdata(TotalLines, 5) = rs("userid")
            PTdata(TotalLines, 6) = rs("vtime")
            PTdata(TotalLines, 7) = rs("kindno")
            PTdata(TotalLines, 8) = rs("machser")
            TotalLines = TotalLines + 1
        End While
        rs.Close()

        ' Incoming rows as stored, positive. Kind 3 is left out here because it is added below as
        ' per-time totals.
        SQL = "select * from coinin where vdate=? and  kindcoin=? and (kindno<>'3' and kindno<>'7') and (coinbox<>'0' or coinqty<>'0') order by vtime "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        While rs.Read()
            PTdata(TotalLines, 0) = Trim(Str(Year(rs("vdate")))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(rs("vdate")))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs("vdate")))), 2)
            PTdata(TotalLines, 1) = rs("machno")
            PTdata(TotalLines, 2) = rs("machine")
            PTdata(TotalLines, 3) = rs("coinbox")
            PTdata(TotalLines, 4) = rs("coinqty")
            PTdata(TotalLines, 5) = rs("userid")
            PTdata(TotalLines, 6) = rs("vtime")
            PTdata(TotalLines, 7) = rs("kindno")
            PTdata(TotalLines, 8) = rs("machser")
            TotalLines = TotalLines + 1
        End While
        rs.Close()

        ' Kind 3 rows are summed per vtime, so each distinct time yields one row with no machine
        ' code, user or serial.
        SQL = "select sum(coinbox) coinboxx,sum(coinqty) coinqtyx ,vtime,vdate,kindno from coinin where vdate=? and  kindcoin=? and (coinbox>='0' and coinqty>='0') and kindno='3' group by vtime "
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        While rs.Read()
            PTdata(TotalLines, 0) = Trim(Str(Year(rs("vdate")))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(rs("vdate")))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs("vdate")))), 2)
            PTdata(TotalLines, 1) = ""
            PTdata(TotalLines, 2) = "開箱合計"
            PTdata(TotalLines, 3) = rs("coinboxx")
            PTdata(TotalLines, 4) = rs("coinqtyx")
            ' Box and loose counts are merged at 1000 loose per box and then split again. For
            ' example, 2 boxes and 1500 loose give 3500, which prints as 3 and 500.
            Total = rs("coinboxx") * 1000 + rs("coinqtyx")
            ' Int rounds toward negative infinity, so a negative total that is not a whole
            ' multiple is stepped back toward zero. That way both parts keep the same sign: -1500
            ' gives Int(-1.5) = -2, plus 1 is -1 box, and -1500 Mod 1000 is -500.
            If Total < 0 And Total Mod 1000 <> 0 Then
                PTdata(TotalLines, 3) = Int(Total / 1000) + 1
            Else
                PTdata(TotalLines, 3) = Int(Total / 1000)
            End If
            PTdata(TotalLines, 4) = (Total) Mod 1000
            PTdata(TotalLines, 5) = ""
            PTdata(TotalLines, 6) = rs("vtime")
            PTdata(TotalLines, 7) = rs("kindno")
            PTdata(TotalLines, 8) = ""
            TotalLines = TotalLines + 1
        End While
        rs.Close()
        Finally
        ' The connection is closed even if a query throws, so the open-state check above does not
        ' block later clicks.
        RfConn.Close()
        End Try


        ' The preview dialog calls sPrintPage once per page until HasMorePages is False.
        sPrintPre.ShowDialog()

    End Sub

    Private Sub sPrintDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage
        Dim line As Integer
        Dim R_Font As New Font("新細明體", 8, FontStyle.Bold)
        Dim R_BigFont As New Font("新細明體", 14, FontStyle.Bold)
        Dim R_GR As Graphics
        ' The report label is saved because the row loop reuses Kind for each row's description.
        Dim TokenKind As String = Kind

        R_GR = e.Graphics
        Count = (Page * Lines)
        RowList = 0
        For List As Integer = Count To Count + Lines - 1
            ' The header is drawn on the first slot of every page and takes rows 1 to 3 at 20
            ' units per row, so data begins at RowList 4.
            If RowList = 0 Then
                RowList = RowList + 1
                R_GR.DrawString("營業日期: " & bYYMMDD & "   ( " & Kind & " )", R_Font, Brushes.Black, 10 + line, 20 * RowList)
                R_GR.DrawString("列印日期: " & Now, R_Font, Brushes.Black, 500 + line, 20 * RowList)
                RowList = RowList + 1
                R_GR.DrawString("營業日期", R_Font, Brushes.Black, 0 + line, 20 * RowList)
                R_GR.DrawString("代碼", R_Font, Brushes.Black, 80 + line, 20 * RowList)
                R_GR.DrawString("說明名稱", R_Font, Brushes.Black, 160 + line, 20 * RowList)
                R_GR.DrawString("包數", R_Font, Brushes.Black, 380 + line, 20 * RowList)
                R_GR.DrawString("個數", R_Font, Brushes.Black, 460 + line, 20 * RowList)
                R_GR.DrawString("登入ID", R_Font, Brushes.Black, 540 + line, 20 * RowList)
                R_GR.DrawString("建檔時間", R_Font, Brushes.Black, 620 + line, 20 * RowList)
                RowList = RowList + 1
                R_GR.DrawString("========", R_Font, Brushes.Black, 0 + line, 20 * RowList)
                R_GR.DrawString("=========", R_Font, Brushes.Black, 80 + line, 20 * RowList)
                R_GR.DrawString("========================", R_Font, Brushes.Black, 160 + line, 20 * RowList)
                R_GR.DrawString("========", R_Font, Brushes.Black, 380 + line, 20 * RowList)
                R_GR.DrawString("========", R_Font, Brushes.Black, 460 + line, 20 * RowList)
                R_GR.DrawString("===========", R_Font, Brushes.Black, 540 + line, 20 * RowList)
                R_GR.DrawString("=================", R_Font, Brushes.Black, 620 + line, 20 * RowList)
                RowList = RowList + 1
            End If
            ' Slots past TotalLines draw nothing, so the last page simply ends early.
            If List < TotalLines Then
                ' line is never assigned, so it adds 0 to every x position. The date is nudged
                ' right by one unit for each character short of 10.
                R_GR.DrawString(GetLanguage.GetWord(PTdata(List, 0), 1, 10), R_Font, Brushes.Black, 0 + line + (10 - Len(Trim(PTdata(List, 0)))), 20 * RowList)
                R_GR.DrawString(GetLanguage.GetWord(PTdata(List, 1) & "-" & PTdata(List, 8), 1, 20), R_Font, Brushes.Black, 80 + line, 20 * RowList)
                R_GR.DrawString(GetLanguage.GetWord(PTdata(List, 2), 1, 20), R_Font, Brushes.Black, 160 + line, 20 * RowList)
                ' The number columns are right-aligned: each character short of 8 shifts the text
                ' 6 units right, so "-12" moves 30 units.
                R_GR.DrawString(GetLanguage.GetWord(PTdata(List, 3), 1, 8), R_Font, Brushes.Black, 380 + line + (8 - Len(Trim(PTdata(List, 3)))) * 6, 20 * RowList)
                R_GR.DrawString(GetLanguage.GetWord(PTdata(List, 4), 1, 8), R_Font, Brushes.Black, 460 + line + (8 - Len(Trim(PTdata(List, 4)))) * 6, 20 * RowList)
                R_GR.DrawString(GetLanguage.GetWord(PTdata(List, 5), 1, 20), R_Font, Brushes.Black, 540 + line, 20 * RowList)
                R_GR.DrawString(GetLanguage.GetWord(PTdata(List, 6), 1, 20), R_Font, Brushes.Black, 620 + line, 20 * RowList)
                ' A negative count in either column picks the outgoing labels; otherwise the
                ' incoming labels are used. Any code not listed gives an empty label.
                If (PTdata(List, 3) < 0 Or PTdata(List, 4) < 0) Then


                    Select Case PTdata(List, 7)
                        Case "1"
                            Kind = "櫃台領幣"
                        Case "2"
                            Kind = "兌幣機補幣"
                        Case "3"
                            Kind = "機台借出"
                        Case "4"
                            Kind = "售出"
                        Case "5"
                            Kind = "公關出"
                        Case "6"
                            Kind = "盤差"
                        Case "8"
                            Kind = "調出"
                        Case Else
                            Kind = ""
                    End Select
                Else
                    Select Case PTdata(List, 7)
                        Case "1"
                            Kind = "櫃台退幣"
                        Case "2"
                            Kind = "兌幣機退幣"
                        Case "3"
                            Kind = "機台開箱"
                        Case "4"
                            Kind = "買入"
                        Case "5"
                            Kind = "公關退"
                        Case "6"
                            Kind = "盤盈"
                        Case "8"
                            Kind = "調回"
                        Case Else
                            Kind = ""
                    End Select
                End If
                R_GR.DrawString(GetLanguage.GetWord(Kind, 1, 20), R_Font, Brushes.Black, 730 + line, 20 * RowList)
                RowList = RowList + 1
            End If
        Next
        ' The report label is restored so the next page's header shows the token kind again.
        Kind = TokenKind
        ' With 120 rows, pages start at rows 0, 50 and 100. On the third page 100 + 50 is not
        ' below 120, so printing stops. Page then returns to 0 so a later preview or print starts
        ' from row 0.
        If Count + Lines < TotalLines Then
            e.HasMorePages = True
            Page = Page + 1
        Else
            e.HasMorePages = False
            Page = 0
        End If
        ' The signature footer sits one blank row below the last drawn row and is repeated on
        ' every page.
        RowList = RowList + 1
        R_GR.DrawString(GetLanguage.GetWord(GetLanguage.GetLang(tnmenu.Lang_X, "msgmaster"), 1, 6), R_Font, Brushes.Black, 80 + line, 20 * RowList)
        R_GR.DrawString(GetLanguage.GetWord(GetLanguage.GetLang(tnmenu.Lang_X, "msgacount"), 1, 20), R_Font, Brushes.Black, 280 + line, 20 * RowList)
        R_GR.DrawString(GetLanguage.GetWord(GetLanguage.GetLang(tnmenu.Lang_X, "msgmaker"), 1, 20), R_Font, Brushes.Black, 480 + line, 20 * RowList)

        ' Both fonts are created again on every page call, so they are released here each time.
        R_Font.Dispose()
        R_BigFont.Dispose()
    End Sub

    Private Sub sPrintPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sPrintPre.Load

    End Sub

    Private Sub dailylist_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dailylist.Enter
    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
