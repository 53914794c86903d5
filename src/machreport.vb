''' <summary>
''' Shows coin-out and coin-in records for a date range in two grids with running box and quantity
''' totals, filtered by coin kind and a fixed kindno of "3", and lets permitted users correct single
''' coin-out records. Load runs the queries once for today, and Button1 reruns them with the form's
''' date, hour-minute and optional machine filters. A double-click on an editable Grid1 cell floats
''' TextBox1 over that cell. Pressing Enter in TextBox1 writes the value back to coinout, marks the
''' row as edited and paints its user cell red. Button2 prints or previews Grid1 fifty rows per page
''' through sPrintDoc_PrintPage, which shares the Page, Count, Lines and TotalLines fields with
''' Button1 and Button2.
''' </summary>
Public Class machreport
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim MDBConn As New OleDb.OleDbConnection
    Dim MDBCom As OleDb.OleDbCommand
    Dim Mrs As OleDb.OleDbDataReader
    Dim MDBStr, SQL As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Kindno As String
    Dim WinGiftConn As New Odbc.OdbcConnection
    Dim WinGiftConnCom As Odbc.OdbcCommand
    Dim WinGiftStr As String
    Dim rs As Odbc.OdbcDataReader
    ''' <summary>
    ''' bYYMMDD and eYYMMDD hold the inclusive "yyyy-mm-dd" bounds matched against vdate;
    ''' RFreaderStr is the connection string used for coinout, coinin and machcurr.
    ''' </summary>
    Dim bYYMMDD, eYYMMDD, RFreaderStr As String
    ''' <summary>
    ''' KindCoin is "" when scoin is checked and "*" otherwise, and it filters every query and
    ''' update in this form; Kind holds the translated token label for the row being read.
    ''' </summary>
    Dim COM_Port, KindCoin, Kind As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RowList As Integer
    Dim user_id As String
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    ''' <summary>
    ''' Style put on Grid1 column 6 of rows whose column 10 (editok) is 1, marking records changed
    ''' by hand.
    ''' </summary>
    Dim DColor As New DataGridViewCellStyle
    Dim RowStyle As New DataGridViewCellStyle
    Dim PTdata(100000, 20) As String
    ''' <summary>
    ''' Count of coin-out rows returned by the last Button1 query; the print handler uses it to
    ''' decide whether another page follows.
    ''' </summary>
    Dim TotalLines As Integer = 0
    ''' <summary>
    ''' Page is the zero-based page being printed, Count is its first Grid1 row index and Lines is
    ''' the number of rows per page; Button2 resets all three before each print run.
    ''' </summary>
    Dim Page As Integer = 0
    Dim Count As Integer = 0
    Dim Lines As Integer = 50
    Private RM As System.Resources.ResourceManager
    Private CI As System.Globalization.CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font

    ''' <summary>
    ''' Fills both grids with today's records when the form opens, using the same column layout as
    ''' Button1 but without the time or machine filters.
    ''' </summary>
    Private Sub machreport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = tnmenu.Button18.Text

        ' CI follows tnmenu.Lang_X: "T" and any unlisted value give zh-TW, "E" gives English plus
        ' bold Arial fonts, and "C" leaves CI unset.
        RM = New System.Resources.ResourceManager("RENVODOR.machreport", System.Reflection.Assembly.GetExecutingAssembly())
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

        Kindno = "3"
        ' A checked scoin selects records whose kindcoin is empty; otherwise only records marked
        ' "*" are selected.
        If scoin.Checked = True Then KindCoin = "" Else KindCoin = "*"

        DColor.ForeColor = Color.White
        DColor.BackColor = Color.Red
        user_id = Wordback.WordShow.Text

        boxtotal.Text = 0
        qtytotal.Text = 0
        xboxtotal.Text = 0
        xqtytotal.Text = 0
        ' Str puts a leading space before a positive number, so Trim removes it; Right("00" & ...,
        ' 2) zero-pads month and day, e.g. month 3 becomes "03", so the built "yyyy-mm-dd" strings
        ' compare as text.
        eyy.Text = Trim(Str(Year(Today)))
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        byy.Text = Trim(Str(Year(Today)))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

        ' With begin and end set to the same day, the between filter returns only today's records.
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str

        '*************** winreader Start ***********************
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Coin-out rows go to Grid1 in vdate then vtime order.
        SQL = "select * from coinout where vdate between '" & bYYMMDD & "' and '" & eYYMMDD & "' and kindcoin='" & KindCoin & "' and  kindno='" & Kindno & "' order by vdate,vtime"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            ' A kindcoin of "*" gets the goldtoken text and anything else gets silvertoken; the
            ' label is appended to kindno in column 9.
            If rs.Item("kindcoin") = "*" Then Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken") Else Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            ' Totals live in the label text and are reparsed with Val on each row, starting from
            ' the 0 set above; e.g. coinbox values 2 then 3 give "5".
            boxtotal.Text = Val(boxtotal.Text) + rs.Item("coinbox")
            qtytotal.Text = Val(qtytotal.Text) + rs.Item("coinqty")
            ' Grid1 column order is 0 vdate, 1 machno, 2 machser, 3 machine, 4 coinbox, 5 coinqty,
            ' 6 userid, 7 vtime, 8 overtime, 9 kindno plus label and 10 editok; the edit and print
            ' code rely on these indexes.
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machser"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("overtime"), rs.Item("kindno") & Kind, rs.Item("editok"))
        End While
        ' The reader must be closed before the same connection can run the coinin query.
        rs.Close()

        SQL = "select * from coinin where vdate between '" & bYYMMDD & "' and '" & eYYMMDD & "' and kindcoin='" & KindCoin & "' and  kindno='" & Kindno & "' order by vdate,vtime"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs.Item("kindcoin") = "*" Then Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken") Else Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            xboxtotal.Text = Val(xboxtotal.Text) + rs.Item("coinbox")
            xqtytotal.Text = Val(xqtytotal.Text) + rs.Item("coinqty")
            ' Grid2 has no machser column, so its indexes are one lower than Grid1's from machine
            ' onward, and it carries no editok value.
            Grid2.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("overtime"), rs.Item("kindno") & Kind)
        End While
        rs.Close()
        RfConn.Close()
        ' Rows already edited before (editok 1) get the red style on their userid cell after each
        ' load.
        For i = 0 To Grid1.Rows.Count - 1
            If Grid1.Rows(i).Cells(10).Value = 1 Then Grid1.Item(6, i).Style = DColor
        Next

        ' Panel1 is enabled only once both grids are filled; Button1 disables it while it reloads.
        Panel1.Enabled = True
        '*************** winreader End ***********************

    End Sub

    ''' <summary>
    ''' Rebuilds both grids and totals from the typed date range, time window, coin kind and
    ''' optional machine code and serial.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim bhhmin, ehhmin As String

        ' Ignores the click while RfConn is still open from another query.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        If scoin.Checked = True Then KindCoin = "" Else KindCoin = "*"

        ' Button2 stays disabled until both grids and TotalLines are rebuilt, so printing cannot
        ' start on a half-filled grid.
        Button2.Enabled = False
        boxtotal.Text = 0
        qtytotal.Text = 0
        xboxtotal.Text = 0
        xqtytotal.Text = 0
        Panel1.Enabled = False

        byy.Text = Trim(Str(byy.Text))
        ' Zero-pads typed month and day, e.g. "7" becomes "07", so they compare as text the same
        ' way as the stored vdate values.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        TotalLines = 0
        eyy.Text = Trim(Str(eyy.Text))
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(emm.Text), 2)
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(edd.Text), 2)

        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text
        bhh.Text = Microsoft.VisualBasic.Right("00" & Trim(bhh.Text), 2)
        bmin.Text = Microsoft.VisualBasic.Right("00" & Trim(bmin.Text), 2)
        ehh.Text = Microsoft.VisualBasic.Right("00" & Trim(ehh.Text), 2)
        emin.Text = Microsoft.VisualBasic.Right("00" & Trim(emin.Text), 2)
        ' Times are compared as "hh:mm:ss" strings. Using ":60" as the end seconds lets every
        ' second of the end minute pass, e.g. "18:30:59" <= "18:30:60", while "18:31:00" is
        ' excluded.
        bhhmin = bhh.Text & ":" & bmin.Text & ":00"
        ehhmin = ehh.Text & ":" & emin.Text & ":60"
        Grid1.Rows.Clear()
        '*************** winreader Start ***********************
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' There are three query shapes: no machine filter, machno only, or machno plus machser.
        ' Machser is ignored when machno is blank. Characters 12 to 19 of vtime are compared with
        ' the time window.
        If Trim(machno.Text) = "" Then
            SQL = "select * from coinout where vdate between ? and ? and kindcoin=? and  kindno=? and (mid(vtime,12,8)>=? and mid(vtime,12,8)<=?) order by vdate,vtime"
        Else
            If Trim(machser.Text) = "" Then
                SQL = "select * from coinout where vdate between ? and ? and kindcoin=? and  kindno=? and machno=? and (mid(vtime,12,8)>=? and  mid(vtime,12,8)<=?) order by vdate,vtime"
            Else
                SQL = "select * from coinout where vdate between ? and ? and kindcoin=? and  kindno=? and machno=? and machser=? and (mid(vtime,12,8)>=? and  mid(vtime,12,8)<=?) order by vdate,vtime"
            End If
        End If
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        ' ODBC binds "?" markers by position, not by name, so parameters must be added in marker
        ' order, with the optional machno and machser between kindno and the two times, as in the
        ' SQL above.
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        If Trim(machno.Text) <> "" Then
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            If Trim(machser.Text) <> "" Then RFConnCom.Parameters.AddWithValue("@machser", machser.Text)
        End If
        RFConnCom.Parameters.AddWithValue("@btime", bhhmin)
        RFConnCom.Parameters.AddWithValue("@etime", ehhmin)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs.Item("kindcoin") = "*" Then Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken") Else Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            boxtotal.Text = Val(boxtotal.Text) + rs.Item("coinbox")
            qtytotal.Text = Val(qtytotal.Text) + rs.Item("coinqty")
            Grid1.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machser"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("overtime"), rs.Item("kindno") & Kind, rs.Item("editok"))
            ' Only coin-out rows are counted, because only Grid1 is printed.
            TotalLines = TotalLines + 1
        End While
        rs.Close()
        '**************************winreader in **********************
        Grid2.Rows.Clear()
        If Trim(machno.Text) = "" Then
            SQL = "select * from coinin where vdate between ? and ? and kindcoin=? and  kindno=?  order by vdate,vtime"
        Else
            If Trim(machser.Text) = "" Then
                SQL = "select * from coinin where vdate between ? and ? and kindcoin=? and  kindno=? and machno=? order by vdate,vtime"
            Else
                SQL = "select * from coinin where vdate between ? and ? and kindcoin=? and  kindno=? and machno=? and machser=? order by vdate,vtime"
            End If
        End If
        ' Parameters use the same positional order as the coinout query, minus the two times.
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
        If Trim(machno.Text) <> "" Then
            RFConnCom.Parameters.AddWithValue("@machno", machno.Text)
            If Trim(machser.Text) <> "" Then RFConnCom.Parameters.AddWithValue("@machser", machser.Text)
        End If
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs.Item("kindcoin") = "*" Then Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken") Else Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            xboxtotal.Text = Val(xboxtotal.Text) + rs.Item("coinbox")
            xqtytotal.Text = Val(xqtytotal.Text) + rs.Item("coinqty")
            Grid2.Rows.Add(rs.Item("vdate"), rs.Item("machno"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), rs.Item("userid"), rs.Item("vtime"), rs.Item("overtime"), rs.Item("kindno") & Kind)
        End While
        rs.Close()
        RfConn.Close()
        For i = 0 To Grid1.Rows.Count - 1
            If Grid1.Rows(i).Cells(10).Value = 1 Then Grid1.Item(6, i).Style = DColor
        Next

        Panel1.Enabled = True

        '*************** winreader End ***********************
        Button2.Enabled = True
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub boxtotal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boxtotal.TextChanged

    End Sub
    Private Sub TextBox1_ImeModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.ImeModeChanged

    End Sub

    ''' <summary>
    ''' Enter commits the floating editor's text to the current Grid1 cell and its coinout record;
    ''' other keys are filtered.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Dim Okdata As Boolean
        If Asc(e.KeyChar) = Keys.Enter Then
            If WinGiftConn.State = ConnectionState.Open Then Exit Sub
            ' Each case updates the coinout record whose kindcoin, kindno and vtime (Grid1 column
            ' 7) match the current row, sets editok to '1' and stores user_id. Any other record
            ' sharing those three values is updated as well.
            Select Case Grid1.CurrentCell.ColumnIndex
                Case 0
                    ' Only column 0 validates its input; an invalid date shows an error and leaves
                    ' the record unchanged, but the editor still closes below.
                    If IsDate(TextBox1.Text) = True Then
                        RfConn = New Odbc.OdbcConnection(RFreaderStr)
                        RfConn.Open()
                        SQL = "update coinout set vdate=?,editok='1',userid=? where  kindcoin=? and  kindno=? and vtime=?"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@vdate", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@userid", user_id)
                        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
                        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                        RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                        RFConnCom.ExecuteNonQuery()
                        RfConn.Close()
                        ' The grid cell is updated in place instead of reloading, so it shows what
                        ' was written.
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = 1
                        Grid1.Item(6, Grid1.CurrentCell.RowIndex).Style = DColor
                    Else
                        MsgBox("日期格式有誤", MsgBoxStyle.OkOnly, "Error")
                    End If
                ' A new machno must exist in machcurr; its machine, machser, machid and machfl are
                ' copied into the record with it.
                Case 1
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machno=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                    rs = RFConnCom.ExecuteReader
                    If rs.Read() Then
                        ' The reader stays open on the first connection, so the update runs on a
                        ' second one. ReadConn keeps the first so RfConn can point back to it and
                        ' be closed together with the reader below.
                        Dim ReadConn As Odbc.OdbcConnection = RfConn
                        RfConn = New Odbc.OdbcConnection(RFreaderStr)
                        RfConn.Open()
                        SQL = "update coinout set machno=?,machine=?,machser=?,machid=?,machfl=?,editok='1',userid=?  where  kindcoin=? and  kindno=? and vtime=?"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machno", TextBox1.Text)
                        ' The machine name passes through rfpcb_lib.tTransfer before it is stored,
                        ' while the grid shows the value as read from machcurr.
                        RFConnCom.Parameters.AddWithValue("@machine", rfpcb_lib.tTransfer(rs("machine")) & "")
                        RFConnCom.Parameters.AddWithValue("@machser", rs("machser") & "")
                        RFConnCom.Parameters.AddWithValue("@machid", rs("machid") & "")
                        RFConnCom.Parameters.AddWithValue("@machfl", rs("machfl") & "")
                        RFConnCom.Parameters.AddWithValue("@userid", user_id)
                        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
                        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                        RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                        RFConnCom.ExecuteNonQuery()
                        RfConn.Close()
                        RfConn = ReadConn
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(2).Value = rs("machser")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs("machine")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = 1
                        Grid1.Item(6, Grid1.CurrentCell.RowIndex).Style = DColor
                    Else
                        MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
                ' The keystroke filter below accepts only digits and backspace in this column
                ' while typing.
                Case 4
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinbox=?,editok='1',userid=? where  kindcoin=? and  kindno=? and vtime=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@coinbox", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("@userid", user_id)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = 1
                    Grid1.Item(6, Grid1.CurrentCell.RowIndex).Style = DColor
                Case 5
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "update coinout set coinqty=?,editok='1',userid=? where  kindcoin=? and  kindno=? and vtime=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@coinqty", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("@userid", user_id)
                    RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
                    RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                    RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                    RFConnCom.ExecuteNonQuery()
                    RfConn.Close()
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                    Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = 1
                    Grid1.Item(6, Grid1.CurrentCell.RowIndex).Style = DColor
                ' The new machser is looked up in machcurr together with the row's current machno
                ' (column 1), and the matching machid, machfl and machine are taken from that
                ' record.
                Case 2
                    RfConn = New Odbc.OdbcConnection(RFreaderStr)
                    RfConn.Open()
                    SQL = "Select * from machcurr where machser=? and machno=?"
                    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                    RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                    RFConnCom.Parameters.AddWithValue("@machno", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(1).Value & "")
                    rs = RFConnCom.ExecuteReader
                    If rs.Read() Then
                        Dim ReadConn As Odbc.OdbcConnection = RfConn
                        RfConn = New Odbc.OdbcConnection(RFreaderStr)
                        RfConn.Open()
                        SQL = "update coinout set machser=?,machid=?,machfl=?,editok='1',userid=?  where  kindcoin=? and  kindno=? and vtime=?"
                        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
                        RFConnCom.Parameters.AddWithValue("@machser", TextBox1.Text)
                        RFConnCom.Parameters.AddWithValue("@machid", rs("machid") & "")
                        RFConnCom.Parameters.AddWithValue("@machfl", rs("machfl") & "")
                        RFConnCom.Parameters.AddWithValue("@userid", user_id)
                        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
                        RFConnCom.Parameters.AddWithValue("@kindno", Kindno)
                        RFConnCom.Parameters.AddWithValue("@vtime", Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(7).Value & "")
                        RFConnCom.ExecuteNonQuery()
                        RfConn.Close()
                        RfConn = ReadConn
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(Grid1.CurrentCell.ColumnIndex).Value = TextBox1.Text
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = rs("machine")
                        Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(10).Value = 1
                        Grid1.Item(6, Grid1.CurrentCell.RowIndex).Style = DColor
                    Else
                        MsgBox("無此機台代碼", MsgBoxStyle.OkOnly, "Error")
                    End If
                    rs.Close()
                    RfConn.Close()
            End Select
            ' Hides the editor and re-enables Grid1 after every case, including rejected input.
            TextBox1.Visible = False
            Grid1.Enabled = True
            Grid1.Focus()
        Else
            ' Letters a to z (97 to 122) are shifted down by 32 to upper case, e.g. "b" (98)
            ' becomes "B" (66).
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            End If
            ' The coinbox and coinqty columns accept only digits 0 to 9 (48 to 57) and backspace
            ' (8); any other key is replaced, so nothing is typed.
            If Grid1.CurrentCell.ColumnIndex = 4 Or Grid1.CurrentCell.ColumnIndex = 5 Then
                Okdata = (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or (Asc(e.KeyChar) = 8)
                If Okdata Then Exit Sub
                e.KeyChar = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens TextBox1 as an in-place editor over the current Grid1 cell, only for users whose
    ''' tnmenu.Edit_OK is 1.
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim xpos, ypos, bpos, blen As Integer
        If tnmenu.Edit_OK <> 1 Then
            MsgBox("無修改權限", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        If Grid1.Rows.Count = 0 Then Exit Sub
        ' Editable columns are 0 vdate, 1 machno, 2 machser, 4 coinbox and 5 coinqty; a
        ' double-click while the editor is already visible does nothing.
        If TextBox1.Visible = False And (Grid1.CurrentCell.ColumnIndex = 0 Or Grid1.CurrentCell.ColumnIndex = 1 Or Grid1.CurrentCell.ColumnIndex = 2 Or Grid1.CurrentCell.ColumnIndex = 4 Or Grid1.CurrentCell.ColumnIndex = 5) Then
            bpos = GroupBox2.Left
            blen = GroupBox2.Top
            ' Grid1's Left and Top, then GroupBox2's Left and Top, are added to the cell rectangle
            ' to place TextBox1 over the cell.
            xpos = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Left + Grid1.Left
            ypos = Grid1.GetCellDisplayRectangle(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex, False).Top + Grid1.Top
            ' Grid1 stays disabled until Enter in TextBox1_KeyPress re-enables it, so the current
            ' cell cannot move while editing.
            Grid1.Enabled = False
            TextBox1.Visible = True
            TextBox1.Width = Grid1.Columns(Grid1.CurrentCell.ColumnIndex).Width
            TextBox1.Top = ypos + blen
            TextBox1.Left = xpos + bpos
            TextBox1.Text = Grid1.CurrentRow.Cells(Grid1.CurrentCell.ColumnIndex).Value
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Choosing No prints after the printer dialog is confirmed; choosing Yes opens the sPrintPre
    ''' preview.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Resets paging so each run starts at Grid1 row 0.
        Page = 0
        Count = 0
        Lines = 50
        RowList = 0
        Result = MsgBox("是否預覽", MsgBoxStyle.YesNo, "預覽")
        If Result = MsgBoxResult.No Then
            If sPrintDia.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sPrintDoc.Print()
            End If
        Else
            sPrintPre.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Runs once per page. It prints Grid1 rows Page*Lines through Page*Lines+Lines-1 under a title
    ''' and column headings, and requests another page while rows remain.
    ''' </summary>
    Private Sub sPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage
        Dim vbPrint As New Font("新細明體", 10)
        Dim vbHead As New Font("新細明體", 14)
        With e.Graphics
            ' With Lines at 50, the second page (Page 1) covers rows 50 to 99.
            Count = Page * Lines
            RowList = 0
            ' The heading is drawn only on the first pass, because RowList is zero only then; each
            ' RowList step moves 20 units down.
            For i = Count To Count + Lines - 1
                If RowList = 0 Then
                    RowList = RowList + 1
                    .DrawString("(" & Me.Text & ")", vbHead, Brushes.Black, 310, 20 * RowList)
                    RowList = RowList + 1
                    RowList = RowList + 2
                    .DrawString("借出日期", vbPrint, Brushes.Black, 0, 20 * RowList)
                    .DrawString("機台代碼", vbPrint, Brushes.Black, 80, 20 * RowList)
                    .DrawString("機台名稱", vbPrint, Brushes.Black, 160, 20 * RowList)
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
                ' Indexes past the last grid row are skipped, so the last page may be short.
                If i < Grid1.Rows.Count Then      '準備列印
                    ' The date is shifted right by one unit for each character it is short of 10.
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(0).Value, 1, 10), vbPrint, Brushes.Black, 0 + (10 - Len(Trim(Grid1.Rows(i).Cells(0).Value))), 20 * RowList)
                    ' Machine code and serial print together as "machno-machser".
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(1).Value & "-" & Grid1.Rows(i).Cells(2).Value, 1, 10), vbPrint, Brushes.Black, 80, 20 * RowList)
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(3).Value, 1, 20), vbPrint, Brushes.Black, 160, 20 * RowList)
                    ' Box and quantity counts are right-aligned at 6 units per character short of
                    ' 8, e.g. "125" starts at 380 + 5*6 = 410.
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(4).Value, 1, 8), vbPrint, Brushes.Black, 380 + ((8 - Len(Trim(Grid1.Rows(i).Cells(4).Value))) * 6), 20 * RowList)
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(5).Value, 1, 8), vbPrint, Brushes.Black, 460 + ((8 - Len(Trim(Grid1.Rows(i).Cells(5).Value))) * 6), 20 * RowList)
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(6).Value, 1, 20), vbPrint, Brushes.Black, 540, 20 * RowList)
                    .DrawString(GetLanguage.GetWord(Grid1.Rows(i).Cells(7).Value, 1, 20), vbPrint, Brushes.Black, 660, 20 * RowList)
                    RowList = RowList + 1
                End If
            Next
            ' Another page is requested while TotalLines extends beyond this page. E.g. with
            ' TotalLines 120 on page 2 (Count 50), 100 < 120, so a third page prints rows 100 to
            ' 119.
            If Count + Lines < TotalLines Then
                e.HasMorePages = True
                Page = Page + 1
            Else
                e.HasMorePages = False
                ' Page goes back to 0 after the last page, so a later print or preview starts
                ' again at the top.
                Page = 0
            End If
        End With
        ' The fonts are created for each page, so they are also disposed for each page.
        vbPrint.Dispose()
        vbHead.Dispose()
    End Sub

    Private Sub Grid2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid2.CellContentClick

    End Sub

    Private Sub Grid2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid2.DoubleClick

    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub bmm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmm.TextChanged

    End Sub
End Class
