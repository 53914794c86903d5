''' <summary>
''' The form lists the stock-count differences (coinout kindno 6) of the chosen token kind and date
''' range with pack and piece totals, and prints them. A negative count is a surplus, so the totals
''' are signed.
''' </summary>
Public Class lossreport
    Dim SQL As String
    Dim Kindno As String
    Dim rs As Odbc.OdbcDataReader
    Dim bYYMMDD, eYYMMDD, RFreaderStr As String
    Dim KindCoin, Kind As String
    Dim Result As MsgBoxResult
    Dim RowList As Integer
    ''' <summary>
    ''' RfConn starts Closed, so the first Button1_Click, which Load makes, gets past the check at
    ''' its top. Later runs each open a new connection from RFreaderStr.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    ''' <summary>
    ''' TotalLines is the Grid1 row count from the last run, and it sets where printing stops.
    ''' </summary>
    Dim TotalLines As Integer = 0
    ''' <summary>
    ''' Page is the zero-based page the next PrintPage call will draw, and it is kept between calls.
    ''' </summary>
    Dim Page As Integer = 0
    Dim Count As Integer = 0
    Dim Lines As Integer = 50

    Private Sub lossreport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The menu button's text becomes the window title and the heading on every printed page.
        Me.Text = tnmenu.Button31.Text
        ' Every query is limited to kindno "6", the rows coinloss saves.
        Kindno = "6"
        ' The dates default to today, with Str's leading space trimmed off and month and day
        ' padded to two digits.
        eyy.Text = Trim(Str(Year(Today)))
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        byy.Text = eyy.Text
        bmm.Text = emm.Text
        bdd.Text = edd.Text
        ' The connection string must be set before the call below, which opens the connection with
        ' it.
        RFreaderStr = tnmenu.RFreader_Str
        ' At load both dates are today, so only today's records appear.
        Button1_Click(sender, e)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The click does nothing while the run's connection is open. That holds only between Open
        ' and Close further down.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If scoin.Checked = True Then KindCoin = "" Else KindCoin = "*"
        ' The totals restart at 0. Rows add onto them, and negative counts subtract.
        boxtotal.Text = 0
        qtytotal.Text = 0
        ' Dates are compared as text, so month and day must stay two digits.
        byy.Text = Trim(Str(byy.Text))
        ' Right("00" & text, 2) turns "8" into "08" and keeps only the last two characters of a
        ' longer entry.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        eyy.Text = Trim(Str(eyy.Text))
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(emm.Text), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(edd.Text), 2)
        ' The bounds are year-mm-dd text, and "between" includes rows on either end.
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text
        TotalLines = 0
        Grid1.Rows.Clear()
        '*************** winreader Start ***********************
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' The four ? markers are filled by position from the values added below, not by their "@"
        ' names.
        SQL = "select * from coinout where vdate between ? and ? and kindcoin=? and  kindno=? order by vdate,vtime"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            ' The label follows the row's kindcoin: "*" gives goldtoken and anything else
            ' silvertoken. It is English when tnmenu.Lang_X is "E" and Traditional Chinese
            ' otherwise.
            If rs.Item("kindcoin") = "*" Then Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken") Else Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            ' Val parses a leading minus sign, so a running total of "-3" plus a row of 5 shows 2.
            boxtotal.Text = Val(boxtotal.Text) + rs.Item("coinbox")
            qtytotal.Text = Val(qtytotal.Text) + rs.Item("coinqty")
            ' Grid1: date, code, its description, packs, pieces, user, vtime, overtime, kind.
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("overtime"), rs.Item("kindno") & Kind)
            TotalLines = TotalLines + 1
        End While
        rs.Close()
        ' Closing the connection lets the next click get past the open-connection check.
        RfConn.Close()
        '*************** winreader End ***********************
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Page, Count and RowList are zeroed so output always starts from the first row.
        Page = 0
        Count = 0
        RowList = 0
        ' Yes previews through the same PrintPage handler. No prints after the print dialog
        ' returns OK.
        Result = MsgBox("是否預覽", MsgBoxStyle.YesNo, "預覽")
        If Result = MsgBoxResult.No Then
            If sPrintDia.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sPrintDoc.Print()
            End If
        Else
            sPrintPre.ShowDialog()
        End If
    End Sub

    Private Sub sPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage
        Dim vbPrint As New Font("新細明體", 10)
        Dim vbHead As New Font("新細明體", 14)
        With e.Graphics
            ' Count is the first Grid1 index on this page, which is Page times 50.
            Count = Page * Lines
            RowList = 0
            For i = Count To Count + Lines - 1
                ' The header is drawn only while RowList is 0, that is, once per page. Data starts
                ' on row 6.
                If RowList = 0 Then
                    RowList = RowList + 1
                    .DrawString("(" & Me.Text & ")", vbHead, Brushes.Black, 310, 20 * RowList)
                    RowList = RowList + 3
                    .DrawString("盤差日期", vbPrint, Brushes.Black, 0, 20 * RowList)
                    .DrawString("盤差代碼", vbPrint, Brushes.Black, 80, 20 * RowList)
                    .DrawString("說明名稱", vbPrint, Brushes.Black, 160, 20 * RowList)
                    .DrawString("包數", vbPrint, Brushes.Black, 380, 20 * RowList)
                    .DrawString("個數", vbPrint, Brushes.Black, 460, 20 * RowList)
                    .DrawString("登入ID", vbPrint, Brushes.Black, 540, 20 * RowList)
                    .DrawString("日期時間", vbPrint, Brushes.Black, 660, 20 * RowList)
                    RowList = RowList + 1
                    .DrawString("========", vbPrint, Brushes.Black, 0, 20 * RowList)
                    .DrawString("=========", vbPrint, Brushes.Black, 80, 20 * RowList)
                    .DrawString("========================", vbPrint, Brushes.Black, 160, 20 * RowList)
                    .DrawString("========", vbPrint, Brushes.Black, 380, 20 * RowList)
                    .DrawString("========", vbPrint, Brushes.Black, 460, 20 * RowList)
                    .DrawString("===========", vbPrint, Brushes.Black, 540, 20 * RowList)
                    .DrawString("=================", vbPrint, Brushes.Black, 660, 20 * RowList)
                    RowList = RowList + 1
                End If
                ' Indexes past the last row are skipped without advancing RowList.
                If i < Grid1.Rows.Count Then      '準備列印
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(0).Value, 1, 10), vbPrint, Brushes.Black, 0 + (10 - Len(Trim(Grid1.Rows(i).Cells(0).Value))), 20 * RowList)
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(1).Value, 1, 10), vbPrint, Brushes.Black, 80, 20 * RowList)
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(2).Value, 1, 20), vbPrint, Brushes.Black, 160, 20 * RowList)
                    ' Numbers are right-aligned by shifting 6 units for each character short of 8.
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(3).Value, 1, 8), vbPrint, Brushes.Black, 380 + ((8 - Len(Trim(Grid1.Rows(i).Cells(3).Value))) * 6), 20 * RowList)
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(4).Value, 1, 8), vbPrint, Brushes.Black, 460 + ((8 - Len(Trim(Grid1.Rows(i).Cells(4).Value))) * 6), 20 * RowList)
                    ' The user and vtime go in the last two columns. Overtime and the kind label
                    ' are not printed.
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(5).Value, 1, 20), vbPrint, Brushes.Black, 540, 20 * RowList)
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(6).Value, 1, 20), vbPrint, Brushes.Black, 660, 20 * RowList)
                    RowList = RowList + 1
                End If
            Next
            ' More pages are requested while rows remain. With 51 rows, page 0 (0 + 50 < 51)
            ' continues and page 1 holds the last row.
            If Count + Lines < TotalLines Then
                e.HasMorePages = True
                Page = Page + 1
            Else
                e.HasMorePages = False
                ' Page is reset after the last page, so a later print from the preview starts
                ' again at page 0.
                Page = 0
            End If
        End With
        ' The fonts are created and disposed within each page call.
        vbPrint.Dispose()
        vbHead.Dispose()
    End Sub
End Class
