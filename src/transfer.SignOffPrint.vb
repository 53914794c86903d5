' Prints a one-page sign-off sheet for the row selected in the Paycoin grid. Clicking Button6
' attaches sPrintDoc to the preview and print dialog components and opens the preview, which
' raises PrintPage to draw the sheet. The page handler lays text out on a 20-pixel line grid
' driven by the form-level RowList counter. It pairs form label captions with the selected row's
' cell values, then ends with a row of localized signature captions.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Font
Imports System.Drawing.Printing

Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole sheet in one call. Each vertical position is 20 * RowList, so a RowList step
    ''' of 2 leaves one blank line between printed lines.
    ''' </summary>
    Private Sub sPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage
        Dim TitleFont As Font
        Dim g As Graphics = e.Graphics
        TitleFont = New Font("新細明體", 14, FontStyle.Bold)

        ' RowList is a form-level field that keeps its value between calls, so it is reset here.
        ' The title then lands at y=20 on every preview.
        RowList = 1
        Dim t As Integer = 10

        g.DrawString("(" + Me.Text + ")", TitleFont, Brushes.Black, 10 + t, 20 * RowList)
        ' The title font is disposed right after its only use; all later text uses PF.
        TitleFont.Dispose()
        RowList = RowList + 3
        g.DrawString(GetLang(tnmenu.Lang_X, "optdate") & bYYMMDD, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(Me.Label20.Text & Paycoin.CurrentRow.Cells(0).Value, PF, Brushes.Black, 300 + t, 20 * RowList)
        g.DrawString(GetLang(tnmenu.Lang_X, "msgprintdate") & Now, PF, Brushes.Black, 500 + t, 20 * RowList)
        RowList = RowList + 2
        g.DrawString("Token " & Kind, PF, Brushes.Black, 10 + t, 20 * RowList)
        ' From here t shifts the detail block 100 pixels right, putting label captions at x=110
        ' and values near x=400.
        t = 100
        RowList = RowList + 2
        g.DrawString(Me.Label6.Text, PF, Brushes.Black, 210 + t, 20 * RowList)
        g.DrawString(Me.Label5.Text, PF, Brushes.Black, 310 + t, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label4.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        ' This row has two value columns, at 200 + t and 300 + t, for the two cells shown under
        ' Label6 and Label5.
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(1).Value, 1, 8), PF, Brushes.Black, 200 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(1).Value))) * 6, 20 * RowList)
        ' Values are nudged right by 6 pixels for each character short of 7, a rough right
        ' alignment. For example, a trimmed value of length 3 gets (7-3)*6=24 and is drawn at
        ' 300+100+24=424. A value longer than 7 characters shifts left instead.
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(2).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(2).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label18.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(3).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(3).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label7.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(4).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(4).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label8.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(5).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(5).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label10.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(7).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(7).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label15.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(8).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(8).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label19.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(9).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(9).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label11.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(10).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(10).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label21.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(12).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(12).Value))) * 6, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Me.Label57.Text, PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(13).Value, 1, 8), PF, Brushes.Black, 200 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(13).Value))) * 6, 20 * RowList)
        g.DrawString(GetWord(Paycoin.CurrentRow.Cells(14).Value, 1, 8), PF, Brushes.Black, 300 + t + (7 - Len(Trim(Paycoin.CurrentRow.Cells(14).Value))) * 6, 20 * RowList)
        ' A step of 4 leaves extra space above the signature captions.
        RowList = RowList + 4
        ' t goes back to 10, so the four signature captions sit at x=20, 220, 420 and 620.
        t = 10
        g.DrawString(GetLang(tnmenu.Lang_X, "msgmaster"), PF, Brushes.Black, 10 + t, 20 * RowList)
        g.DrawString(GetLang(tnmenu.Lang_X, "msgacount"), PF, Brushes.Black, 210 + t, 20 * RowList)
        g.DrawString(GetLang(tnmenu.Lang_X, "user"), PF, Brushes.Black, 410 + t, 20 * RowList)
        g.DrawString(GetLang(tnmenu.Lang_X, "msgmaker"), PF, Brushes.Black, 610 + t, 20 * RowList)
        ' The sheet always fits on one page, so printing stops after this page.
        e.HasMorePages = False  '無下一頁

    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The document is attached to both components before the empty check.
        sPrintPre.Document = sPrintDoc      '傳遞列印的文件
        sPrintDia.Document = sPrintDoc
        ' With no rows the preview never opens, so PrintPage, which reads Paycoin.CurrentRow, is
        ' not raised from here.
        If Paycoin.Rows.Count = 0 Then Exit Sub
        ' Showing the preview renders the document, which raises sPrintDoc_PrintPage.
        sPrintPre.ShowDialog()
    End Sub
End Class
