' Looks up machine records whose code starts with a typed prefix over ODBC, shows them in Grid1
' and caches them in PTdata, then prints them as barcode labels. Labels go either through a
' preview dialog (sPrintDoc) or straight to the printer (DirPrint). Both page handlers share the
' paging fields Page, Count, Lines, RowList and RowToTal, so each print path resets them before
' starting. Button2 must run first to fill PTdata and TotalLines; labels are laid out two per row,
' 16 per page, on the printer chosen in receiptname.
Imports system.data.sqlclient
Imports system.IO
Imports System
Imports System.Data.Odbc
Public Class machnobar
    Dim FunPlayStr As String
    Dim WinGiftStr As String
    Dim PCOINStr As String
    Dim MDBStr As String
    Dim FunCardStr As String
    Dim OpertorKind As String
    Dim SQL As String
    Dim vbQUITE As Boolean
    Dim FunConn As New OdbcConnection
    Dim FunConnCom As OdbcCommand
    Dim rs As OdbcDataReader
    Dim FunCardCon As New OdbcConnection
    Dim FunCardConCom As OdbcCommand
    Dim FunCardRs As OdbcDataReader
    Dim LogTime As String
    Dim LogDay As String
    Dim RowList As Integer
    Dim RM As System.Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim RowStyle As New DataGridViewCellStyle
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RowToTal As Integer
    ''' <summary>
    ''' Label cache filled by Button2: column 0 holds the machine code, 1 the machine name, 2 the
    ''' serial. The first index runs 0 to 100000, so 100001 rows fit, and TotalLines says how many
    ''' are valid.
    ''' </summary>
    Dim PTdata(100000, 2) As String
    ''' <summary>
    ''' Paging state shared by both PrintPage handlers: Page is the zero-based page, Count the first
    ''' row index of that page and Lines the labels per page. Every button sets Lines to 16 before
    ''' printing, replacing the initial 50.
    ''' </summary>
    Dim TotalLines As Integer = 0
    Dim Page As Integer = 0
    Dim Count As Integer = 0
    Dim Lines As Integer = 50
    Private Sub machnobar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The ODBC connection string comes from the tnmenu form and is used by Button2.
        WinGiftStr = tnmenu.RFreader_Str
        receiptname.Text = DirPrint.PrinterSettings.PrinterName
    End Sub
    Private Sub sPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage
        Dim FontSetA As New System.Drawing.Font("新細明體", 22)
        Dim FontSetB As New System.Drawing.Font("新細明體", 18)
        Dim FontSetC As New System.Drawing.Font("新細明體", 12)
        Dim Gp As System.Drawing.Graphics = e.Graphics
        Dim FontSetBar As New System.Drawing.Font("CODE 3of9", 50)
        Dim I As Integer
        RowList = 0
        ' First label of this page; with 16 lines, page 1 starts at row 16.
        Count = Page * Lines
        For I = Count To Count + Lines - 1
            ' Even rows go in the left column at x=20 and odd rows on the right at x=430, so each
            ' pair shares one 140-unit band and a 16-label page fills 8 bands.
            If I Mod 2 = 0 Then '////////////////////左半邊
                ' Code 39 barcodes need the asterisk start and stop characters; the encoded value
                ' is the machine code followed by the serial, matching the readable text drawn
                ' below it.
                Gp.DrawString("*" & PTdata(I, 0) & PTdata(I, 2) & "*", FontSetBar, Brushes.Black, 20, 10 + RowList)
                Gp.DrawString(PTdata(I, 0) & PTdata(I, 2), FontSetA, Brushes.Black, 20, 80 + RowList)
                Gp.DrawString(PTdata(I, 1), FontSetB, Brushes.Black, 20, 110 + RowList)
                Gp.DrawString("------------------------------------------------------", FontSetC, Brushes.Black, 20, 130 + RowList)
            Else '///////////////////////////////////////右半邊
                Gp.DrawString("*" & PTdata(I, 0) & PTdata(I, 2) & "*", FontSetBar, Brushes.Black, 430, 10 + RowList)
                Gp.DrawString(PTdata(I, 0) & PTdata(I, 2), FontSetA, Brushes.Black, 430, 80 + RowList)
                Gp.DrawString(PTdata(I, 1), FontSetB, Brushes.Black, 430, 110 + RowList)
                Gp.DrawString("------------------------------------------------------", FontSetC, Brushes.Black, 430, 130 + RowList)
                ' Only the right-hand label moves down a band, so the next even row starts a new
                ' line.
                RowList = RowList + 140
            End If 'I Mod 2 = 0 Then
            ' RowToTal counts labels drawn across pages and ends the loop at the last cached row,
            ' even in the middle of a page.
            RowToTal = RowToTal + 1
            If RowToTal >= TotalLines Then
                Exit For
            End If
        Next I
        '///////////////////////檢查頁碼////////////////////////////////
        If Count + Lines < TotalLines Then
            e.HasMorePages = True
            Page = Page + 1
        Else
            ' Resetting here lets the preview render the document again from page 0, for instance
            ' when it is printed from the preview window.
            e.HasMorePages = False
            Page = 0
            RowToTal = 0
            Page = 0
            Count = 0
            Lines = 16
            RowList = 0
        End If
        FontSetA.Dispose()
        FontSetB.Dispose()
        FontSetC.Dispose()
        FontSetBar.Dispose()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clear the paging state so the preview starts at the first label, whatever direct
        ' printing left behind.
        RowToTal = 0
        Page = 0
        Count = 0

        Lines = 16
        RowList = 0
        sPrintPre.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' FunConn gets a new OdbcConnection for each lookup and is closed in the Finally below, so
        ' a click is skipped only while it is open.
        If (FunConn.State = ConnectionState.Open) Then
            Exit Sub
        End If
        ' The entry is used as a prefix with % appended, so an empty entry or Cancel lists every
        ' machine that has a code.
        Dim MachNoTxet As String = InputBox("輸入機台代碼", "機台代碼")
        Try
            FunConn = New OdbcConnection(WinGiftStr)
            FunConn.Open()
        Catch ex As Exception
            MsgBox("無法連線到資料庫:" & ex.Message)
            ' Failing to connect closes the whole form.
            Me.Close()
            Exit Sub
        End Try
        '1.機台代碼
        '2.機台名稱
        '3.機台序號
        SQL = "select * from machcurr where machno  like ? order by machno,machser"
        Try
        FunConnCom = New OdbcCommand(SQL, FunConn)
        ' ODBC binds parameters by position to the ?, so only their order matters, not the @machno
        ' name.
        FunConnCom.Parameters.AddWithValue("@machno", MachNoTxet & "%")
        rs = FunConnCom.ExecuteReader()
        ' Reset paging and the row count so the new result set replaces the previous one in both
        ' the grid and PTdata.
        RowToTal = 0
        Count = 0

        Lines = 16
        RowList = 0
        TotalLines = 0
        Page = 0
        Grid1.Rows.Clear()
        While rs.Read
            Grid1.Rows.Add(rs("machno"), rs("machine"), rs("machser"))
            ' Rows are stored from index 0 in query order, keeping PTdata in step with the grid
            ' rows.
            PTdata(TotalLines, 0) = rs("machno")
            PTdata(TotalLines, 1) = rs("machine")
            PTdata(TotalLines, 2) = rs("machser")
            TotalLines = TotalLines + 1
        End While
        Finally
            If rs IsNot Nothing Then rs.Close()
            FunConn.Close()
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        RowToTal = 0
        Page = 0
        Count = 0
        Lines = 16
        RowList = 0

        ' There is nothing to print until a lookup has filled the grid.
        If Grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        ' DirPrint_PrintPage never sets HasMorePages, so each Print call emits one page as its own
        ' job; the loop repeats until PrintPage has advanced RowToTal to the last row. With 20
        ' rows this makes two calls: 16 labels, then 4.
        While RowToTal < TotalLines
            DirPrint.Print()
        End While
    End Sub
    Private Sub DirPrint_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles DirPrint.PrintPage
        Dim FontSetA As New System.Drawing.Font("新細明體", 22)
        Dim FontSetB As New System.Drawing.Font("新細明體", 18)
        Dim FontSetC As New System.Drawing.Font("新細明體", 12)
        Dim Gp As System.Drawing.Graphics = e.Graphics
        Dim FontSetBar As New System.Drawing.Font("CODE 3of9", 50)
        Dim I As Integer
        RowList = 0
        Count = Page * Lines
        For I = Count To Count + Lines - 1
            If I Mod 2 = 0 Then '////////////////////左半邊
                Gp.DrawString("*" & PTdata(I, 0) & PTdata(I, 2) & "*", FontSetBar, Brushes.Black, 20, 10 + RowList)
                Gp.DrawString(PTdata(I, 0) & PTdata(I, 2), FontSetA, Brushes.Black, 20, 80 + RowList)
                Gp.DrawString(PTdata(I, 1), FontSetB, Brushes.Black, 20, 110 + RowList)
                Gp.DrawString("------------------------------------------------------", FontSetC, Brushes.Black, 20, 130 + RowList)
            Else '///////////////////////////////////////右半邊
                Gp.DrawString("*" & PTdata(I, 0) & PTdata(I, 2) & "*", FontSetBar, Brushes.Black, 430, 10 + RowList)
                Gp.DrawString(PTdata(I, 0) & PTdata(I, 2), FontSetA, Brushes.Black, 430, 80 + RowList)
                Gp.DrawString(PTdata(I, 1), FontSetB, Brushes.Black, 430, 110 + RowList)
                Gp.DrawString("------------------------------------------------------", FontSetC, Brushes.Black, 430, 130 + RowList)
                RowList = RowList + 140
            End If 'I Mod 2 = 0 Then
            RowToTal = RowToTal + 1
            If RowToTal >= TotalLines Then
                Exit For
            End If
        Next I
        ' Moves on to the next page for the next Print call from Button3; Page is reset only when
        ' a button starts a new run.
        Page = Page + 1
        FontSetA.Dispose()
        FontSetB.Dispose()
        FontSetC.Dispose()
        FontSetBar.Dispose()
    End Sub


    Private Sub LoadListPrinter(ByVal Ctrl As ComboBox)
        Dim nLoop As Integer, strPrtName As String
        Ctrl.Items.Clear()
        For nLoop = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            strPrtName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(nLoop)
            ' Names are trimmed before listing, and the chosen text later becomes the printer
            ' name.
            Ctrl.Items.Add(Trim(strPrtName))
        Next
    End Sub

    Private Sub receiptname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles receiptname.Click
        LoadListPrinter(receiptname)
        ' Setting the index fires SelectedIndexChanged, so clicking the box also switches both
        ' documents to the first installed printer.
        receiptname.SelectedIndex = 0
    End Sub

    Private Sub receiptname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles receiptname.SelectedIndexChanged
        ' Both documents use the same printer, so the preview and direct printing match.
        DirPrint.PrinterSettings.PrinterName = receiptname.Text
        sPrintDoc.PrinterSettings.PrinterName = receiptname.Text
    End Sub

    Private Sub sPrintPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sPrintPre.Load

    End Sub
End Class
