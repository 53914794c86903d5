' Prints the Paycoin rows as a ruled table built from box-drawing characters in the PF font, under
' a heading made of the form's title, two date lines and the two day fields. tPrintDoc_PrintPage
' runs once per page. The PrintRow field carries the index of the next row from one page to the
' next, and the class member RowList counts lines down the page while drawing. Every page redraws
' the heading and the column header, then continues from PrintRow. The last page adds a bottom
' border and sign-off captions, then sets PrintRow back to 0 so the next print run starts at the
' first row.
Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form

    ' The first Paycoin row of the page being printed; 0 again after the last page.
    Dim PrintRow As Integer

    ''' <summary>
    ''' Draws the report, each page with the Paycoin rows that fit. When Paycoin has no rows, only
    ''' the title, the dates and the two day fields are printed, with no table and no sign-off
    ''' captions.
    ''' </summary>
    Private Sub tPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles tPrintDoc.PrintPage
        ' Width is the table's line height in pixels: table lines sit at Width * RowList, while
        ' the heading lines above use 20 * RowList. ClickAddX shifts the whole page 10 px to the
        ' right.
        Dim TitleFont As New Font("新細明體", 14, FontStyle.Bold), Width As Integer = 10, g As Graphics = e.Graphics, ClickAddX As Integer
        Dim i As Integer, i1 As Integer, i2 As Integer, i3 As Integer, j As Integer, k1 As Integer
        ' RowList is reset on every page, so each page lays out from the top instead of continuing
        ' below the previous page's last line.
        RowList = 1
        ClickAddX = 10
        ' The title sits at y = 20. It is the only text drawn in TitleFont, so the font can be
        ' disposed straight after.
        g.DrawString("(" + Me.Text + ")", TitleFont, Brushes.Black, 10 + ClickAddX, 20 * RowList)
        TitleFont.Dispose()
        ' Skipping to RowList 3 puts the date line at y = 60, leaving one empty 20 px line under
        ' the title.
        RowList = RowList + 2
        If 1 = 0 Then
            g.DrawString("開箱日期: " + bYYMMDD, PF, Brushes.Black, 10 + ClickAddX, 20 * RowList)
            g.DrawString("列印日期: " + Now(), PF, Brushes.Black, 500 + ClickAddX, 20 * RowList)
        Else
            ' Captions come from GetLang for the current tnmenu.Lang_X. The left date column
            ' starts at x = 20 and the print time column at x = 510.
            g.DrawString(GetLang(tnmenu.Lang_X, "optdate") + bYYMMDD, PF, Brushes.Black, 10 + ClickAddX, 20 * RowList)
            g.DrawString(GetLang(tnmenu.Lang_X, "msgprintdate") + Now(), PF, Brushes.Black, 500 + ClickAddX, 20 * RowList)
        End If
        RowList = RowList + 1
        ' RowList is 4 here, so the day fields print at y = 80, using the same left and right x
        ' positions as the dates.
        g.DrawString(Me.Label53.Text + ":" + Me.Tday.Text, PF, Brushes.Black, 10 + ClickAddX, 20 * RowList)
        g.DrawString(Me.Label55.Text + ":" + Me.nday.Text, PF, Brushes.Black, 500 + ClickAddX, 20 * RowList)
        ' RowList leaves the heading at 5. From here on it is multiplied by Width (10) instead of
        ' 20.
        RowList = RowList + 1
        If Paycoin.Rows.Count > 0 Then
            ' Adding 5 is needed because of the unit change: at Width 10, RowList 5 would be y =
            ' 50, above the day line at 80. With RowList 10 the top border lands at y = 100, 20 px
            ' below the day fields.
            RowList = RowList + 5
            ' ClickAddX is counted twice. i runs 8, 13, … 748 and each dash is drawn at i + 10, so
            ' the rule covers x = 18 to 758 in 5 px steps. The corner glyphs are placed separately
            ' at 10 and 765.
            For i = 0 + ClickAddX - 2 To 740 + ClickAddX Step 5
                g.DrawString("─", PF, Brushes.Black, i + ClickAddX, Width * RowList)
            Next
            ' The top border has edges at offsets 0, 55, 155, 205 … 655, 755: thirteen header
            ' cells. The first cell after the 0–55 column spans 55–155, because the 105 edge is
            ' added only in the next rule.
            g.DrawString("┌", PF, Brushes.Black, 0 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 55 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 155 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 205 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 255 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 305 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 355 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 405 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 455 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 505 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 555 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 605 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 655 + ClickAddX, Width * RowList)
            g.DrawString("┐", PF, Brushes.Black, 755 + ClickAddX, Width * RowList)
            RowList = RowList + 1
            ' Vertical bars sit one pixel right of the border glyphs on the same x offsets, so
            ' each cell's side lines up under the corner above it.
            g.DrawString("│", PF, Brushes.Black, 0 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 55 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 155 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 205 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 255 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 305 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 355 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 405 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 455 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 505 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 555 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 605 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 655 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 755 + ClickAddX + 1, Width * RowList)
            If 1 = 0 Then
                g.DrawString(GetWord("開箱數量", 1, 8), PF, Brushes.Black, 90 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("買進賣出", 1, 8), PF, Brushes.Black, 160 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("櫃台領用", 1, 8), PF, Brushes.Black, 210 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("代幣退回", 1, 20), PF, Brushes.Black, 260 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("實際用量", 1, 8), PF, Brushes.Black, 310 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("ATM領用", 1, 20), PF, Brushes.Black, 360 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("ATM退回", 1, 20), PF, Brushes.Black, 410 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("公關用量", 1, 8), PF, Brushes.Black, 460 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("機台借出", 1, 8), PF, Brushes.Black, 510 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("機台補回", 1, 8), PF, Brushes.Black, 560 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("盤差數量", 1, 8), PF, Brushes.Black, 610 + ClickAddX, Width * RowList)
                g.DrawString(GetWord("交班人員", 1, 8), PF, Brushes.Black, 660 + ClickAddX, Width * RowList)

            Else
                ' For Lang_X "T" or "C", each header caption is printed whole on one line. Label4
                ' at x offset 90 is centred over the wide 55–155 cell, and the 0–55 column stays
                ' blank on this line.
                If tnmenu.Lang_X = "T" Or tnmenu.Lang_X = "C" Then
                    g.DrawString(Me.Label4.Text, PF, Brushes.Black, 90 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label18.Text, PF, Brushes.Black, 160 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label7.Text, PF, Brushes.Black, 210 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label8.Text, PF, Brushes.Black, 260 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label9.Text, PF, Brushes.Black, 310 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label10.Text, PF, Brushes.Black, 360 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label15.Text, PF, Brushes.Black, 410 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label19.Text, PF, Brushes.Black, 460 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label11.Text, PF, Brushes.Black, 510 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label12.Text, PF, Brushes.Black, 560 + ClickAddX, Width * RowList)
                    g.DrawString(Me.Label21.Text, PF, Brushes.Black, 610 + ClickAddX, Width * RowList)
                    g.DrawString("User", PF, Brushes.Black, 660 + ClickAddX, Width * RowList)
                Else
                    ' In the other languages each caption is printed in two pieces. GetWord(…, 1,
                    ' 7) goes on this line and GetWord(…, 8, 16) on an added line below, so the
                    ' header is one Width unit taller than in "T"/"C".
                    g.DrawString(GetWord(Me.Label4.Text, 1, 7), PF, Brushes.Black, 90 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label18.Text, 1, 7), PF, Brushes.Black, 160 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label7.Text, 1, 7), PF, Brushes.Black, 210 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label8.Text, 1, 7), PF, Brushes.Black, 260 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label9.Text, 1, 7), PF, Brushes.Black, 310 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label10.Text, 1, 7), PF, Brushes.Black, 360 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label15.Text, 1, 7), PF, Brushes.Black, 410 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label19.Text, 1, 7), PF, Brushes.Black, 460 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label11.Text, 1, 7), PF, Brushes.Black, 510 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label12.Text, 1, 7), PF, Brushes.Black, 560 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label21.Text, 1, 7), PF, Brushes.Black, 610 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord("User", 1, 8), PF, Brushes.Black, 660 + ClickAddX, Width * RowList)

                    ' The added header line needs its own set of vertical bars at the same offsets
                    ' as the line above, or the cell sides would break.
                    RowList = RowList + 1
                    g.DrawString("│", PF, Brushes.Black, 0 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 55 + ClickAddX + 1, Width * RowList)

                    g.DrawString("│", PF, Brushes.Black, 155 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 205 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 255 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 305 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 355 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 405 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 455 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 505 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 555 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 605 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 655 + ClickAddX + 1, Width * RowList)
                    g.DrawString("│", PF, Brushes.Black, 755 + ClickAddX + 1, Width * RowList)
                    g.DrawString(GetWord(Me.Label4.Text, 8, 16), PF, Brushes.Black, 90 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label18.Text, 8, 16), PF, Brushes.Black, 160 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label7.Text, 8, 16), PF, Brushes.Black, 210 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label8.Text, 8, 16), PF, Brushes.Black, 260 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label9.Text, 8, 16), PF, Brushes.Black, 310 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label10.Text, 8, 16), PF, Brushes.Black, 360 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label15.Text, 8, 16), PF, Brushes.Black, 410 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label19.Text, 8, 16), PF, Brushes.Black, 460 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label11.Text, 8, 16), PF, Brushes.Black, 510 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label12.Text, 8, 16), PF, Brushes.Black, 560 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord(Me.Label21.Text, 8, 16), PF, Brushes.Black, 610 + ClickAddX, Width * RowList)
                    g.DrawString(GetWord("User", 8, 16), PF, Brushes.Black, 660 + ClickAddX, Width * RowList)


                End If

            End If
            ' This rule closes the first header line. The ┬ at offset 105 opens a new edge,
            ' splitting the 55–155 cell into the two columns 55–105 and 105–155 used by the
            ' sub-header and data rows.
            RowList = RowList + 1
            For i1 = 0 + ClickAddX - 2 To 740 + ClickAddX Step 5
                g.DrawString("─", PF, Brushes.Black, i1 + ClickAddX, Width * RowList)
            Next
            g.DrawString("├", PF, Brushes.Black, 0 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 55 + ClickAddX, Width * RowList)
            g.DrawString("┬", PF, Brushes.Black, 105 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 155 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 205 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 255 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 305 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 355 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 405 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 455 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 505 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 555 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 605 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 655 + ClickAddX, Width * RowList)
            g.DrawString("┤", PF, Brushes.Black, 755 + ClickAddX, Width * RowList)
            RowList = RowList + 1
            ' From this line on, the table has fourteen columns with edges at 0, 55, 105, 155 …
            ' 655, 755. The extra bar at 105 is what makes the split visible.
            g.DrawString("│", PF, Brushes.Black, 0 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 55 + ClickAddX + 1, Width * RowList)

            g.DrawString("│", PF, Brushes.Black, 105 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 155 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 205 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 255 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 305 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 355 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 405 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 455 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 505 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 555 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 605 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 655 + ClickAddX + 1, Width * RowList)
            g.DrawString("│", PF, Brushes.Black, 755 + ClickAddX + 1, Width * RowList)
            ' The first column's caption is printed only for Lang_X "T" or "C", picking the first
            ' string when Listcheck is 0 and the second otherwise. In other languages that cell is
            ' left empty.
            If tnmenu.Lang_X = "T" Or tnmenu.Lang_X = "C" Then
                If Me.Listcheck = 0 Then
                    g.DrawString(GetWord("交班時間", 1, 8), PF, Brushes.Black, 5 + ClickAddX, Width * RowList)
                Else
                    g.DrawString(GetWord("查帳時間", 1, 8), PF, Brushes.Black, 5 + ClickAddX, Width * RowList)
                End If
            End If
            ' Sub-header: Label6 goes over the 55–105 column and Label5 over every column from 105
            ' to 655, so the Label4 caption above covers both Label6 and the first Label5.
            g.DrawString(GetWord(Me.Label6.Text, 1, 8), PF, Brushes.Black, 60 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 110 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 160 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 210 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 260 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 20), PF, Brushes.Black, 310 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 360 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 410 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 460 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 510 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 560 + ClickAddX, Width * RowList)
            g.DrawString(GetWord(Me.Label5.Text, 1, 8), PF, Brushes.Black, 610 + ClickAddX, Width * RowList)
            RowList = RowList + 1
            ' This rule closes the header block. Its edges match the data rows below (all ┼), so
            ' the header and the first data row share a border.
            For i2 = 0 + ClickAddX - 2 To 740 + ClickAddX Step 5
                g.DrawString("─", PF, Brushes.Black, i2 + ClickAddX, Width * RowList)
            Next
            g.DrawString("├", PF, Brushes.Black, 0 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 55 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 105 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 155 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 205 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 255 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 305 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 355 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 405 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 455 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 505 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 555 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 605 + ClickAddX, Width * RowList)
            g.DrawString("┼", PF, Brushes.Black, 655 + ClickAddX, Width * RowList)
            g.DrawString("┤", PF, Brushes.Black, 755 + ClickAddX, Width * RowList)
            ' The loop starts at PrintRow rather than 0, so a continuation page resumes at the
            ' first row the previous page did not print.
            For i3 = PrintRow To Paycoin.Rows.Count - 1
                RowList = RowList + 1
                ' Mid(…, 4, 12) takes characters 4 through 15 of the first cell for the 0–55
                ' column. The first three characters are not printed.
                g.DrawString(Mid(Paycoin.Rows(i3).Cells(0).Value, 4, 12), PF, Brushes.Black, 5 + ClickAddX, Width * RowList)
                ' Numeric cells are pushed right by 6 px for each character short of 7, which
                ' roughly right-aligns them. Example: "125" has length 3, so the offset is (7 − 3)
                ' × 6 = 24 and the text starts at 60 + 10 + 24 = 94. A 7-character value gets no
                ' offset. Anything longer gets a negative offset and starts left of the column
                ' edge.
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(1).Value, 1, 8), PF, Brushes.Black, 60 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(1).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(2).Value, 1, 8), PF, Brushes.Black, 110 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(2).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(3).Value, 1, 8), PF, Brushes.Black, 160 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(3).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(4).Value, 1, 8), PF, Brushes.Black, 210 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(4).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(5).Value, 1, 8), PF, Brushes.Black, 260 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(5).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(6).Value, 1, 8), PF, Brushes.Black, 310 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(6).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(7).Value, 1, 8), PF, Brushes.Black, 360 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(7).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(8).Value, 1, 8), PF, Brushes.Black, 410 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(8).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(9).Value, 1, 8), PF, Brushes.Black, 460 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(9).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(10).Value, 1, 8), PF, Brushes.Black, 510 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(10).Value))) * 6, Width * RowList)
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(11).Value, 1, 8), PF, Brushes.Black, 560 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(11).Value))) * 6, Width * RowList)
                ' Cells 1 to 12 fill the twelve columns from offset 55 to 655 in order. Cell 12 is
                ' the last value column.
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(12).Value, 1, 8), PF, Brushes.Black, 610 + ClickAddX + (7 - Len(Trim(Paycoin.Rows(i3).Cells(12).Value))) * 6, Width * RowList)
                ' The user column (655–755) shows cell 15, left-aligned with no length offset.
                ' Cells 13 and 14 are not printed.
                g.DrawString(GetWord(Paycoin.Rows(i3).Cells(15).Value, 1, 8), PF, Brushes.Black, 660 + ClickAddX, Width * RowList)
                ' The bars are drawn after the text on the same line, so they sit over any value
                ' that runs into a column edge.
                g.DrawString("│", PF, Brushes.Black, 0 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 55 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 105 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 155 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 205 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 255 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 305 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 355 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 405 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 455 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 505 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 555 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 605 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 655 + ClickAddX + 1, Width * RowList)
                g.DrawString("│", PF, Brushes.Black, 755 + ClickAddX + 1, Width * RowList)

                ' A full separator follows every record. Breaking to a new page right after it
                ' therefore leaves a closed cell row at the foot of the page.
                RowList = RowList + 1
                For j = 0 + ClickAddX - 2 To 740 + ClickAddX Step 5
                    g.DrawString("─", PF, Brushes.Black, j + ClickAddX, Width * RowList)
                Next
                g.DrawString("├", PF, Brushes.Black, 0 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 55 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 105 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 155 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 205 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 255 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 305 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 355 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 405 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 455 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 505 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 555 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 605 + ClickAddX, Width * RowList)
                g.DrawString("┼", PF, Brushes.Black, 655 + ClickAddX, Width * RowList)
                g.DrawString("┤", PF, Brushes.Black, 755 + ClickAddX, Width * RowList)
                ' A row that would pass the bottom margin goes on the next page.
                If i3 < Paycoin.Rows.Count - 1 And Width * (RowList + 2) > e.MarginBounds.Bottom Then
                    ' The page breaks when a record was just drawn, more records remain, and the
                    ' next record's separator (RowList + 2) would fall below
                    ' e.MarginBounds.Bottom. Example: with Bottom 1000 and RowList 99, 10 × 101 =
                    ' 1010 > 1000, so the next record moves to a new page. Storing i3 + 1 tells
                    ' the next PrintPage call where to resume.
                    PrintRow = i3 + 1
                    ' Setting HasMorePages makes the print document raise PrintPage again for a
                    ' new page. That call redraws the heading and header before printing from
                    ' PrintRow.
                    e.HasMorePages = True
                    ' Leaving here means this page ends on a ├┼┤ separator, with no bottom border
                    ' and no sign-off captions. Those are drawn only on the page holding the last
                    ' row.
                    Exit Sub
                End If
            Next
            ' Reached only once the last Paycoin row has been drawn. The bottom border replaces
            ' nothing: it is drawn one line below the last separator.
            RowList = RowList + 1
            For k1 = 0 + ClickAddX - 2 To 740 + ClickAddX Step 5
                g.DrawString("─", PF, Brushes.Black, k1 + ClickAddX, Width * RowList)
            Next
            g.DrawString("└", PF, Brushes.Black, 0 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 55 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 105 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 155 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 205 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 255 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 305 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 355 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 405 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 455 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 505 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 555 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 605 + ClickAddX, Width * RowList)
            g.DrawString("┴", PF, Brushes.Black, 655 + ClickAddX, Width * RowList)
            g.DrawString("┘", PF, Brushes.Black, 755 + ClickAddX, Width * RowList)

            ' Two Width units (20 px) of space are left between the table and the sign-off line.
            RowList = RowList + 2
            ' For "T"/"C", three GetLang captions are spaced 200 px apart starting at x offset 80.
            ' Other languages get four fixed English captions at 0, 200, 400 and 600.
            If tnmenu.Lang_X = "T" Or tnmenu.Lang_X = "C" Then
                g.DrawString(GetLang(tnmenu.Lang_X, "msgmaster"), PF, Brushes.Black, 80 + ClickAddX, Width * RowList)
                g.DrawString(GetLang(tnmenu.Lang_X, "msgacount"), PF, Brushes.Black, 280 + ClickAddX, Width * RowList)
                g.DrawString(GetLang(tnmenu.Lang_X, "msgmaker"), PF, Brushes.Black, 480 + ClickAddX, Width * RowList)
            Else
                g.DrawString("Operations", PF, Brushes.Black, 0 + ClickAddX, Width * RowList)
                g.DrawString("Accounting", PF, Brushes.Black, 200 + ClickAddX, Width * RowList)
                g.DrawString("Turnover By", PF, Brushes.Black, 400 + ClickAddX, Width * RowList)
                g.DrawString("Approved By", PF, Brushes.Black, 600 + ClickAddX, Width * RowList)
            End If
            ' Clearing HasMorePages ends the print job after this page.
            e.HasMorePages = False
            ' Resetting PrintRow lets the next print run start again from the first row. It is
            ' needed because the field keeps its value between runs.
            PrintRow = 0
        End If

    End Sub

End Class
