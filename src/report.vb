' Summarises money rows for a date range into Grid1, loads the rows of one summary line into Grid2
' on double-click, and lets a user whose tnmenu.Edit_OK is 1 correct meters, quantities, machine
' fields, the date and the kindcoin flag. Each step against the RFreaderStr database opens a new
' connection and closes it, and several handlers return early while RfConn is open. Grid2's column
' positions, set by its Rows.Add calls, are read by the cell editor, the CSV export and printing,
' so all must agree. A side panel looks up machcurr and writes the flno and frto boxes to money
' and, over a second connection, to be3 and be1.
Imports System.Data.Odbc
Imports System.Data.OleDb
Public Class report
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban, senddata As String
    Dim MDBConn As New System.Data.OleDb.OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    ''' <summary>
    ''' Scratch SQL text shared by every handler; each handler assigns it just before building a
    ''' command with it.
    ''' </summary>
    Dim SQL, Branch_ID, LogTime, LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP, TransferMON, Kindno As Integer
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    ''' <summary>
    ''' The yyyy-MM-dd bounds of the listed range, e.g. '2024-03-05'. Load and Button1 rebuild them,
    ''' and PrintPage prints them in its header.
    ''' </summary>
    Dim bYYMMDD, eYYMMDD As String
    ''' <summary>
    ''' Each query replaces this with a new connection from RFreaderStr. Button1, Grid1_DoubleClick,
    ''' Button8 and Button9 check its State and return while it is open.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    ''' <summary>
    ''' KindCoin is '' when scoin is checked and '*' otherwise. It is the kindcoin filter for both
    ''' grids and decides which way Button4 flips the flag.
    ''' </summary>
    Dim COM_Port, KindCoin, Kind As String
    ''' <summary>
    ''' KNo numbers Grid2 rows from 1 as they are loaded; Grid1_DoubleClick and Button3 reset it to
    ''' 0 before loading.
    ''' </summary>
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim NewTable As Boolean
    ''' <summary>
    ''' White-on-red style put on a Grid2 cell to mark an edited row; all marked cells share this
    ''' one style object.
    ''' </summary>
    Dim DColor As New DataGridViewCellStyle
    ''' <summary>
    ''' xYYMMDD holds the side panel's date prefix, 'yyyy-MM' or 'yyyy-MM-dd'. user_id is written to
    ''' money.userid by each TextBox1 edit.
    ''' </summary>
    Dim xYYMMDD, user_id As String
    ''' <summary>
    ''' Second ODBC connection, opened from INtranet2Str only in Button6 to update be3 and be1.
    ''' </summary>
    Dim SQL2Conn As New Odbc.OdbcConnection
    Dim SQL2ConnCom As OdbcCommand
    Dim INtranet2Str As String
    ''' <summary>
    ''' Print buffer filled by Button10 from Grid2. Columns 0 to 7 of each row are used, and the
    ''' first index runs from 0 to 100000.
    ''' </summary>
    Dim PTdata(100000, 20) As String
    ''' <summary>
    ''' Print paging state: Lines is rows per page (50), Count the index of the page's first row,
    ''' RowList the current line on the page (y = 20 * RowList), RT a fixed x offset for the footer.
    ''' </summary>
    Dim TotalLines As Integer = 0, Page As Integer = 0, Count As Integer = 0, Lines As Integer = 50, RowList As Integer = 0, RT As Integer
    ''' <summary>
    ''' TNMTotal adds PTdata column 6 (Grid2 coinqty) for the last-page total. tRowList counts the
    ''' rows already drawn across pages.
    ''' </summary>
    Dim TNMTotal As Long
    Dim tRowList As Integer
    Dim RM As Resources.ResourceManager
    Dim CI As Globalization.CultureInfo
    Dim vbFP, vbHead As Font

    ''' <summary>
    ''' Sets culture and fonts for tnmenu.Lang_X, defaults both date ranges to today, reads the
    ''' branch number and fills Grid1 with today's summary rows for the kind chosen by scoin.
    ''' </summary>
    Private Sub report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button3.Text
        RM = New Resources.ResourceManager("RENVODOR.report", System.Reflection.Assembly.GetExecutingAssembly())
        ' Case "C" assigns nothing, so CI and the fonts stay Nothing. T and any unlisted code get
        ' zh-TW. Only E creates vbFP and vbHead.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New Globalization.CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New Globalization.CultureInfo("zh-TW")
        End Select
        NewTable = tnmenu.New_Table
        '========
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If

        ' Button2 and Button4 are enabled only when Edit_OK is 1, and their handlers check it
        ' again.
        If tnmenu.Edit_OK = 1 Then
            Button2.Enabled = True : Button4.Enabled = True
        End If
        Button5.Enabled = True

        ' Worked example for 5 March 2024: Str gives ' 2024' and ' 3' with a leading sign space,
        ' Trim removes it, and Right('00' & '3', 2) gives '03', so the boxes read 2024, 03 and 05.
        eyy.Text = Trim(Str(Year(Today())))
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today()))), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(Today()))), 2)

        DColor.ForeColor = Color.White
        DColor.BackColor = Color.Red
        byy.Text = Trim(Str(Year(Today())))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today()))), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(Today()))), 2)

        ' The text of Wordback.WordShow is kept as user_id and stamped into money.userid by the
        ' cell edits.
        user_id = Wordback.WordShow.Text
        '====
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text
        INtranet2Str = tnmenu.INtraNet2_Str
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        edate.Text = bYYMMDD
        '====================
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        If rs.Read() Then
            Branch_ID = rs("brano")
        End If
        rs.Close()

        ' One Grid1 row per coinno, vdate, cash, ban and overtime, as Button1 lists them; cell 4
        ' (coinno) is the key a double-click loads the detail rows with.
        SQL = "select vdate,overtime,sum(coinqty) total,kindcoin,cash,ban,coinno from money where vdate between ? and ? and overtime<>'' and kindcoin=? group by coinno,vdate,cash,ban,overtime"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()

        Do While rs.Read()
            If rs("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If
            ' The cash column replaces Kind with CASH for '1', E-Token for '2' and TOKEN for
            ' anything else. When Lang_X is not E, the Chinese labels are used instead.
            If rs("cash") = "1" Then
                Kind = "CASH"
                If tnmenu.Lang_X <> "E" Then
                    Kind = "現金"
                End If
            ElseIf rs("cash") = "2" Then
                Kind = "E-Token"
                If tnmenu.Lang_X <> "E" Then
                    Kind = "電子幣"
                End If
            Else
                Kind = "TOKEN"
                If tnmenu.Lang_X <> "E" Then
                    Kind = "代幣"
                End If
            End If
            ' A ban value of 1 appends '#' to the label, e.g. 'CASH#'.
            If rs("ban") = 1 Then
                Kind = Kind & "#"
            End If
            KNo = KNo + 1
            ' Grid1 cells are 0 vdate, 1 summed coinqty, 2 overtime and 3 the label. edate ends
            ' holding the last row's vdate, and stays at today when nothing matches.
            Grid1.Rows.Add(rs("vdate"), rs("total"), rs("overtime"), Kind, rs("coinno"))
            edate.Text = rs("vdate")
        Loop
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub Grid1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellDoubleClick
    End Sub

    ''' <summary>
    ''' A single click copies the row's vdate into edate, so Button2 and Button3 start from the
    ''' selected row's date.
    ''' </summary>
    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        If Grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        edate.Text = Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(0).Value
    End Sub

    ''' <summary>
    ''' Loads Grid2 with every money row that shares the selected row's overtime and coinno and has
    ''' the current KindCoin, ordered by dataser. It then marks the rows whose editok is 1.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim I As Integer
        If Grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        edate.Text = Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(0).Value
        ' An open RfConn means another query has not finished, so the row is not loaded then.
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        ' Export and print stay disabled until Grid2 is fully reloaded, and are enabled again at
        ' the end.
        Button10.Enabled = False : exportdata.Enabled = False
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from money where overtime=? and kindcoin=? and coinno=? order by dataser "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        ' The values come from Grid1 cell 2 (overtime) and cell 4 (coinno). The '' & prefix turns
        ' a Nothing cell into an empty string.
        RFConnCom.Parameters.AddWithValue("@overtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@coinno", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value)
        rs = RFConnCom.ExecuteReader()
        Grid2.Rows.Clear()
        KNo = 0
        Do While rs.Read()
            KNo = KNo + 1
            ' Grid2 layout: 0 KNo, 1 vdate, 2 machno, 3 machser, 4 machine, 5 begmeter, 6
            ' endmeter, 7 coinqty, 8 vtime, 9 machid, 10 editok, 11 cash, 12 unpri, 13 bi1range,
            ' 14 userid, 15 coinno, 16 dataser.
            Grid2.Rows.Add(KNo, rs("vdate"), rs("machno"), rs("machser"), rs("machine"), rs("begmeter"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("editok"), rs("cash"), rs("unpri"), rs("bi1range"), rs("userid"), rs("coinno"), rs("dataser"))

        Loop
        rs.Close()
        RfConn.Close()
        ' Val turns the editok text into a number, so '1' marks the row and an empty value gives
        ' 0. The red style goes on column 9, machid.
        For I = 0 To Grid2.Rows.Count - 1
            If Val(Grid2.Rows(I).Cells(10).Value) = 1 Then
                Grid2(9, I).Style = DColor
            End If
        Next
        Button10.Enabled = True : exportdata.Enabled = True
    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

    ''' <summary>
    ''' Writes the Grid2 rows as comma-separated text to report\&lt;date&gt;&lt;time&gt;.csv under
    ''' the application folder, with a header that names the token kind.
    ''' </summary>
    Private Sub exportdata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exportdata.Click

        Dim I As Integer
        Dim bDate, bTime, kstr As String
        Dim Buf As String
        Dim EncodManager As System.Text.ASCIIEncoding
        Dim BytesOrar As Byte()
        ' The file name comes from the current Grid1 row rather than from Grid2, so the Grid1
        ' selection must match the loaded details.
        bDate = Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(0).Value
        bTime = Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value
        exportdata.Enabled = False
        EncodManager = New System.Text.ASCIIEncoding()

        ' LogDay is yyyyMMdd: a cell value of '2024-03-05' gives '20240305'. Year, Month and Day
        ' need the cell to parse as a date.
        LogDay = Trim(Str(Year(bDate))) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(bDate))), 2) & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(bDate))), 2)
        ' LogTime takes characters 12-13 and 15-16 of the overtime text. For '2024-03-05 14:30:00'
        ' that is '1430', which gives the file name 202403051430.csv.
        LogTime = Mid(bTime, 12, 2) & Mid(bTime, 15, 2)
        kstr = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        If KindCoin = "*" Then
            kstr = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
        End If

        ' Every line, the header included, ends with vbCr followed by Chr(3) rather than a line
        ' feed. Rows write Grid2 cells 0-4, 6 and 7, so cell 5 (begmeter) is left out.
        Buf = Col1.HeaderText & "," & Col2.HeaderText & "," & Col3.HeaderText & "," & Col31.HeaderText & "," & Col4.HeaderText & "," & Col6.HeaderText & "," & Col7.HeaderText & ",(" & kstr & ")" & vbCr & Chr(3)
        For I = 0 To Grid2.Rows.Count - 1
            Buf = Buf & Grid2.Rows(I).Cells(0).Value & "," & Grid2.Rows(I).Cells(1).Value & "," & Grid2.Rows(I).Cells(2).Value & "," & Grid2.Rows(I).Cells(3).Value & "," & Grid2.Rows(I).Cells(4).Value & "," & Grid2.Rows(I).Cells(6).Value & "," & Grid2.Rows(I).Cells(7).Value & vbCr & Chr(3)
        Next I
        ReDim BytesOrar(Len(Buf) - 1)
        EncodManager.GetBytes(Buf, 0, Len(Buf), BytesOrar, 0)

        ' The report folder is created on the first export.
        Dim oDir As New System.IO.DirectoryInfo(Application.StartupPath & "\report")
        If oDir.Exists = False Then
            Dim newDir As System.IO.Directory
            newDir.CreateDirectory(Application.StartupPath & "\report")
        End If
        ' FileMode.Create replaces an existing file, so exporting the same date and hour twice
        ' overwrites the earlier file. Buf is written with the system default code page.
        Dim fs As New System.IO.FileStream(Application.StartupPath & "\report\" & LogDay & LogTime & ".csv", IO.FileMode.Create)
        Dim sw2 As New System.IO.StreamWriter(fs, System.Text.Encoding.Default)
        sw2.Write(Buf)
        sw2.Close()
        MsgBox(Application.StartupPath & "\report\" & LogDay & LogTime & ".csv" & vbCr & "Finished", vbOKOnly, "Done")
        exportdata.Enabled = True
    End Sub

    Private Sub Grid2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid2.CellContentClick

    End Sub

    ''' <summary>
    ''' Runs the Grid1 summary again for the typed date range, the scoin kind and the token_1 to
    ''' token_4 cash filter, then clears Grid2.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Nothing is listed while RfConn is still open.
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        ' Panel1 stays disabled until the list is filled.
        Panel1.Enabled = False
        byy.Text = Trim(Str(byy.Text))
        ' Month and day are padded to two digits, so '3' becomes '03'. Right keeps only the last
        ' two characters, so '123' becomes '23'.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)

        eyy.Text = Trim(Str(eyy.Text))
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(emm.Text), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(edd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text

        Grid1.Rows.Clear()

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' token_1, or no choice, lists every cash value. token_2, token_3 and token_4 restrict
        ' cash to '0', '1' and '2'. If more than one were checked, the last matching If would win.
        SQL = "select vdate,overtime,sum(coinqty) total,kindcoin,cash,ban,coinno from money where vdate between ? and ? and overtime<>'' and kindcoin=? group by coinno,vdate,cash,ban,overtime"
        If token_1.Checked = True Then
            SQL = "select vdate,overtime,sum(coinqty) total,kindcoin,cash,ban,coinno from money where vdate between ? and ? and overtime<>'' and kindcoin=? group by coinno,vdate,cash,ban,overtime"
        End If
        If token_2.Checked = True Then
            SQL = "select vdate,overtime,sum(coinqty) total,kindcoin,cash,ban,coinno from money where vdate between ? and ? and overtime<>'' and kindcoin=? and cash='0' group by coinno,vdate,cash,ban,overtime"
        End If
        If token_3.Checked = True Then
            SQL = "select vdate,overtime,sum(coinqty) total,kindcoin,cash,ban,coinno from money where vdate between ? and ? and overtime<>'' and kindcoin=? and cash='1' group by coinno,vdate,cash,ban,overtime"
        End If
        If token_4.Checked = True Then
            SQL = "select vdate,overtime,sum(coinqty) total,kindcoin,cash,ban,coinno from money where vdate between ? and ? and overtime<>'' and kindcoin=? and cash='2' group by coinno,vdate,cash,ban,overtime"
        End If
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()

        Do While rs.Read()
            If rs("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If
            ' Unlike Load, a cash value other than 0, 1 or 2 keeps the gold or silver token label
            ' set just above.
            Select Case rs("cash")
                Case 0
                    Kind = "TOKEN"
                    If tnmenu.Lang_X <> "E" Then
                        Kind = "代幣"
                    End If
                Case 1
                    Kind = "CASH"
                    If tnmenu.Lang_X <> "E" Then
                        Kind = "現金"
                    End If
                Case 2
                    Kind = "E-Token"
                    If tnmenu.Lang_X <> "E" Then
                        Kind = "電子幣"
                    End If
            End Select

            If rs("ban") = 1 Then
                Kind = Kind & "#"
            End If


            ' Uses the same Grid1 layout as Load, so Grid1_DoubleClick, Button3 and Button4 can
            ' read cells 2 and 4.
            Grid1.Rows.Add(rs("vdate"), rs("total"), rs("overtime"), Kind, rs("coinno"))
            edate.Text = rs("vdate")
        Loop
        rs.Close()
        RfConn.Close()
        ' Grid2 is cleared because its rows no longer belong to a listed Grid1 row.
        Grid2.Rows.Clear()
        Panel1.Enabled = True
    End Sub

    ''' <summary>
    ''' Enter commits the text of the floating TextBox1 to the Grid2 cell it covers and writes it to
    ''' money by column: 5 begmeter, 7 coinqty, 2 machno, 3 machser. Other keys are upper-cased.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Dim ace As Boolean
        If Asc(e.KeyChar) = 13 Then
            If WinGiftConn.State = ConnectionState.Open Then
                Exit Sub
            End If
            ' Begmeter edit: the database sets coinqty to endmeter minus the new begmeter. For
            ' example, endmeter 1500 with input 1200 gives coinqty 300.
            Select Case Grid2.CurrentCell.ColumnIndex
                Case 5
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update money set begmeter=?,coinqty=endmeter-?,editok='1',userid=? where vtime=? and coinno=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    ' ODBC placeholders are positional and their names are ignored, so the same
                    ' value is added twice, once for each '?' that takes it.
                    RFConnCom.Parameters.AddWithValue("@begmeter", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@begmeter2", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@userid", "" & user_id)
                    ' The row is found by vtime (cell 8) and coinno (cell 15).
                    RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(8).Value)
                    RFConnCom.Parameters.AddWithValue("@coinno", "" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(15).Value)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()

                    ' Grid2 is updated locally to match, with editok set to 1 and vtime (column 8)
                    ' painted red, without a reload.
                    Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(Grid2.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                    Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(7).Value = Val(Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(6).Value) - Val(TextBox1.Text)
                    Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(10).Value = 1
                    Grid2(8, Grid2.CurrentCell.RowIndex).Style = DColor
                ' Coinqty edit: endmeter becomes begmeter plus the new quantity. For example,
                ' begmeter 1200 with input 300 gives endmeter 1500. Val reads only the leading
                ' number, so '30x' counts as 30.
                Case 7
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update money set coinqty=?,endmeter=begmeter+?,editok='1',userid=?  where vtime=? and coinno=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@coinqty2", CStr(Val(TextBox1.Text)))
                    RFConnCom.Parameters.AddWithValue("@userid", "" & user_id)
                    RFConnCom.Parameters.AddWithValue("@vtime", "" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(8).Value)
                    RFConnCom.Parameters.AddWithValue("@coinno", "" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(15).Value)
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()

                    Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(Grid2.CurrentCell.ColumnIndex).Value = Val(TextBox1.Text)
                    Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(6).Value = Val(Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(5).Value) + Val(TextBox1.Text)
                    Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(10).Value = 1
                    Grid2(8, Grid2.CurrentCell.RowIndex).Style = DColor
                ' Machno edit: the typed code must exist in machcurr. Its machine, machid, machser
                ' and machfl are then copied onto the row, which is found this time by dataser
                ' (cell 16). An unknown code shows msgmacherror and changes nothing.
                Case 2
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader()
                    If rs.Read() Then
                        SQL = "update money set machno='" & TextBox1.Text & "',machine='" & rfpcb_lib.tTransfer(rs("machine")) & "',machid='" & rs("machid") & "',machser='" & rs("machser") & "',machfl='" & rs("machfl") & "',editok='1',userid='" & user_id & "' where vtime='" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(8).Value & "' and coinno='" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(15).Value & "'"
                        ' The new values are read from rs, so the reader stays open until after
                        ' the grid is updated.
                        SQL = "update money set machno=?,machine=?,machid=?,machser=?,machfl=?,editok='1',userid=? where dataser=?"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@machine", "" & rfpcb_lib.tTransfer(rs("machine")))
                        RFConnCom.Parameters.AddWithValue("@machid", "" & rs("machid"))
                        RFConnCom.Parameters.AddWithValue("@machser", "" & rs("machser"))
                        RFConnCom.Parameters.AddWithValue("@machfl", "" & rs("machfl"))
                        RFConnCom.Parameters.AddWithValue("@userid", "" & user_id)
                        RFConnCom.Parameters.AddWithValue("@dataser", "" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(16).Value)
                        RFConnCom.ExecuteNonQuery()
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(Grid2.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(3).Value = rs("machser")
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(4).Value = rs("machine")
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(9).Value = rs("machid")
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(10).Value = 1
                        Grid2(8, Grid2.CurrentCell.RowIndex).Style = DColor
                        ' The serial comes from the first machcurr row for that code, so the user
                        ' is asked to enter the machine serial next.
                        MsgBox("Input machine SER.", , "Edit")
                    Else
                        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), , "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
                ' Machser edit: looks up machcurr by the row's current machno (cell 2) and the
                ' typed serial. A match copies machid, machser and machfl onto the row found by
                ' dataser. Otherwise msgmachiderror is shown.
                Case 3
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=? and machser=?"
                    RFConnCom = New OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", "" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(2).Value)
                    RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader()
                    If rs.Read() Then
                        SQL = "update money set machid='" & rs("machid") & "',machser='" & rs("machser") & "',machfl='" & rs("machfl") & "',editok='1',userid='" & user_id & "' where vtime='" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(8).Value & "' and coinno='" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(15).Value & "'"
                        SQL = "update money set machid=?,machser=?,machfl=?,editok='1',userid=? where dataser=?"
                        RFConnCom = New OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machid", "" & rs("machid"))
                        RFConnCom.Parameters.AddWithValue("@machser", "" & rs("machser"))
                        RFConnCom.Parameters.AddWithValue("@machfl", "" & rs("machfl"))
                        RFConnCom.Parameters.AddWithValue("@userid", "" & user_id)
                        RFConnCom.Parameters.AddWithValue("@dataser", "" & Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(16).Value)
                        RFConnCom.ExecuteNonQuery()
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(Grid2.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(4).Value = rs("machine")
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(9).Value = rs("machid")
                        Grid2.Rows(Grid2.CurrentCell.RowIndex).Cells(10).Value = 1
                        Grid2(8, Grid2.CurrentCell.RowIndex).Style = DColor
                    Else
                        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), , "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
            End Select
            ' Every Enter ends editing: TextBox1 is hidden and Grid2 is enabled again, even when
            ' the lookup failed.
            TextBox1.Visible = False
            Grid2.Enabled = True
            Grid2.Focus()
            Exit Sub
        End If

        ' Lowercase a-z become uppercase by subtracting 32, e.g. 'a' (97) becomes 'A' (65).
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
        ' In column 6 only the digits 0-9 and Backspace (8) pass, and Chr(0) cancels any other
        ' key. And binds tighter than Or, so Backspace passes on its own.
        If Grid2.CurrentCell.ColumnIndex = 6 Then
            ace = Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8
            If ace = True Then
                Exit Sub
            End If
            e.KeyChar = Chr(0)
        End If

    End Sub

    Private Sub Grid2_DefaultValuesNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles Grid2.DefaultValuesNeeded

    End Sub

    ''' <summary>
    ''' Opens the in-place editor over the current Grid2 cell, only for columns 2, 3, 5 and 7 and
    ''' only when Edit_OK is 1.
    ''' </summary>
    Private Sub Grid2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid2.DoubleClick
        Dim x, y As Integer
        If tnmenu.Edit_OK <> 1 Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msglevelerror"), , "Error")
            Exit Sub
        End If
        If Grid2.Rows.Count = 0 Then
            Exit Sub
        End If

        ' A visible TextBox1 means an edit is in progress, so a second double-click does nothing.
        If TextBox1.Visible = False And (Grid2.CurrentCell.ColumnIndex = 2 Or Grid2.CurrentCell.ColumnIndex = 3 Or Grid2.CurrentCell.ColumnIndex = 5 Or Grid2.CurrentCell.ColumnIndex = 7) Then
            Kindno = 2
            ' The cell rectangle is relative to Grid2, so Grid2's Left and Top are added to place
            ' TextBox1 in the coordinates of Grid2's container.
            x = Grid2.GetCellDisplayRectangle(Grid2.CurrentCell.ColumnIndex, Grid2.CurrentCell.RowIndex, False).Left + Grid2.Left
            y = Grid2.GetCellDisplayRectangle(Grid2.CurrentCell.ColumnIndex, Grid2.CurrentCell.RowIndex, False).Top + Grid2.Top
            ' Grid2 is disabled so that the current cell, which the Enter handler writes back to,
            ' cannot change during the edit.
            Grid2.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid2.Columns(Grid2.CurrentCell.ColumnIndex).Width
            TextBox1.Top = y
            TextBox1.Left = x
            TextBox1.Text = Grid2.CurrentRow.Cells(Grid2.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Button1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.DoubleClick
    End Sub

    ''' <summary>
    ''' Saves edate as vdate on the money rows that share the selected Grid1 row's overtime, then
    ''' reloads Grid2 for that overtime.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim k, m As Integer
        If Grid2.Rows.Count = 0 Then
            Exit Sub
        End If

        ' k flags any space in edate. '2024-03-05' (10 characters, no spaces) passes, while
        ' '2024-3-5' (8 characters) fails.
        k = 0
        For m = 1 To Len(edate.Text)
            If Mid(edate.Text, m, 1) = Space(1) Then
                k = 1
            End If
        Next m
        If Len(edate.Text) <> 10 Or k = 1 Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
            Grid1.Enabled = True
            Exit Sub
        End If

        ' IsDate then rejects values that are well-formed but impossible, such as '2024-02-30'.
        If IsDate(edate.Text) = True Then
            RfConn = New Odbc.OdbcConnection(RFreaderStr)
            RfConn.Open()
            ' The update matches on overtime alone, so every kindcoin and coinno group with that
            ' overtime gets the new date.
            SQL = "update money set vdate=? where overtime=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@vdate", edate.Text)
            RFConnCom.Parameters.AddWithValue("@overtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value)
            RFConnCom.ExecuteNonQuery()
            ' Only Grid1's cell 0 is updated and the list is not queried again, so the row can sit
            ' outside the listed range until Button1 runs.
            Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(0).Value = edate.Text

            SQL = "select * from money where overtime=? order by dataser "
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@overtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value)
            rs = RFConnCom.ExecuteReader()
            Grid2.Rows.Clear()
            KNo = 0
            Do While rs.Read()
                KNo = KNo + 1
                ' The reload keeps Grid1_DoubleClick's column positions, which the edits, export
                ' and printing read. It has no kindcoin or coinno filter.
                Grid2.Rows.Add(KNo, rs("vdate"), rs("machno"), rs("machser"), rs("machine"), rs("begmeter"), rs("endmeter"), rs("coinqty"), rs("vtime"), rs("machid"), rs("editok"), rs("cash"), rs("unpri"), rs("bi1range"), rs("userid"), rs("coinno"), rs("dataser"))
            Loop
            rs.Close()
            RfConn.Close()
            ' Button3 stays off until Button2 is pressed again.
            Button3.Enabled = False
        Else
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
            Exit Sub
        End If
        Grid1.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts a date edit. Grid1 is locked so the selected row stays current until Button3 saves or
    ''' rejects the date.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If tnmenu.Edit_OK <> 1 Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msglevelerror"), , "Error")
        Else
            Grid1.Enabled = False
            edate.ReadOnly = False
            Button3.Enabled = True
        End If
    End Sub

    Private Sub edate_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles edate.MaskInputRejected
    End Sub

    ''' <summary>
    ''' Moves every money row with the selected overtime to the other kind, '' to '*' or '*' to '',
    ''' after a Yes/No prompt whose default is No.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If tnmenu.Edit_OK <> 1 Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msglevelerror"), , "Error")
            Exit Sub
        End If
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "swtokenyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "msgsave"))
        If Result = MsgBoxResult.No Then
            Exit Sub
        End If
        Grid1.Enabled = False
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        If KindCoin = "*" Then
            SQL = "update money set kindcoin='' where overtime=?"
        Else
            SQL = "update money set kindcoin='*' where overtime=?"
        End If
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@overtime", "" & Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        Grid1.Enabled = True
        ' Button1 queries again with the unchanged KindCoin, so the moved rows drop out of Grid1.
        Button1.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the emach panel with the end date as its date and empty machine fields.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        xyy.Text = eyy.Text
        xmm.Text = emm.Text
        xdd.Text = edd.Text
        machno.Text = ""
        machser.Text = ""
        machine.Text = ""
        Grid2.Text = ""
        flno.Text = "" : frto.Text = ""
        emach.Visible = True
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        emach.Visible = False
    End Sub

    ''' <summary>
    ''' Writes flno and frto as machfl and bi1range on the money rows of one machno and machser, for
    ''' one day or, when allmon is checked, for the whole month. It then writes the same values to
    ''' be3 and be1 as fe1no and bi1range.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        On Error GoTo transerror
        Dim MonYYMM As String
        flno.Text = Trim(flno.Text)
        frto.Text = Trim(frto.Text)
        xyy.Text = Trim(xyy.Text)
        xmm.Text = Microsoft.VisualBasic.Right("00" & Trim(xmm.Text), 2)
        xdd.Text = Microsoft.VisualBasic.Right("00" & Trim(xdd.Text), 2)
        ' Month mode: '2024-03' is validated as '2024-03-01' and later matched with LIKE
        ' '2024-03%', which covers every day of that month.
        If allmon.Checked = True Then
            xYYMMDD = xyy.Text & "-" & xmm.Text
            ' MonYYMM example: xyy 2024 and xmm 03 give 2024-1911 = 113, Trim(Str) gives '113' and
            ' Right 2 gives '13', so the result is '1303'. In day mode, xdd 05 gives '130305'. It
            ' is the LIKE prefix for bh1lst.
            MonYYMM = Microsoft.VisualBasic.Right("00" & Trim(Str(Val(xyy.Text) - 1911)), 2) & xmm.Text
            If IsDate(xYYMMDD & "-01") = False Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
                Exit Sub
            End If
        Else
            xYYMMDD = xyy.Text & "-" & xmm.Text & "-" & xdd.Text
            MonYYMM = Microsoft.VisualBasic.Right("00" & Trim(Str(Val(xyy.Text) - 1911)), 2) & xmm.Text & xdd.Text
            If IsDate(xYYMMDD) = False Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
                Exit Sub
            End If
        End If

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()

        ' Nothing is written unless at least one money row matches the date prefix, machno and
        ' machser. Otherwise notransfer is shown.
        SQL = "select * from money where vdate like ? and  machno=? and  machser=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", xYYMMDD & "%")
        RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("@machser", machser.Text)
        rs = RFConnCom.ExecuteReader()
        If rs.Read Then
            SQL = "update money set machfl=?,bi1range=? where  vdate like ? and  machno=? and  machser=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@machfl", flno.Text)
            RFConnCom.Parameters.AddWithValue("@bi1range", frto.Text)
            RFConnCom.Parameters.AddWithValue("@vdate", xYYMMDD & "%")
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            RFConnCom.Parameters.AddWithValue("@machser", machser.Text)
            RFConnCom.ExecuteNonQuery()
            ' The reader and the first connection are closed before the second database is opened.
            rs.Close()
            RfConn.Close()
            ' The money update is already saved at this point. An error from here on jumps to
            ' transerror and leaves money changed while be3 and be1 are not.
            SQL2Conn = New Odbc.OdbcConnection(INtranet2Str)
            SQL2Conn.Open()
            SQL = "update be3 set fe1no=?,bi1range=? where pl1no=? and bh1lst like ? and bb1no=? and bb1id2=?"
            SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
            SQL2ConnCom.Parameters.AddWithValue("@fe1no", flno.Text)
            SQL2ConnCom.Parameters.AddWithValue("@bi1range", frto.Text)
            ' Branch_ID was read in Load from the system table.
            SQL2ConnCom.Parameters.AddWithValue("@pl1no", "" & Branch_ID)
            SQL2ConnCom.Parameters.AddWithValue("@bh1lst", MonYYMM & "%")
            SQL2ConnCom.Parameters.AddWithValue("@bb1no", machno.Text)
            SQL2ConnCom.Parameters.AddWithValue("@bb1id2", machser.Text)
            SQL2ConnCom.ExecuteNonQuery()
            SQL = "update be1 set fe1no=?,bi1range=? where pl1no=? and bh1lst like ? and bb1no=? and bb1id2=?"
            SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
            SQL2ConnCom.Parameters.AddWithValue("@fe1no", flno.Text)
            SQL2ConnCom.Parameters.AddWithValue("@bi1range", frto.Text)
            SQL2ConnCom.Parameters.AddWithValue("@pl1no", "" & Branch_ID)
            SQL2ConnCom.Parameters.AddWithValue("@bh1lst", MonYYMM & "%")
            SQL2ConnCom.Parameters.AddWithValue("@bb1no", machno.Text)
            SQL2ConnCom.Parameters.AddWithValue("@bb1id2", machser.Text)
            SQL2ConnCom.ExecuteNonQuery()

            SQL2Conn.Close()
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), , GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
            emach.Visible = False
        Else
            rs.Close()
            RfConn.Close()
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "notransfer"), , "Error")
        End If
        Exit Sub
