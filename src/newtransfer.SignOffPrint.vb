' Prints a single-page sign-off slip for the shift handover row currently selected in the Paycoin
' grid. Button6_Click binds the shared print document to the preview and print dialogs and opens
' the preview only when the grid has rows, which triggers the PrintPage handler. The handler draws
' a header, a two-column quantity table and a row of signature captions, using the shared RowList
' field as its line cursor. When tnmenu.EL is 1 the labels are literal strings; otherwise they
' come from GetLanguage.GetLang keys and from the form's own label controls.
Imports System.Drawing.Printing
Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each drawn line's Y coordinate is 20 * RowList, so adding 2 to RowList moves down 40 units.
    ''' mm1 is the left margin added to every X position: it is 10 for the header, 100 for the table
    ''' and 10 again for the signature row. Both branches follow the same layout and read the same
    ''' grid cells, so a change to the layout or the cells must be made in both.
    ''' </summary>
    Private Sub sPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage

        Dim PB As Graphics = e.Graphics
        Dim PF2 As New Font("新細明體", 14, FontStyle.Bold)
        Dim mm1 As Integer
        ' RowList is a field shared with the rest of the form, so it is reset here to put the
        ' title at Y=20 whenever the page is rendered, including a repeat render from the preview.
        ' With the steps below, the table's first data line is at RowList 10 (Y=200), the balance
        ' line is at 26 (Y=520) and the signature row is at 30 (Y=600).
        RowList = 1
        mm1 = 10
        ' The value of tnmenu.EL decides whether the labels are literal strings or come from the
        ' localized lookups in the Else branch.
        If tnmenu.EL = 1 Then

            PB.DrawString("(" & Text & ")", PF2, Brushes.Black, 10 + mm1, 20 * RowList)
            RowList = RowList + 3
            PB.DrawString("開箱日期:" & bYYMMDD, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString("交班時間:" & Paycoin.CurrentRow.Cells(0).Value, PF, Brushes.Black, 300 + mm1, 20 * RowList)
            PB.DrawString("列印日期: " & Now, PF, Brushes.Black, 500 + mm1, 20 * RowList)
            RowList = RowList + 2
            PB.DrawString("幣別: " & Kind, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            ' The column headings are drawn at 210 and 310 plus this margin, so they sit over the
            ' value columns at 200 and 300.
            mm1 = 100
            RowList = RowList + 2

            PB.DrawString("包數", PF, Brushes.Black, 210 + mm1, 20 * RowList)
            PB.DrawString("枚數", PF, Brushes.Black, 310 + mm1, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("開箱數量:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            ' Values are right-aligned by hand, assuming about 6 units per character and a width
            ' of 7. For example, "250" trimmed has length 3, so X = 200 + 100 + (7 - 3) * 6 = 324,
            ' and "1250" gives 318, which keeps the last digits roughly aligned. Values longer
            ' than 7 characters move left of the base position.
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(1).Value, 1, 8), PF, Brushes.Black, 200 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(1).Value))) * 6, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(2).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(2).Value))) * 6, 20 * RowList)


            RowList = RowList + 2
            PB.DrawString("買進賣出:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            ' From here on, single-value lines use only the right-hand column at 300. Only the
            ' opening-quantity and balance lines fill both columns, using cells 1/2 and 13/14.
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(3).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(3).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("櫃台領用:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(4).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(4).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("代幣退回:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(5).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(5).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("兌幣機領用:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            ' The table skips grid cell 6, and further down cell 11. The table prints cells 1 to
            ' 5, 7 to 10 and 12 to 14.
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(7).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(7).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("兌幣機退回:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(8).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(8).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("公關用量:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(9).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(9).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("機台借出:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(10).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(10).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("盤差數量:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(12).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(12).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString("代幣結存:", PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(13).Value, 1, 8), PF, Brushes.Black, 200 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(13).Value))) * 6, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(14).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(14).Value))) * 6, 20 * RowList)

            ' Adding 4 instead of 2 leaves a wider gap before the signature captions. These are
            ' drawn 200 units apart starting at 10 + mm1.
            RowList = RowList + 4
            mm1 = 10
            ' The first caption is passed 6 as GetWord's last argument and the others are passed
            ' 20, while the values in the table are passed 8.
            PB.DrawString(GetLanguage.GetWord("店長:", 1, 6), PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord("會計:", 1, 20), PF, Brushes.Black, 210 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord("交班:", 1, 20), PF, Brushes.Black, 410 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord("簽核:", 1, 20), PF, Brushes.Black, 610 + mm1, 20 * RowList)
        Else

            ' Same layout as the literal branch. The captions are taken from the form's labels,
            ' which keeps the printout in step with the on-screen language.
            PB.DrawString("(" & Text & ")", PF2, Brushes.Black, 10 + mm1, 20 * RowList)
            RowList = RowList + 3
            ' GetLang is called with tnmenu.Lang_X and a key. The key's text is followed directly
            ' by the value, so any separator has to be part of the looked-up text.
            PB.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "optdate") & bYYMMDD, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(Me.Label20.Text & Paycoin.CurrentRow.Cells(0).Value, PF, Brushes.Black, 300 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgprintdate") & Now, PF, Brushes.Black, 500 + mm1, 20 * RowList)
            RowList = RowList + 2
            ' Unlike the literal branch, the currency line puts a fixed English prefix before
            ' Kind.
            PB.DrawString("Token " & Kind, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            mm1 = 100
            RowList = RowList + 2
            PB.DrawString(Me.Label6.Text, PF, Brushes.Black, 210 + mm1, 20 * RowList)
            PB.DrawString(Me.Label5.Text, PF, Brushes.Black, 310 + mm1, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label4.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(1).Value, 1, 8), PF, Brushes.Black, 200 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(1).Value))) * 6, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(2).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(2).Value))) * 6, 20 * RowList)


            RowList = RowList + 2
            PB.DrawString(Me.Label18.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(3).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(3).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label7.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(4).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(4).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label8.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(5).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(5).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label10.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(7).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(7).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label15.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(8).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(8).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label19.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(9).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(9).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label11.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(10).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(10).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label21.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(12).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(12).Value))) * 6, 20 * RowList)

            RowList = RowList + 2
            PB.DrawString(Me.Label57.Text, PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(13).Value, 1, 8), PF, Brushes.Black, 200 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(13).Value))) * 6, 20 * RowList)
            PB.DrawString(GetLanguage.GetWord(Paycoin.CurrentRow.Cells(14).Value, 1, 8), PF, Brushes.Black, 300 + mm1 + (7 - Len(Trim(Paycoin.CurrentRow.Cells(14).Value))) * 6, 20 * RowList)

            RowList = RowList + 4
            mm1 = 10
            ' Signature captions come from GetLang keys, using the same X positions as the literal
            ' branch.
            PB.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgmaster"), PF, Brushes.Black, 10 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgacount"), PF, Brushes.Black, 210 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "user"), PF, Brushes.Black, 410 + mm1, 20 * RowList)
            PB.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgmaker"), PF, Brushes.Black, 610 + mm1, 20 * RowList)
        End If
        ' Only PF2 is created in this handler, so it is the only font disposed here. PF is defined
        ' outside this method and is left alone.
        PF2.Dispose()
        ' The slip always fits on one page, so printing stops after this call.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Assigns the shared sPrintDoc to both the preview and the print dialog before the row check,
    ''' so both stay bound to it even when the method exits early.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        sPrintPre.Document = sPrintDoc
        sPrintDia.Document = sPrintDoc


        ' The PrintPage handler reads Paycoin.CurrentRow without a check, so the preview is not
        ' opened for an empty grid.
        If Paycoin.Rows.Count = 0 Then
            Exit Sub
        End If

        ' Showing the preview raises sPrintDoc.PrintPage, which renders the slip on screen from
        ' the currently selected row.
        sPrintPre.ShowDialog()

    End Sub

End Class
