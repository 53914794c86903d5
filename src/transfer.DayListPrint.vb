' Prints the Paycoin grid as a paged report, drawing the table with box-drawing characters from
' the PrintPage handler of tPrintDoc. Each call redraws the heading block and the table header
' from the top of the page. It then prints grid rows from the index held in PrintRow until the
' next row would cross the bottom margin. When it stops early, it stores the next row index and
' asks for another page. After the last row it closes the table, prints the signature captions and
' resets PrintRow to 0, so a later print job starts at the first row again.
Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    ' The first Paycoin row of the page being printed; 0 again after the last page.
    Dim PrintRow As Integer

    ''' <summary>
    ''' Draws the report: on every page a title, the opening and print dates, the period, then a
    ''' ruled table with the Paycoin grid rows that fit, and after the last row the signature
    ''' captions. Coordinates are in the printer's default unit of hundredths of an inch.
    ''' </summary>
    Private Sub tPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles tPrintDoc.PrintPage
        '宣告 Font
        Dim pFont As New Font("新細明體", 14, FontStyle.Bold)
        Dim g As Graphics = e.Graphics
        ' RowSize is the vertical step used by the table: table line n is drawn at y = 10 * n. The
        ' heading block above the table uses a 20-unit step (20 * RowList) instead.
        Dim RowSize As Integer = 10 '行高
        ' RowList is reset on every call, so each page counts its lines from 1 and repeats the
        ' heading and table header. Only PrintRow carries over from one page to the next.
        RowList = 1 '目前行數
        ' ColList is a left offset added to every x coordinate. The dash loops add it twice (once
        ' in the loop bounds and once in the draw call), so their dashes start at x = 18 rather
        ' than 8.
        Dim ColList As Integer = 10
        '開頭
        g.DrawString("(" & Text & ")", pFont, Brushes.Black, 10 + ColList, 20 * RowList)
        ' The title sits at y = 20. Moving ahead two steps puts the dates at y = 20 * 3 = 60, and
        ' the next single step puts the period at 80.
        RowList = RowList + 2 '行數加2

        '開箱日期
        g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "optdate") & bYYMMDD, PF, Brushes.Black, 10 + ColList, 20 * RowList)
        '列印日期
        g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgprintdate") & Now, PF, Brushes.Black, 500 + ColList, 20 * RowList)
        ' Opening date on the left at x = 20 and print date on the right at x = 510, on the same
        ' 20-unit line.
        RowList = RowList + 1 '行數加1

        '顯示時段()
        g.DrawString(Label53.Text & ":" & Tday.Text, PF, Brushes.Black, 10 + ColList, 20 * RowList)
        g.DrawString(Label55.Text & ":" & nday.Text, PF, Brushes.Black, 500 + ColList, 20 * RowList)

        RowList = RowList + 1 '行數加1
        Dim j As Integer '迴圈用變數
        Dim k As Integer '用來計算行數
        ' With an empty grid only the heading block is printed. No table or captions appear,
        ' HasMorePages keeps its default, and PrintRow is left unchanged.
        If Paycoin.Rows.Count > 0 Then

            RowList = RowList + 5
            '標題
            '第一行(用框框手風琴) "-"
            For j = 0 + ColList - 2 To 740 + ColList Step 5
                ' j runs 8, 13, … 748, so 149 dashes are drawn at x = j + 10, from 18 to 758. They
                ' fill the span between the corner glyphs at 10 and 765.
                g.DrawString("─", PF, Brushes.Black, j + ColList, RowSize * RowList)
            Next
            '格線 "┌" & "┬" & "┐"
            g.DrawString("┌", PF, Brushes.Black, 0 + ColList, RowSize * RowList)
            ' Column boundaries sit at 55, at 155, and then every 50 units up to 655, with the
            ' right edge at 755. This top rule has no boundary at 105, so the first heading cell
            ' spans 55 to 155.
            g.DrawString("┬", PF, Brushes.Black, 55 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 155 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 205 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 255 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 305 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 355 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 405 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 455 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 505 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 555 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 605 + ColList, RowSize * RowList)
            g.DrawString("┬", PF, Brushes.Black, 655 + ColList, RowSize * RowList)
            g.DrawString("┐", PF, Brushes.Black, 755 + ColList, RowSize * RowList)

            RowList = RowList + 1 '行數加1
            '標題顯示(創字) "│"
            g.DrawString("│", PF, Brushes.Black, 0 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 55 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 155 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 205 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 255 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 305 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 355 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 405 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 455 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 505 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 555 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 605 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 655 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 755 + ColList + 1, RowSize * RowList)

            ' For T or C each heading fits on one line. For any other value, each heading is drawn
            ' twice, with GetWord called with 1, 7 and then with 8, 16, on two table lines. The
            ' second line gets its own set of bars.
            If tnmenu.Lang_X = "T" Or tnmenu.Lang_X = "C" Then
                ' Headings start about 5 units right of their left boundary. The first one is at
                ' 90 because its cell still spans 55 to 155 here.
                g.DrawString(Label4.Text, PF, Brushes.Black, 90 + ColList, RowSize * RowList)
                g.DrawString(Label18.Text, PF, Brushes.Black, 160 + ColList, RowSize * RowList)
                g.DrawString(Label7.Text, PF, Brushes.Black, 210 + ColList, RowSize * RowList)
                g.DrawString(Label8.Text, PF, Brushes.Black, 260 + ColList, RowSize * RowList)
                g.DrawString(Label9.Text, PF, Brushes.Black, 310 + ColList, RowSize * RowList)
                g.DrawString(Label10.Text, PF, Brushes.Black, 360 + ColList, RowSize * RowList)
                g.DrawString(Label15.Text, PF, Brushes.Black, 410 + ColList, RowSize * RowList)
                g.DrawString(Label19.Text, PF, Brushes.Black, 460 + ColList, RowSize * RowList)
                g.DrawString(Label11.Text, PF, Brushes.Black, 510 + ColList, RowSize * RowList)
                g.DrawString(Label12.Text, PF, Brushes.Black, 560 + ColList, RowSize * RowList)
                g.DrawString(Label21.Text, PF, Brushes.Black, 610 + ColList, RowSize * RowList)
                '表頭
                g.DrawString("User", PF, Brushes.Black, 660 + ColList, RowSize * RowList)

            Else
                ' First part of each heading in the split layout. The widths used here are GetWord
                ' arguments 1 to 7, or 1 to 8 for User.
                g.DrawString(GetWord(Label4.Text, 1, 7), PF, Brushes.Black, 90 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label18.Text, 1, 7), PF, Brushes.Black, 160 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label7.Text, 1, 7), PF, Brushes.Black, 210 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label8.Text, 1, 7), PF, Brushes.Black, 260 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label9.Text, 1, 7), PF, Brushes.Black, 310 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label10.Text, 1, 7), PF, Brushes.Black, 360 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label15.Text, 1, 7), PF, Brushes.Black, 410 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label19.Text, 1, 7), PF, Brushes.Black, 460 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label11.Text, 1, 7), PF, Brushes.Black, 510 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label12.Text, 1, 7), PF, Brushes.Black, 560 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label21.Text, 1, 7), PF, Brushes.Black, 610 + ColList, RowSize * RowList)
                '表頭
                g.DrawString(GetWord("User", 1, 8), PF, Brushes.Black, 660 + ColList, RowSize * RowList)

                ' This extra header line exists only in the split layout. Every later line
                ' therefore sits one step lower than with T or C, and one fewer grid row fits on
                ' each page.
                RowList = RowList + 1 '行數加1
                '段落(創字) "│"
                g.DrawString("│", PF, Brushes.Black, 0 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 55 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 155 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 205 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 255 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 305 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 355 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 405 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 455 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 505 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 555 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 605 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 655 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 755 + ColList + 1, RowSize * RowList)


                ' Second part of each heading (GetWord arguments 8 to 16), drawn on the extra line
                ' at the same x positions as the first part.
                g.DrawString(GetWord(Label4.Text, 8, 16), PF, Brushes.Black, 90 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label18.Text, 8, 16), PF, Brushes.Black, 160 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label7.Text, 8, 16), PF, Brushes.Black, 210 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label8.Text, 8, 16), PF, Brushes.Black, 260 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label9.Text, 8, 16), PF, Brushes.Black, 310 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label10.Text, 8, 16), PF, Brushes.Black, 360 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label15.Text, 8, 16), PF, Brushes.Black, 410 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label19.Text, 8, 16), PF, Brushes.Black, 460 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label11.Text, 8, 16), PF, Brushes.Black, 510 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label12.Text, 8, 16), PF, Brushes.Black, 560 + ColList, RowSize * RowList)
                g.DrawString(GetWord(Label21.Text, 8, 16), PF, Brushes.Black, 610 + ColList, RowSize * RowList)
                '表頭
                g.DrawString(GetWord("User", 8, 16), PF, Brushes.Black, 660 + ColList, RowSize * RowList)

            End If
            ' Moves to the rule under the headings. This happens in both layouts, right after the
            ' last heading line.
            RowList = RowList + 1 '行數加1

            '第二行(手風琴尺) "-"
            For j = 0 + ColList - 2 To 740 + ColList Step 5
                g.DrawString("─", PF, Brushes.Black, j + ColList, RowSize * RowList)
            Next
            '格線 "├" & "┼" & "┤"
            g.DrawString("├", PF, Brushes.Black, 0 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 55 + ColList, RowSize * RowList)
            ' The ┬ at 105 starts the boundary that the header lacks. It splits the 55–155 heading
            ' into two sub-columns from this rule down, and every later rule uses ┼ there.
            g.DrawString("┬", PF, Brushes.Black, 105 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 155 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 205 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 255 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 305 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 355 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 405 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 455 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 505 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 555 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 605 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 655 + ColList, RowSize * RowList)
            g.DrawString("┤", PF, Brushes.Black, 755 + ColList, RowSize * RowList)

            RowList = RowList + 1 '行數加1
            '第一段(創字) "│"
            g.DrawString("│", PF, Brushes.Black, 0 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 55 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 105 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 155 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 205 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 255 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 305 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 355 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 405 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 455 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 505 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 555 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 605 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 655 + ColList + 1, RowSize * RowList)
            g.DrawString("│", PF, Brushes.Black, 755 + ColList + 1, RowSize * RowList)

            ' Only T or C print a caption in the first column. When Listcheck is 0 the first
            ' literal caption is used; any other value selects the second.
            If tnmenu.Lang_X = "T" Or tnmenu.Lang_X = "C" Then
                If Listcheck = 0 Then
                    g.DrawString(GetWord("交班時間", 1, 8), PF, Brushes.Black, 5 + ColList, RowSize * RowList) '交班時間
                Else
                    g.DrawString(GetWord("查帳時間", 1, 8), PF, Brushes.Black, 5 + ColList, RowSize * RowList) '查帳時間
                End If
            End If
            ' Label6 heads the 55–105 sub-column. Label5 is repeated under each of the eleven
            ' columns from 105 to 655. The User column at 655 gets no sub-heading.
            g.DrawString(GetWord(Label6.Text, 1, 8), PF, Brushes.Black, 60 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 110 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 160 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 210 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 260 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 310 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 360 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 410 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 460 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 510 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 560 + ColList, RowSize * RowList)
            g.DrawString(GetWord(Label5.Text, 1, 8), PF, Brushes.Black, 610 + ColList, RowSize * RowList)


            RowList = RowList + 1 '行數加1
            '第二行(手風琴尺) "-"
            For j = 0 + ColList - 2 To 740 + ColList Step 5
                g.DrawString("─", PF, Brushes.Black, j + ColList, RowSize * RowList)
            Next
            '格線 "├" & "┼" & "┤"
            g.DrawString("├", PF, Brushes.Black, 0 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 55 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 105 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 155 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 205 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 255 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 305 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 355 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 405 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 455 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 505 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 555 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 605 + ColList, RowSize * RowList)
            g.DrawString("┼", PF, Brushes.Black, 655 + ColList, RowSize * RowList)
            g.DrawString("┤", PF, Brushes.Black, 755 + ColList, RowSize * RowList)


            '內容最開始
            '列印內容的for
            For k = PrintRow To Paycoin.Rows.Count - 1
                ' Each machine takes two 10-unit rows, one for values and one for the rule under
                ' them, so n machines add 20n units of height. Cell 0 is printed from its fourth
                ' character, up to 12 characters.
                RowList = RowList + 1 '行數加1
                '文字
                g.DrawString(Mid(Paycoin.Rows(k).Cells(0).Value, 4, 12), PF, Brushes.Black, 5 + ColList, RowSize * RowList) '機台號碼
                ' Cells 1 to 12 are shifted right by 6 units per character short of seven, which
                ' lines up their right ends. For example, "1234" trims to length 4, giving (7 - 4)
                ' * 6 = 18, so it starts at 60 + 10 + 18 = 88. A seven-character value starts at
                ' 70, and a longer one gets a negative offset and starts left of 70.
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(1).Value, 1, 8), PF, Brushes.Black, 60 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(1).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(2).Value, 1, 8), PF, Brushes.Black, 110 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(2).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(3).Value, 1, 8), PF, Brushes.Black, 160 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(3).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(4).Value, 1, 8), PF, Brushes.Black, 210 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(4).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(5).Value, 1, 8), PF, Brushes.Black, 260 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(5).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(6).Value, 1, 8), PF, Brushes.Black, 310 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(6).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(7).Value, 1, 8), PF, Brushes.Black, 360 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(7).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(8).Value, 1, 8), PF, Brushes.Black, 410 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(8).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(9).Value, 1, 8), PF, Brushes.Black, 460 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(9).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(10).Value, 1, 8), PF, Brushes.Black, 510 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(10).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(11).Value, 1, 8), PF, Brushes.Black, 560 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(11).Value))) * 6, RowSize * RowList)
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(12).Value, 1, 8), PF, Brushes.Black, 610 + ColList + (7 - Len(Trim(Paycoin.Rows(k).Cells(12).Value))) * 6, RowSize * RowList)
                ' Cell 15 fills the User column at 660 with no alignment offset. Cells 13 and 14
                ' are not printed.
                g.DrawString(GetWord(Paycoin.Rows(k).Cells(15).Value, 1, 8), PF, Brushes.Black, 660 + ColList, RowSize * RowList)
                '"│"
                g.DrawString("│", PF, Brushes.Black, 0 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 55 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 105 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 155 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 205 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 255 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 305 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 355 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 405 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 455 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 505 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 555 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 605 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 655 + ColList + 1, RowSize * RowList)
                g.DrawString("│", PF, Brushes.Black, 755 + ColList + 1, RowSize * RowList)

                ' Each grid row is followed by its own ┼ rule, so consecutive rows are separated
                ' by a rule. The last row's rule is followed by the closing └┴┘ rule one line
                ' further down.
                RowList = RowList + 1 '行數加1
                '列印內容最後一行第二行(手風琴尺) "-"
                For j = 0 + ColList - 2 To 740 + ColList Step 5
                    g.DrawString("─", PF, Brushes.Black, j + ColList, RowSize * RowList)
                Next
                '格線 "├" & "┼" & "┤"
                g.DrawString("├", PF, Brushes.Black, 0 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 55 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 105 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 155 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 205 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 255 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 305 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 355 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 405 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 455 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 505 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 555 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 605 + ColList, RowSize * RowList)
                g.DrawString("┼", PF, Brushes.Black, 655 + ColList, RowSize * RowList)
                g.DrawString("┤", PF, Brushes.Black, 755 + ColList, RowSize * RowList)

                ' A row that would pass the bottom margin goes on the next page.
                If k < Paycoin.Rows.Count - 1 And RowSize * (RowList + 2) > e.MarginBounds.Bottom Then
                    ' PrintRow is the only state that survives to the next PrintPage call. Storing
                    ' k + 1 here makes the next page start with the first row not yet printed.
                    PrintRow = k + 1
                    e.HasMorePages = True
                    ' Exit Sub skips the Dispose near the end, so the font made for this page is
                    ' released here on the page-break path.
                    pFont.Dispose()
                    Exit Sub
                End If
            Next
            '內容最末(Next)

            '最後一行 "-"
            RowList = RowList + 1 '行數加1
            ' The bottom rule reuses the same dash span, 18 to 758, and puts └, ┴ and ┘ on every
            ' boundary used by the data rows.
            For j = 0 + ColList - 2 To 740 + ColList Step 5
                g.DrawString("─", PF, Brushes.Black, j + ColList, RowSize * RowList)
            Next
            '格線 "└" & "┴" & "┘"
            g.DrawString("└", PF, Brushes.Black, 0 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 55 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 105 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 155 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 205 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 255 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 305 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 355 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 405 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 455 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 505 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 555 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 605 + ColList, RowSize * RowList)
            g.DrawString("┴", PF, Brushes.Black, 655 + ColList, RowSize * RowList)
            g.DrawString("┘", PF, Brushes.Black, 755 + ColList, RowSize * RowList)

            ' Leaves one blank table line between the table and the signature captions.
            RowList = RowList + 2
            '盤點人員表單
            If tnmenu.Lang_X = "T" Or tnmenu.Lang_X = "C" Then
                ' For T or C, three captions taken from GetLanguage are spaced 200 units apart,
                ' starting at x = 90.
                g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgmaster"), PF, Brushes.Black, 80 + ColList, RowSize * RowList) '主管
                g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgacount"), PF, Brushes.Black, 280 + ColList, RowSize * RowList) '會計
                g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgmaker"), PF, Brushes.Black, 480 + ColList, RowSize * RowList) '經辦人員
            Else
                ' Other language values get four fixed English captions at x = 10, 210, 410 and
                ' 610.
                g.DrawString("Operations", PF, Brushes.Black, 0 + ColList, RowSize * RowList)
                g.DrawString("Accounting", PF, Brushes.Black, 200 + ColList, RowSize * RowList)
                g.DrawString("Turnover By", PF, Brushes.Black, 400 + ColList, RowSize * RowList)
                g.DrawString("Approved By", PF, Brushes.Black, 600 + ColList, RowSize * RowList)
            End If

            '頁數足夠可列印(原為1頁)
            e.HasMorePages = False
            ' This point is reached only after the last row has been printed. HasMorePages ends
            ' the job, and PrintRow returns to 0 so the next print run starts from the first grid
            ' row.
            PrintRow = 0
        End If
        ' pFont is created anew on every page and used only for the title. It is disposed here on
        ' the normal and empty-grid paths.
        pFont.Dispose()
    End Sub
End Class