' Any error in the handler lands here. Both connections are closed, which is allowed even for one
' that never opened, and the error text and number are shown.
transerror:
        Select Case Err.Number
            Case 1
            Case Else
        End Select
        SQL2Conn.Close()
        RfConn.Close()
        MsgBox(Err.Description & "(ERP 未完成)", , "Error Code: " & Err.Number)

    End Sub

    ''' <summary>
    ''' Serial input is upper-cased as it is typed.
    ''' </summary>
    Private Sub machser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machser.KeyPress
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' The machine code box gets the same upper-casing.
    ''' </summary>
    Private Sub machsno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machno.KeyPress
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If

    End Sub

    ''' <summary>
    ''' The range box accepts only digits and Backspace. Chr(0) drops any other key.
    ''' </summary>
    Private Sub frto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles frto.KeyPress
        Dim ace As Boolean
        ace = Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8
        If ace = True Then
            Exit Sub
        End If
        e.KeyChar = Chr(0)

    End Sub

    ''' <summary>
    ''' flno input is upper-cased as it is typed.
    ''' </summary>
    Private Sub flno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles flno.KeyPress
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' machid input is upper-cased as it is typed.
    ''' </summary>
    Private Sub machid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles machid.KeyPress
        If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub

    ''' <summary>
    ''' Fills the panel from machcurr by machno and machser: machine, machid, flno, and frto from
    ''' the bd1m column for the panel's month.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim Trto As String
        Dim tDAY As Integer

        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        xyy.Text = Trim(xyy.Text)
        xmm.Text = Microsoft.VisualBasic.Right("00" & Trim(xmm.Text), 2)
        xdd.Text = Microsoft.VisualBasic.Right("00" & Trim(xdd.Text), 2)
        ' Only the year and month are used here. For xyy 2024 and xmm 03, Month gives 3, so tDAY 2
        ' selects bd1m3. A year and month that do not form a date make CDate throw.
        xYYMMDD = xyy.Text & "-" & xmm.Text
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()

        SQL = "select * from machcurr where machno=? and machser=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("@machser", machser.Text)
        rs = RFConnCom.ExecuteReader()
        If rs.Read() Then
            machine.Text = rs("machine")
            machid.Text = rs("machid")
            flno.Text = rs("machfl")
            tDAY = Microsoft.VisualBasic.DateAndTime.Month(CDate(xYYMMDD)) - 1
            Select Case tDAY
                Case 0
                    Trto = rs("bd1m1")
                Case 1
                    Trto = rs("bd1m2")
                Case 2
                    Trto = rs("bd1m3")
                Case 3
                    Trto = rs("bd1m4")
                Case 4
                    Trto = rs("bd1m5")
                Case 5
                    Trto = rs("bd1m6")
                Case 6
                    Trto = rs("bd1m7")
                Case 7
                    Trto = rs("bd1m8")
                Case 8
                    Trto = rs("bd1m9")
                Case 9
                    Trto = rs("bd1m10")
                Case 10
                    Trto = rs("bd1m11")
                Case 11
                    Trto = rs("bd1m12")
                Case Else
                    Trto = ""
            End Select
            frto.Text = Trto
        Else
            ' An unknown machine leaves the fields unchanged.
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), , "Error")
        End If
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' The day box is disabled in month mode, where Button6 ignores xdd.
    ''' </summary>
    Private Sub allmon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles allmon.CheckedChanged
        If allmon.Checked Then
            xdd.Enabled = False
        Else
            xdd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Works like Button8 but looks the machine up by machid, and also fills machno and machser
    ''' from the found row.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim Trto As String
        Dim tDAY As Integer
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        xyy.Text = Trim(xyy.Text)
        xmm.Text = Microsoft.VisualBasic.Right("00" & Trim(xmm.Text), 2)
        xdd.Text = Microsoft.VisualBasic.Right("00" & Trim(xdd.Text), 2)
        xYYMMDD = xyy.Text & "-" & xmm.Text
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from machcurr where machid=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@machid", machid.Text)
        rs = RFConnCom.ExecuteReader()
        If rs.Read() Then
            machine.Text = rs("machine")
            machno.Text = rs("machno")
            machser.Text = rs("machser")
            flno.Text = rs("machfl")
            tDAY = Microsoft.VisualBasic.DateAndTime.Month(CDate(xYYMMDD)) - 1
            Select Case tDAY
                Case 0
                    Trto = rs("bd1m1")
                Case 1
                    Trto = rs("bd1m2")
                Case 2
                    Trto = rs("bd1m3")
                Case 3
                    Trto = rs("bd1m4")
                Case 4
                    Trto = rs("bd1m5")
                Case 5
                    Trto = rs("bd1m6")
                Case 6
                    Trto = rs("bd1m7")
                Case 7
                    Trto = rs("bd1m8")
                Case 8
                    Trto = rs("bd1m9")
                Case 9
                    Trto = rs("bd1m10")
                Case 10
                    Trto = rs("bd1m11")
                Case 11
                    Trto = rs("bd1m12")
                Case Else
                    Trto = ""
            End Select
            frto.Text = Trto
        Else
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), , "Error")
        End If
        rs.Close()
        RfConn.Close()
    End Sub

    ''' <summary>
    ''' Copies Grid2 into PTdata, then prints or previews it. Both routes raise sPrintDoc_PrintPage
    ''' once per page.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim I As Integer
        If Grid2.Rows.Count = 0 Then
            Exit Sub
        End If
        ' Paging and total state are reset here before every print or preview. PrintPage itself
        ' resets Page, tRowList and TNMTotal on its last page.
        TotalLines = 0 : Page = 0
        Count = 0 : Lines = 50 : RowList = 0 : TNMTotal = 0 : tRowList = 0
        ' PTdata columns: 0 row number, 1 vdate, 2 machno, 3 machser, 4 machine, 5 endmeter (cell
        ' 6), 6 coinqty (cell 7), 7 machid (cell 9).
        For I = 0 To Grid2.Rows.Count - 1
            PTdata(TotalLines, 0) = Grid2.Rows(I).Cells(0).Value
            PTdata(TotalLines, 1) = Grid2.Rows(I).Cells(1).Value
            PTdata(TotalLines, 2) = Grid2.Rows(I).Cells(2).Value
            PTdata(TotalLines, 3) = Grid2.Rows(I).Cells(3).Value
            PTdata(TotalLines, 4) = Grid2.Rows(I).Cells(4).Value
            PTdata(TotalLines, 5) = Grid2.Rows(I).Cells(6).Value
            PTdata(TotalLines, 6) = Grid2.Rows(I).Cells(7).Value
            PTdata(TotalLines, 7) = Grid2.Rows(I).Cells(9).Value
            TotalLines = TotalLines + 1
        Next I
        ' Yes opens the preview dialog. No shows the printer dialog and prints only on OK.
        Result = MsgBox("是否預覽", vbYesNo, "預覽")
        If Result = MsgBoxResult.No Then
            If (sPrintDia.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Me.sPrintDoc.Print()
            End If
        Else
            Me.sPrintPre.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page: a four-line header, up to 50 rows from PTdata, then either the signature
    ''' labels or the total followed by the signatures.
    ''' </summary>
    Private Sub sPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage
        Dim Ptitle1 As New Font("新細明體", 10)
        Dim Ptitle2 As New Font("新細明體", 14)
        Dim I As Integer
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim S As String
        Dim tradio As Font
        S = ""

        tradio = New Font("新細明體", 8)
        ' Count is the first row on this page. Page 2 gives 100, so rows 100-149 are tried.
        Count = Page * Lines
        ' RowList restarts at 0 on each page, so the header is drawn on every page at y = 20 *
        ' RowList.
        RowList = 0
        For I = Count To Count + Lines - 1
            If RowList = 0 Then
                RowList = RowList + 1
                If token_1.Checked = True Then S = token_1.Text
                If token_2.Checked = True Then S = token_2.Text
                If token_3.Checked = True Then S = token_3.Text
                If token_4.Checked = True Then S = token_4.Text
                g.DrawString("(" & Me.Text & ")", Ptitle2, Brushes.Black, 310, 20 * RowList)

                RowList = RowList + 1
                g.DrawString(S, tradio, Brushes.Black, 0, 20 * RowList)
                g.DrawString(Label20.Text & ":  " & bYYMMDD & "  ~ " & eYYMMDD, tradio, Brushes.Black, 100, 20 * RowList)

                RowList = RowList + 1
                If tnmenu.Lang_X <> "E" Then
                    g.DrawString("項次", tradio, Brushes.Black, 0, 20 * RowList)
                    g.DrawString("開箱日期", tradio, Brushes.Black, 40, 20 * RowList)
                    g.DrawString("機台代碼", tradio, Brushes.Black, 120, 20 * RowList)
                    g.DrawString("機台名稱", tradio, Brushes.Black, 200, 20 * RowList)
                    g.DrawString("碼錶數值", tradio, Brushes.Black, 400, 20 * RowList)
                    g.DrawString("開箱枚數", tradio, Brushes.Black, 500, 20 * RowList)
                    g.DrawString("機台  ID", tradio, Brushes.Black, 600, 20 * RowList)
                Else
                    g.DrawString("No", tradio, Brushes.Black, 0, 20 * RowList)
                    g.DrawString("Retr.Dt.", tradio, Brushes.Black, 40, 20 * RowList)
                    g.DrawString("Mac.Code", tradio, Brushes.Black, 120, 20 * RowList)
                    g.DrawString("Mac.Name", tradio, Brushes.Black, 200, 20 * RowList)
                    g.DrawString("Meter", tradio, Brushes.Black, 400, 20 * RowList)
                    g.DrawString("TokenQty", tradio, Brushes.Black, 500, 20 * RowList)
                    g.DrawString("AssetID", tradio, Brushes.Black, 600, 20 * RowList)
                End If
                RowList = RowList + 1
                g.DrawString("====", Ptitle1, Brushes.Black, 0, 20 * RowList)
                g.DrawString("========", Ptitle1, Brushes.Black, 40, 20 * RowList)
                g.DrawString("========", Ptitle1, Brushes.Black, 120, 20 * RowList)
                g.DrawString("========================", Ptitle1, Brushes.Black, 200, 20 * RowList)
                g.DrawString("===========", Ptitle1, Brushes.Black, 400, 20 * RowList)
                g.DrawString("===========", Ptitle1, Brushes.Black, 500, 20 * RowList)
                g.DrawString("===========", Ptitle1, Brushes.Black, 600, 20 * RowList)
                RowList = RowList + 1

            End If
            ' tRowList stops drawing past the last row. With 120 rows, the third page draws rows
            ' 100-119 and skips 120-149.
            If tRowList < TotalLines Then
                tRowList = tRowList + 1
                ' Val reads the coinqty text as a number, so an empty cell adds 0.
                TNMTotal = TNMTotal + Val(PTdata(I, 6))
                g.DrawString(PTdata(I, 0), Ptitle1, Brushes.Black, 0, 20 * RowList)
                g.DrawString(PTdata(I, 1), Ptitle1, Brushes.Black, 40, 20 * RowList)
                ' The code column prints machno and machser joined by '-'.
                g.DrawString(PTdata(I, 2) & "-" & PTdata(I, 3), Ptitle1, Brushes.Black, 120, 20 * RowList)
                g.DrawString(PTdata(I, 4), Ptitle1, Brushes.Black, 200, 20 * RowList)
                ' Right-aligns by length: x = 400 + (13 - len) * 6, so '1500' (4 characters)
                ' starts at 454 and a 13-character value starts at 400.
                g.DrawString(PTdata(I, 5), Ptitle1, Brushes.Black, 400 + (13 - Len(Trim(PTdata(I, 5)))) * 6, 20 * RowList)
                g.DrawString(PTdata(I, 6), Ptitle1, Brushes.Black, 500 + (13 - Len(Trim(PTdata(I, 6)))) * 6, 20 * RowList)
                g.DrawString(PTdata(I, 7), Ptitle1, Brushes.Black, 600, 20 * RowList)
                RowList = RowList + 1

            End If
        Next I
        ' When rows remain, only the signature line is drawn and another page is requested. The
        ' last page adds the total. Page, tRowList and TNMTotal are reset there, so the next print,
        ' such as one from the preview window, starts again from the first row.
        If Count + Lines < TotalLines Then
            ' Worked example: with 120 rows, 0+50 < 120 and 50+50 < 120 continue and 100+50 < 120
            ' ends. With exactly 100 rows the second page is the last, so no empty page is
            ' printed.
            RowList = RowList + 1
            RT = 10

            If tnmenu.Lang_X <> "E" Then
                g.DrawString(GetLanguage.GetWord("店長:", 1, 6), Ptitle1, Brushes.Black, 10 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("會計:", 1, 20), Ptitle1, Brushes.Black, 210 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("交班:", 1, 20), Ptitle1, Brushes.Black, 410 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("簽核:", 1, 20), Ptitle1, Brushes.Black, 610 + RT, 20 * RowList)
            Else
                g.DrawString(GetLanguage.GetWord("Operations:", 1, 6), Ptitle1, Brushes.Black, 10 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("Accounting:", 1, 20), Ptitle1, Brushes.Black, 210 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("Turnover By:", 1, 20), Ptitle1, Brushes.Black, 410 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("Approved By:", 1, 20), Ptitle1, Brushes.Black, 610 + RT, 20 * RowList)
            End If

            e.HasMorePages = True
            Page = Page + 1
        Else
            ' Last page: the coinqty total, then the signature labels one line below it.
            RowList = RowList + 1
            RT = 10
            If tnmenu.Lang_X <> "E" Then
                g.DrawString("開箱總枚數:" & TNMTotal, Ptitle1, Brushes.Black, 10 + RT, 20 * RowList)
                RowList = RowList + 1
                g.DrawString(GetLanguage.GetWord("店長:", 1, 6), Ptitle1, Brushes.Black, 10 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("會計:", 1, 20), Ptitle1, Brushes.Black, 210 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("交班:", 1, 20), Ptitle1, Brushes.Black, 410 + RT, 20 * RowList)
                g.DrawString(GetLanguage.GetWord("簽核:", 1, 20), Ptitle1, Brushes.Black, 610 + RT, 20 * RowList)
            Else
                g.DrawString("Total Retrieved Qty:" & TNMTotal, Ptitle1, Brushes.Black, 10 + RT, 20 * RowList)
                RowList = RowList + 1
                g.DrawString("Operations:", Ptitle1, Brushes.Black, 10 + RT, 20 * RowList)
                g.DrawString("Accounting:", Ptitle1, Brushes.Black, 210 + RT, 20 * RowList)
                g.DrawString("Turnover By:", Ptitle1, Brushes.Black, 410 + RT, 20 * RowList)
                g.DrawString("Approved By:", Ptitle1, Brushes.Black, 610 + RT, 20 * RowList)
            End If
            e.HasMorePages = False
            Page = 0 : tRowList = 0 : TNMTotal = 0
        End If

        ' The fonts are created and disposed on every page.
        Ptitle1.Dispose()
        Ptitle2.Dispose()
        tradio.Dispose()
    End Sub

    Private Sub Grid1_CellErrorTextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellErrorTextChanged

    End Sub

    Private Sub sPrintPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sPrintPre.Load

    End Sub

    Private Sub token_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles token_2.CheckedChanged

    End Sub

End Class
