' Builds a monthly token-movement report for one token kind, chosen by the scoin check box.
' Button1 reads daily transfer totals from the ODBC database at RFreaderStr and derives each day's
' running stock from the previous month's closing balance. It then writes the new closing balance
' back to the coinsave table unless that month has been locked. Button2 locks a month's closing
' balance and Button4 saves the replenishment and machine-turnover figures. Button3 prints or
' previews the grid and totals through sPrintDoc_PrintPage, and is only enabled after Button1 has
' finished a full run.
Imports System
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class coinpayout
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    ''' <summary>
    ''' Token unit price used to turn token counts into money amounts; Button1 sets it to 5, then
    ''' takes unpri from the system table when that table has a row.
    ''' </summary>
    Dim UNPRI As Double

    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Kindno As String
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    Dim rs1 As OdbcDataReader
    ''' <summary>
    ''' Selected month as "yyyy-mm", used as a LIKE prefix ("yyyy-mm%") to match every vdate within
    ''' that month.
    ''' </summary>
    Dim bYYMMDD As String
    Dim eYYMMDD As String
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    ''' <summary>
    ''' ODBC connection string copied from tnmenu on load; every database handler in this form opens
    ''' and closes its own connection with it.
    ''' </summary>
    Dim RFreaderStr As String
    Dim COM_Port As String
    ''' <summary>
    ''' Token kind filter used in every coinsave, money and transfercoin query: "" when scoin is
    ''' checked, "*" otherwise; the print routine picks the gold-token caption for "*" and the
    ''' silver-token caption for "".
    ''' </summary>
    Dim KindCoin As String
    Dim Kind As String
    Dim KNo As Integer
    Dim RowList As Integer
    Dim Result As MsgBoxResult
    ''' <summary>
    ''' Lock flag of the selected month's coinsave row: "*" means the closing balance was saved by
    ''' Button2 and Button1 must not recompute or overwrite it.
    ''' </summary>
    Dim tBAN As String
    ''' <summary>
    ''' tcol1 to tcol12 hold column totals for the summary row that Button1 appends; tcol13 and
    ''' tcol14 sum the per-day balance parts but are not placed in that row.
    ''' </summary>
    Dim tcol1 As Long
    Dim tcol2 As Long
    Dim tcol3 As Long
    Dim tcol4 As Long
    Dim tcol5 As Long
    Dim tcol6 As Long
    Dim tcol7 As Long
    Dim tcol8 As Long
    Dim tcol9 As Long
    Dim tcol10 As Long
    Dim tcol11 As Long
    Dim tcol12 As Long
    Dim tcol13 As Long
    Dim tcol14 As Long

    Dim RM As System.Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As System.Drawing.Font
    Dim vbHead As System.Drawing.Font
    ''' <summary>
    ''' Sets tnmenu.vbFP on the labels, check boxes and buttons that sit directly inside the given
    ''' container; controls nested deeper are not visited.
    ''' </summary>
    Private Sub Clearall(ByVal px As Control)
        Dim c As Object, i As Integer
        i = 0
        ' The For Each variable is not used; the parallel counter i indexes px.Controls, so i must
        ' advance once per pass to stay in step with the enumeration.
        For Each c In px.Controls
            If TypeOf px.Controls(i) Is Label Then : px.Controls(i).Font = tnmenu.vbFP : End If
            If TypeOf px.Controls(i) Is CheckBox Then : px.Controls(i).Font = tnmenu.vbFP : End If
            If TypeOf px.Controls(i) Is Button Then : px.Controls(i).Font = tnmenu.vbFP : End If
            i = i + 1
        Next
    End Sub
    ''' <summary>
    ''' Prepares the form: language and fonts, window width, edit permissions, default month, and a
    ''' grid with one zero-filled row per day of the current month.
    ''' </summary>
    Private Sub coinpayout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button14.Text
        RM = New System.Resources.ResourceManager("RENVODOR.coinpayout", System.Reflection.Assembly.GetExecutingAssembly)
        Dim maxx As Integer
        Dim maxy As Integer
        Dim frm As Form = Me
        Dim i, j, k As Integer
        Dim p As Windows.Forms.Control
        ' Lang_X "C" leaves CI unset, and vbFP/vbHead are only created for "E"; the font actually
        ' applied to controls comes from tnmenu.vbFP.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                vbHead = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select
        maxx = Screen.PrimaryScreen.Bounds.Width
        maxy = Screen.PrimaryScreen.Bounds.Height
        Me.Text = tnmenu.Button14.Text
        RM = New System.Resources.ResourceManager("RENVODOR.coinpayout", System.Reflection.Assembly.GetExecutingAssembly)
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                vbHead = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select

        ' For English, top-level labels, buttons and group boxes get tnmenu.vbFP, and Clearall
        ' then covers the controls inside GroupBox3 and group11.
        If tnmenu.Lang_X = "E" Then
            For i = 0 To Me.Controls.Count - 1
                If TypeOf Me.Controls(i) Is Label Then : Me.Controls(i).Font = tnmenu.vbFP : End If
                If TypeOf Me.Controls(i) Is Button Then : Me.Controls(i).Font = tnmenu.vbFP : End If
                If TypeOf Me.Controls(i) Is GroupBox Then
                    Me.Controls(i).Font = tnmenu.vbFP
                    p = New Windows.Forms.Control(Me.Controls(i).Name)
                End If
            Next
            Clearall(GroupBox3)
            Clearall(group11)
        End If

        ' On a 1024-pixel-wide primary screen the form width is fixed to the full screen width;
        ' any other width keeps the designer size.
        If maxx = 1024 Then
            Me.Width = 1024
        End If

        ' Edit_OK = 1 lets the user type the machine turnover and the replenishment quantity by
        ' hand; Button4 later saves these two boxes.
        If tnmenu.Edit_OK = 1 Then
            Me.turnover.ReadOnly = False
            Me.rqty.ReadOnly = False
        End If

        ' Any editor other than "USER" (case-insensitive) may edit the closing box/quantity
        ' totals, use the forced save Button2 and open the upload form through Button5.
        If Not UCase(tnmenu.Edit_USER) = "USER" Then
            Me.turnover.ReadOnly = False
            Me.Button2.Enabled = True
            Button5.Visible = True
            Me.tbtotal.ReadOnly = False
            Me.tctotal.ReadOnly = False
        End If

        ' Same kind mapping as in the click handlers; each handler recomputes it because the user
        ' can change scoin between clicks.
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        Me.tbtotal.Text = 0
        Me.tctotal.Text = 0
        Me.btotal.Text = 0
        Me.ctotal.Text = 0
        ' Defaults the month fields to today; the month is zero-padded, so month 3 becomes "03"
        ' via Right("00" & "3", 2).
        byy.Text = Trim(Str(Year(Today)))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text
        Dim Last As Integer
        Dim xx As String
        ' The value from rfpcb_lib.Last_Date for the first of the month sets how many day rows are
        ' added, each dated yyyy-mm-dd with cells 1 to 10 set to 0.
        Last = rfpcb_lib.Last_Date(CDate(bYYMMDD & "-" & "01"))
        For i = 1 To Last
            Me.Paycoin.Rows.Add(bYYMMDD & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(i)), 2))
            For j = 1 To 10
                Me.Paycoin.Rows(i - 1).Cells(j).Value = 0
            Next
        Next
        ' Connection strings are read once here, so the click handlers depend on the form having
        ' loaded first.
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str

    End Sub

    ''' <summary>
    ''' Recomputes the selected month: month totals, opening balance from the previous month's
    ''' coinsave row, day-by-day running balance, and the current month's closing balance saved back
    ''' unless locked.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i, j As Integer, ix As Integer, mmm As String
        Dim btruein As Long
        Dim ctruein As Long
        Dim btot As Integer
        Dim ctot As Integer
        Dim bqty As Long
        Dim cqty As Long
        Dim tBTotal As Long
        Dim tCTotal As Long
        Dim total_coin As Long
        Dim small_coin As Long
        Dim total_coinbot As Long
        Dim total_coinct As Long
        Dim sn As Integer
        Dim NowB As Long
        Dim NowC As Long
        Dim KMON As String
        Dim KKMON As String
        Dim KKTime As DateTime
        Dim Temp As String
        Dim Actual As Long
        Dim Yen As String
        ' Printing stays disabled until this run reaches its end, so an early exit (bad date, or
        ' No at the first-use prompt) leaves Button3 disabled.
        Button3.Enabled = False
        If (scoin.Checked = True) Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        ' Every accumulator and display box is reset, because the loops below add onto the
        ' existing text values.
        iscash.Text = 0
        tcol1 = 0
        tcol2 = 0
        tcol3 = 0
        tcol4 = 0
        tcol5 = 0
        tcol6 = 0
        tcol7 = 0
        tcol8 = 0
        tcol9 = 0
        tcol10 = 0
        tcol11 = 0
        tcol12 = 0
        tcol13 = 0
        tcol14 = 0
        turnover.Text = 0
        rqty.Text = 0
        atm.Text = 0
        booth.Text = 0
        money.Text = 0
        Me.tbtotal.Text = 0
        Me.tctotal.Text = 0
        Me.btotal.Text = 0
        Me.ctotal.Text = 0
        ' Temp is the coinsave key "yyyymm" without a dash, while bYYMMDD keeps the dash for vdate
        ' prefix matching.
        byy.Text = Trim(byy.Text)
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        Temp = byy.Text & bmm.Text

        bYYMMDD = byy.Text & "-" & bmm.Text
        ' Validates year and month by testing day 01 of the month; a non-date stops before any
        ' database access.
        If Not IsDate(byy.Text & "-" & bmm.Text & "-01") Then
            MsgBox("日期有誤", , "Error")
            Exit Sub
        End If
        Dim KDate As DateTime
        Dim MDate As DateTime
        KDate = byy.Text & "-" & bmm.Text & "-01"
        ' mmm is the previous month in "yyyymm" form; DateAdd handles the year rollover, so month
        ' 01 yields month 12 of the year before.
        MDate = DateAdd("m", -1, KDate)
        mmm = Trim(Str(Year(MDate))) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(MDate))), 2)


        ' Placeholder day rows are rebuilt here, but the grid is cleared again before the daily
        ' query fills it.
        Paycoin.Rows.Clear()
        Dim Last As Integer
        Last = rfpcb_lib.Last_Date(CDate(bYYMMDD & "-" & "01"))
        For i = 1 To Last
            Me.Paycoin.Rows.Add(bYYMMDD & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(i)), 2))
            For j = 1 To 10
                Me.Paycoin.Rows(i - 1).Cells(j).Value = 0
            Next
        Next
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try

        ' Fallback price used when the system table returns no row.
        UNPRI = 5

        ' Sums coinqty of cash='1' money rows for this kind and month into iscash; the print
        ' routine multiplies it by UNPRI to show a cash amount.
        SQL = "select sum(coinqty) qtytotal from money where  kindcoin=? and vdate like ? and cash='1'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "%")
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read
            If IsNumeric(rs.Item("qtytotal")) Then
                iscash.Text = Val(iscash.Text) + rs.Item("qtytotal")
            End If
        Loop
        rs.Close()

        ' Reads the current stock totals from the first system row; coinbox/coinqty belong to kind
        ' "" and gcoinbox/gcoinqty to kind "*".
        SQL = ("select * from system")
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        If rs.Read Then
            UNPRI = rs.Item("unpri")
            total_coin = rs.Item("coinqty")
            total_coinbot = rs.Item("coinbox")
            small_coin = rs.Item("gcoinqty")
            total_coinct = rs.Item("gcoinbox")
        End If

        rs.Close()
        cunpri.Text = "幣值:  " & UNPRI

        ' No coinsave row at all for this kind means first use, so the operator must confirm that
        ' the stored stock is a valid starting balance.
        Dim FreeSave As Boolean
        FreeSave = False
        SQL = "select * from coinsave where kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        If Not rs.Read Then
            FreeSave = True
        End If
        rs.Close()

        If FreeSave = True Then
            ' Counts are shown as box*1000 + qty: coinbox 3 and coinqty 250 display as 3250
            ' tokens; No (the default button) aborts without writing anything.
            Result = MsgBox("首次使用,代幣初始值是否正確?" & vbCrLf & "(目前銀幣數量是" & total_coinbot * 1000 + total_coin & "枚,金幣數量是" & total_coinct * 1000 + small_coin & "枚)" & vbCrLf & vbCrLf & "新店不需設初始值請按YES,非新店請確認初始值無誤", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "首次使用")
            If Result = MsgBoxResult.No Then
                rs.Close()
                RfConn.Close()
                Exit Sub
            End If
        End If


        ' On first use, inserts a locked ("*") row for the previous month holding the current
        ' stock from the system table, so the next lookup finds an opening balance.
        SQL = "select * from coinsave where kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        If Not rs.Read Then
            SQL = "insert into coinsave (kindcoin,tdate,coinbox,coinqty,ban) values (?,?,?,?,'*')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@tdate", mmm)
            ' Kind "*" takes the gcoin figures and kind "" the plain coin figures, matching the
            ' columns read from the system table.
            If KindCoin = "*" Then
                RFConnCom.Parameters.AddWithValue("@coinbox", CStr(total_coinct))
                RFConnCom.Parameters.AddWithValue("@coinqty", CStr(small_coin))
            Else
                RFConnCom.Parameters.AddWithValue("@coinbox", CStr(total_coinbot))
                RFConnCom.Parameters.AddWithValue("@coinqty", CStr(total_coin))
            End If
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()


        ' Looks up the selected month's own row; a locked row supplies the closing totals directly
        ' and keeps them.
        SQL = "select * from coinsave where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@tdate", Temp)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        If rs.Read Then
            tBAN = rs.Item("ban")
            If tBAN = "*" Then
                Me.tbtotal.Text = rs.Item("coinbox")
                Me.tctotal.Text = rs.Item("coinqty")
            End If


        Else
            ' A missing current-month row is created unlocked with the totals at this point, which
            ' the reset above set to 0; the update at the end of this handler replaces them.
            tBAN = ""
            SQL = "insert into coinsave (kindcoin,tdate,coinbox,coinqty,ban) values (?,?,?,?,'')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@tdate", Temp)
            RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(Me.tbtotal.Text)))
            RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(Me.tctotal.Text)))
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()
        ' Machine turnover in money: each coinin row with kindno '7' adds (coinbox*1000 + coinqty)
        ' * UNPRI, so 1 box and 20 tokens at price 5 add 5100.
        SQL = "select * from coinin where vdate like ?  and kindno='7'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "%")
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read
            turnover.Text = Val(turnover.Text) + ((rs.Item("coinbox") * 1000 + rs.Item("coinqty")) * UNPRI)

        Loop
        rs.Close()
        ' The previous month's row gives the opening balance shown in btotal/ctotal; while the
        ' month is unlocked it is also the starting closing value, so a month with no transfers
        ' closes at its opening balance.
        SQL = "select * from coinsave where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@tdate", mmm)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        If rs.Read Then
            btotal.Text = rs.Item("coinbox")
            ctotal.Text = rs.Item("coinqty")
            If tBAN <> "*" Then
                Me.tbtotal.Text = rs.Item("coinbox")
                Me.tctotal.Text = rs.Item("coinqty")
            End If
        End If

        rs.Close()
        ' Running balance in tokens starts at the opening balance, e.g. btotal 10 and ctotal 5
        ' give 10005.
        Actual = Val(btotal.Text) * 1000 + Val(ctotal.Text)
        ' For kind "*" the machine turnover is cleared, so only kind "" reports coinin turnover.
        If KindCoin = "*" Then
            turnover.Text = 0
            atm.Text = 0
        End If
        ' Only days that have transfercoin rows appear; days with no movement get no row.
        Paycoin.Rows.Clear()
        ' One result row per day for this kind, with every movement column summed; the b* columns
        ' count in units of 1000 tokens and the c* columns count single tokens.
        SQL = ("select vdate,userid,kindcoin,sum(bcoinin) tbcoinin,sum(ccoinin) tccoinin,sum(bboothin) tbboothin,sum(cboothin) tcboothin,sum(batmin) tbatmin,sum(catmin) tcatmin,sum(bmachin) tbmachin,sum(cmachin) tcmachin,sum(bboothout) tbboothout,sum(cboothout) tcboothout,sum(btrueout) tbtrueout,sum(ctrueout) tctrueout,sum(batmout) tbatmout,sum(catmout) tcatmout,sum(batmin) tbatmin,sum(catmin) tcatmin,sum(bmachout) tbmachout,sum(cmachout) tcmachout,sum(btotal) tbtotal,sum(ctotal) tctotal,sum(bnewin) tbnewin,sum(cnewin) tcnewin,sum(bnewout) tbnewout,sum(cnewout) tcnewout,sum(bfreeout) tbfreeout,sum(cfreeout) tcfreeout,sum(bloss) tbloss,sum(closs) tcloss from transfercoin where vdate like ? and kindcoin=?  group by kindcoin,vdate")
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD & "%")
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read
            If rs.Item("kindcoin") = "*" Then
                Kind = "活動"
            Else
                Kind = "營業"
            End If
            ' Replenishment quantity accumulates new-in minus new-out for the month, in tokens.
            Me.rqty.Text = Val(rqty.Text) + (rs.Item("tbnewin") * 1000 + rs.Item("tcnewin")) - (rs.Item("tbnewout") * 1000 + rs.Item("tcnewout"))
            ' Daily net change, kept as separate box and single-token parts: coinin + boothin -
            ' boothout + atmin - atmout - machout + newin - newout - freeout - loss; trueout and
            ' machin are shown but not counted here.
            btot = rs.Item("tbcoinin") + rs.Item("tbboothin") - rs.Item("tbboothout") + (rs.Item("tbatmin")) - rs.Item("tbatmout") - rs.Item("tbmachout") + rs.Item("tbnewin") - rs.Item("tbnewout") - rs.Item("tbfreeout") - rs.Item("tbloss")
            ctot = rs.Item("tccoinin") + rs.Item("tcboothin") - rs.Item("tcboothout") + (rs.Item("tcatmin")) - rs.Item("tcatmout") - rs.Item("tcmachout") + rs.Item("tcnewin") - rs.Item("tcnewout") - rs.Item("tcfreeout") - rs.Item("tcloss")
            ' Adds the day's net to the running balance; btot and ctot are then reused to hold
            ' that balance split into thousands and remainder.
            Actual = Actual + (btot * 1000) + ctot
            ' Splits with both parts carrying the sign so they rebuild the total: -2345 gives btot
            ' -2 and ctot -345, while 12345 gives btot 12 and ctot 345.
            If Actual < 0 Then
                btot = Int(-1 * Actual / 1000) * -1
                ctot = ((-1 * Actual) Mod 1000) * -1
            Else
                btot = Int(Actual / 1000)
                ctot = Actual Mod 1000
            End If
            ' Grid columns: date, box-in, token-in, net replenishment, booth out, booth in, true
            ' out, ATM out, ATM in, free out, machine out, machine in, loss, balance box, balance
            ' tokens, user id, kind caption; every middle column is box*1000 + tokens.
            Paycoin.Rows.Add(rs.Item("vdate"), rs.Item("tbcoinin"), rs.Item("tccoinin"), ((rs.Item("tbnewin") * 1000 + rs.Item("tcnewin")) - (rs.Item("tbnewout") * 1000 + rs.Item("tcnewout"))), (rs.Item("tbboothout") * 1000 + rs.Item("tcboothout")), (rs.Item("tbboothin") * 1000 + rs.Item("tcboothin")), (rs.Item("tbtrueout") * 1000 + rs.Item("tctrueout")), (rs.Item("tbatmout") * 1000 + rs.Item("tcatmout")), (rs.Item("tbatmin") * 1000 + rs.Item("tcatmin")), (rs.Item("tbfreeout") * 1000 + rs.Item("tcfreeout")), (rs.Item("tbmachout") * 1000 + rs.Item("tcmachout")), (rs.Item("tbmachin") * 1000 + rs.Item("tcmachin")), (rs.Item("tbloss") * 1000 + rs.Item("tcloss")), btot, ctot, rs.Item("userid"), Kind)

            ' Column totals for the summary row, using the same expressions as the cells just
            ' added.
            tcol1 = tcol1 + rs.Item("tbcoinin")
            tcol2 = tcol2 + rs.Item("tccoinin")
            tcol3 = tcol3 + ((rs.Item("tbnewin") * 1000 + rs.Item("tcnewin")) - (rs.Item("tbnewout") * 1000 + rs.Item("tcnewout")))
            tcol4 = tcol4 + (rs.Item("tbboothout") * 1000 + rs.Item("tcboothout"))
            tcol5 = tcol5 + (rs.Item("tbboothin") * 1000 + rs.Item("tcboothin"))
            tcol6 = tcol6 + (rs.Item("tbtrueout") * 1000 + rs.Item("tctrueout"))
            tcol7 = tcol7 + (rs.Item("tbatmout") * 1000 + rs.Item("tcatmout"))
            tcol8 = tcol8 + (rs.Item("tbatmin") * 1000 + rs.Item("tcatmin"))
            tcol9 = tcol9 + (rs.Item("tbfreeout") * 1000 + rs.Item("tcfreeout"))
            tcol10 = tcol10 + ((rs.Item("tbmachout") * 1000 + rs.Item("tcmachout")))
            tcol11 = tcol11 + ((rs.Item("tbmachin") * 1000 + rs.Item("tcmachin")))
            tcol12 = tcol12 + ((rs.Item("tbloss") * 1000 + rs.Item("tcloss")))
            tcol13 = tcol13 + btot
            tcol14 = tcol14 + ctot
            ' booth, money and atm feed the printed reconciliation: true-out total, machine-in
            ' total, and ATM out minus ATM in, all in tokens.
            booth.Text = Val(booth.Text) + (rs.Item("tbtrueout") * 1000) + rs.Item("tctrueout")
            money.Text = Val(money.Text) + (rs.Item("tbmachin") * 1000) + rs.Item("tcmachin")
            atm.Text = Val(atm.Text) + (rs.Item("tbatmout") * 1000) + rs.Item("tcatmout") - rs.Item("tbatmin") * 1000 - rs.Item("tcatmin")
            ' While unlocked, each day overwrites the closing totals, so after the loop they hold
            ' the last listed day's running balance.
            If tBAN <> "*" Then
                Me.tbtotal.Text = btot
                Me.tctotal.Text = ctot
            End If
        Loop
        ' Summary row with the first twelve column totals; the balance columns get empty strings.
        Paycoin.Rows.Add("合計", tcol1, tcol2, tcol3, tcol4, tcol5, tcol6, tcol7, tcol8, tcol9, tcol10, tcol11, tcol12, "", "")
        rs.Close()
        ' Saves the computed closing balance as the current month's row; the next month's run
        ' reads this row as its opening balance, so months should be recomputed in order after a
        ' change.
        If tBAN <> "*" Then
            SQL = "update coinsave set coinbox=?,coinqty=? where tdate=? and kindcoin=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(Me.tbtotal.Text)))
            RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(Me.tctotal.Text)))
            RFConnCom.Parameters.AddWithValue("@tdate", Temp)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.ExecuteNonQuery()
        End If

        RfConn.Close()
        ' Reached only after the whole run succeeds, which enables printing.
        Button3.Enabled = True
        Finally
            RfConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Forced save: stores the closing totals typed or shown in tbtotal/tctotal and marks the month
    ''' locked with ban '*', after which Button1 keeps these values and no longer updates them.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim Temp As String


        ' Default button is No; the prompt warns that after a forced save the month's stock is no
        ' longer adjusted automatically.
        Result = MsgBox("是否要存檔,強迫存檔後本月代幣盤存將無法自動調整?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "存檔")
        If Result = MsgBoxResult.No Then Exit Sub
        If scoin.Checked Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        ' The key is built the same way as in Button1, so the row written here is the one Button1
        ' reads for this month and kind.
        byy.Text = Trim(Str(byy.Text))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        Temp = byy.Text & bmm.Text
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from coinsave where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@tdate", Temp)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        ' Chooses update when the month's row exists and insert otherwise; only the command is
        ' prepared here, it runs after the reader is closed.
        If rs.Read Then
            SQL = "update coinsave set coinbox=?,coinqty=?,ban='*' where tdate=? and kindcoin=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(tbtotal.Text)))
            RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(tctotal.Text)))
            RFConnCom.Parameters.AddWithValue("@tdate", Temp)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        Else
            SQL = "insert into coinsave (kindcoin,tdate,coinbox,coinqty,ban) values (?,?,?,?,'*')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@tdate", Temp)
            RFConnCom.Parameters.AddWithValue("@coinbox", CStr(Val(tbtotal.Text)))
            RFConnCom.Parameters.AddWithValue("@coinqty", CStr(Val(tctotal.Text)))
        End If
        ' The reader on this connection is closed before the prepared write runs on the same
        ' connection.
        rs.Close()
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        MsgBox("存檔完成", , "End")
    End Sub

    ''' <summary>
    ''' Yes opens the preview dialog; No shows the printer dialog and prints only when it returns
    ''' OK.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Result = MsgBox("是否預覽", MsgBoxStyle.YesNo, "預覽")
        If Result = MsgBoxResult.No Then
            If sPrintDia.ShowDialog = DialogResult.OK Then
                sPrintDoc.Print()
            End If
        Else
            sPrintPre.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Draws the report on one page: title and month, summary line, a boxed table built from text
    ''' border characters with one row per grid row, then totals, reconciliation lines and signature
    ''' captions.
    ''' </summary>
    Private Sub sPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles sPrintDoc.PrintPage
        Dim vbHeadX As System.Drawing.Font
        Dim vbFPX As System.Drawing.Font
        ' These fonts are created for each page and disposed at the end of the handler.
        vbFPX = New System.Drawing.Font("新細明體", 8, FontStyle.Bold)
        vbHeadX = New System.Drawing.Font("新細明體", 14, FontStyle.Bold)
        Dim g As Graphics = e.Graphics
        Dim RowHigh As Integer
        Dim xx As Integer
        Dim i As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim RECA As Integer
        Dim VAL1 As Integer
        Dim VAL2 As Integer
        Dim vv As String
        Dim RowLimit As Integer

        ' Text rows are RowHigh units apart, so the y position is RowHigh * RowList; xx shifts
        ' every table column to the right.
        RowHigh = 10
        RowList = 1
        xx = 10
        g.DrawString("(" & Me.Text & ")", vbHeadX, Brushes.Black, 10 + xx, 20 * RowList)
        RowList = RowList + 2
        g.DrawString(Label1.Text & ":  " & Me.byy.Text & "/" & Me.bmm.Text, vbFPX, Brushes.Black, 10 + xx, 20 * RowList)
        RowList = RowList + 1
        ' With an empty grid only the title and month are drawn.
        If Paycoin.Rows.Count > 0 Then
            RowList = RowList + 5
            ' The kind caption depends on KindCoin as left by the last handler that set it, not on
            ' the current scoin state.
            If KindCoin = "*" Then
                g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken"), vbFPX, Brushes.Black, xx, RowHigh * RowList)
            Else
                g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken"), vbFPX, Brushes.Black, xx, RowHigh * RowList)
            End If
            ' Same line shows the replenishment quantity and the opening balance from
            ' btotal/ctotal.
            g.DrawString(Label18.Text & " : " & Me.rqty.Text & "  " & Label16.Text, vbFPX, Brushes.Black, 250, RowHigh * RowList)
            g.DrawString(Label14.Text & "  " & Me.btotal.Text & "  " & Label15.Text & "  " & Me.ctotal.Text & "  " & Label16.Text, vbFPX, Brushes.Black, 480, RowHigh * RowList)
            RowList = RowList + 1
            ' A horizontal rule is drawn as a "─" every 5 units from 5 to 750; the corner and
            ' junction characters are then drawn on top of it at the column edges.
            For i = 5 To 750 Step 5
                g.DrawString("─", vbFPX, Brushes.Black, i + xx, RowHigh * RowList)
            Next
            ' First header row: columns are 50 units apart from 55 to 655, plus a wider last
            ' column up to 755; the first column spans 55 to 155 here because the box/token split
            ' below has no top junction at 105.
            g.DrawString("┌", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 55 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 155 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 205 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 255 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 305 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 355 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 405 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 455 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 505 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 555 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 605 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 655 + xx, RowHigh * RowList)
            g.DrawString("┐", vbFPX, Brushes.Black, 755 + xx, RowHigh * RowList)
            RowList = RowList + 1
            g.DrawString("│", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 55 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 155 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 205 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 255 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 305 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 355 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 405 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 455 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 505 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 555 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 605 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 655 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 755 + xx, RowHigh * RowList)
            ' Column captions are taken from the form's labels, so the printout follows the
            ' language shown on screen.
            g.DrawString(Label4.Text, vbFPX, Brushes.Black, 90 + xx, RowHigh * RowList)
            g.DrawString(Label25.Text, vbFPX, Brushes.Black, 160 + xx, RowHigh * RowList)
            g.DrawString(Label7.Text, vbFPX, Brushes.Black, 210 + xx, RowHigh * RowList)
            g.DrawString(Label8.Text, vbFPX, Brushes.Black, 260 + xx, RowHigh * RowList)
            g.DrawString(Label9.Text, vbFPX, Brushes.Black, 310 + xx, RowHigh * RowList)
            g.DrawString(Label10.Text, vbFPX, Brushes.Black, 360 + xx, RowHigh * RowList)
            g.DrawString(Label26.Text, vbFPX, Brushes.Black, 410 + xx, RowHigh * RowList)
            g.DrawString(Label27.Text, vbFPX, Brushes.Black, 460 + xx, RowHigh * RowList)
            g.DrawString(Label11.Text, vbFPX, Brushes.Black, 510 + xx, RowHigh * RowList)
            g.DrawString(Label12.Text, vbFPX, Brushes.Black, 560 + xx, RowHigh * RowList)
            g.DrawString(Label28.Text, vbFPX, Brushes.Black, 610 + xx, RowHigh * RowList)
            g.DrawString(Label13.Text, vbFPX, Brushes.Black, 690 + xx, RowHigh * RowList)

            RowList = RowList + 1
            For i = 5 To 750 Step 5
                g.DrawString("─", vbFPX, Brushes.Black, i + xx, RowHigh * RowList)
            Next
            ' Second header row adds junctions at 105 and 705, splitting the first data column and
            ' the last column into two sub-columns each.
            g.DrawString("├", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 55 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 105 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 155 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 205 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 255 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 305 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 355 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 405 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 455 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 505 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 555 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 605 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 655 + xx, RowHigh * RowList)
            g.DrawString("┬", vbFPX, Brushes.Black, 705 + xx, RowHigh * RowList)
            g.DrawString("┤", vbFPX, Brushes.Black, 755 + xx, RowHigh * RowList)
            RowList = RowList + 1
            g.DrawString("│", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 55 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 105 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 155 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 205 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 255 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 305 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 355 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 405 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 455 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 505 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 555 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 605 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 655 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 705 + xx, RowHigh * RowList)
            g.DrawString("│", vbFPX, Brushes.Black, 755 + xx, RowHigh * RowList)
            ' Unit captions per sub-column: Label15 over the two box columns at 62 and 662, and
            ' Label16 over every token column.
            g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "optdate"), vbFPX, Brushes.Black, 5 + xx, RowHigh * RowList)
            g.DrawString(Label15.Text, vbFPX, Brushes.Black, 62 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 112 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 162 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 212 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 262 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 312 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 362 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 412 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 462 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 512 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 562 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 612 + xx, RowHigh * RowList)
            g.DrawString(Label15.Text, vbFPX, Brushes.Black, 662 + xx, RowHigh * RowList)
            g.DrawString(Label16.Text, vbFPX, Brushes.Black, 712 + xx, RowHigh * RowList)
            RowList = RowList + 1
            For i = 5 To 750 Step 5
                g.DrawString("─", vbFPX, Brushes.Black, i + xx, RowHigh * RowList)
            Next
            g.DrawString("├", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 55 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 105 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 155 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 205 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 255 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 305 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 355 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 405 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 455 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 505 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 555 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 605 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 655 + xx, RowHigh * RowList)
            g.DrawString("┼", vbFPX, Brushes.Black, 705 + xx, RowHigh * RowList)
            g.DrawString("┤", vbFPX, Brushes.Black, 755 + xx, RowHigh * RowList)
            ' Each grid row takes two text rows: the values with vertical bars, then a rule whose
            ' junctions close the box on the last row.
            For i = 0 To Paycoin.Rows.Count - 1
                RowList = RowList + 1

                g.DrawString(Paycoin.Rows(i).Cells(0).Value, vbFPX, Brushes.Black, 5 + xx, RowHigh * RowList)
                ' Rough right alignment: the x position moves 6 units for each character short of
                ' 7, so "123" shifts by (7 - 3) * 6 = 24.
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(1).Value, 1, 8), vbFPX, Brushes.Black, 60 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(1).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(2).Value, 1, 8), vbFPX, Brushes.Black, 110 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(2).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(3).Value, 1, 8), vbFPX, Brushes.Black, 160 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(3).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(4).Value, 1, 8), vbFPX, Brushes.Black, 210 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(4).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(5).Value, 1, 8), vbFPX, Brushes.Black, 260 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(5).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(6).Value, 1, 8), vbFPX, Brushes.Black, 310 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(6).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(7).Value, 1, 8), vbFPX, Brushes.Black, 360 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(7).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(8).Value, 1, 8), vbFPX, Brushes.Black, 410 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(8).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(9).Value, 1, 8), vbFPX, Brushes.Black, 460 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(9).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(10).Value, 1, 8), vbFPX, Brushes.Black, 510 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(10).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(11).Value, 1, 8), vbFPX, Brushes.Black, 560 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(11).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(12).Value, 1, 8), vbFPX, Brushes.Black, 610 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(12).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(13).Value, 1, 8), vbFPX, Brushes.Black, 660 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(13).Value))) * 6, RowHigh * RowList)
                g.DrawString(GetLanguage.GetWord(Paycoin.Rows(i).Cells(14).Value, 1, 8), vbFPX, Brushes.Black, 710 + xx + (7 - Len(Trim(Paycoin.Rows(i).Cells(14).Value))) * 6, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 55 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 105 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 155 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 205 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 255 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 305 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 355 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 405 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 455 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 505 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 555 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 605 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 655 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 705 + xx, RowHigh * RowList)
                g.DrawString("│", vbFPX, Brushes.Black, 755 + xx, RowHigh * RowList)
                RowList = RowList + 1
                For ii = 5 To 750 Step 5
                    g.DrawString("─", vbFPX, Brushes.Black, ii + xx, RowHigh * RowList)
                Next
                ' Inner rows end with ├ ┼ ┤ junctions; after the last grid row, └ ┴ ┘ close the
                ' table.
                If (i <> Paycoin.Rows.Count - 1) Then
                    g.DrawString("├", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 55 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 105 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 155 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 205 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 255 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 305 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 355 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 405 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 455 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 505 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 555 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 605 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 655 + xx, RowHigh * RowList)
                    g.DrawString("┼", vbFPX, Brushes.Black, 705 + xx, RowHigh * RowList)
                    g.DrawString("┤", vbFPX, Brushes.Black, 755 + xx, RowHigh * RowList)
                Else
                    g.DrawString("└", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 55 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 105 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 155 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 205 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 255 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 305 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 355 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 405 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 455 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 505 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 555 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 605 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 655 + xx, RowHigh * RowList)
                    g.DrawString("┴", vbFPX, Brushes.Black, 705 + xx, RowHigh * RowList)
                    g.DrawString("┘", vbFPX, Brushes.Black, 755 + xx, RowHigh * RowList)
                End If
            Next
            ' Closing balance line, shown in boxes and tokens from tbtotal/tctotal.
            RowList = RowList + 2
            g.DrawString("Total   ", vbFPX, Brushes.Black, 100, RowHigh * RowList)
            g.DrawString(Label22.Text & "  " & Me.tbtotal.Text & "  " & Label15.Text & "  " & Me.tctotal.Text & "  " & Label16.Text, vbFPX, Brushes.Black, 450, RowHigh * RowList)

            RowList = RowList + 2
            If tnmenu.Lang_X <> "E" Then
                ' Token loss = closing minus opening minus replenishment, in tokens; closing
                ' 12345, opening 10000 and replenishment 2000 give 345.
                g.DrawString("本月代幣流失:  " & Val(Me.tbtotal.Text) * 1000 + Val(Me.tctotal.Text) - (Val(Me.btotal.Text) * 1000 + Val(Me.ctotal.Text)) - Val(Me.rqty.Text) & "  個", vbFPX, Brushes.Black, 100, RowHigh * RowList)
                RowList = RowList + 2
                ' Amount values come from turnover and from iscash * UNPRI; the other figures are
                ' token counts.
                g.DrawString("實際開箱: " & money.Text & " 兌幣櫃台兌出: " & booth.Text & " 兌幣機兌出: " & atm.Text & " 兌幣機開箱金額: " & turnover.Text & " 現金開箱金額: " & Val(iscash.Text) * UNPRI, vbFPX, Brushes.Black, 100, RowHigh * RowList)
                RowList = RowList + 2
                ' Machine difference = turnover / UNPRI rounded to whole tokens minus the ATM net
                ' out; turnover 5100 at price 5 is 1020 tokens, so ATM out 1000 gives 20.
                g.DrawString("實際開箱金額:  " & Val(money.Text) * UNPRI & "    兌幣機開箱(個)" & Math.Round(Val(turnover.Text) / UNPRI, 0) & " -兌幣機兌出(個)  " & atm.Text & " = 兌幣機差數:  " & Math.Round(Val(turnover.Text) / UNPRI, 0) - Val(atm.Text), vbFPX, Brushes.Black, 100, RowHigh * RowList)
            Else
                g.DrawString("Current Month Unreturned Token: " & Val(Me.tbtotal.Text) * 1000 + Val(Me.tctotal.Text) - (Val(Me.btotal.Text) * 1000 + Val(Me.ctotal.Text)) - Val(Me.rqty.Text) & "  pcs", vbFPX, Brushes.Black, 100, RowHigh * RowList)
                RowList = RowList + 2
                g.DrawString("Actual Retrieval Qty : " & money.Text & " C/B Sold: " & booth.Text & " T/C Sold: " & atm.Text & " T/C Retrieval Amount : " & turnover.Text & " Cash Retrieval Amount : " & Val(iscash.Text) * UNPRI, vbFPX, Brushes.Black, 100, RowHigh * RowList)
                RowList = RowList + 2
                g.DrawString("Actual Retrieval Amount :  " & Val(money.Text) * UNPRI & "    T/C Retrieval " & Math.Round(Val(turnover.Text) / UNPRI, 0) & " -T/C Sold: " & atm.Text & " = Difference :  " & Math.Round(Val(turnover.Text) / UNPRI, 0) - Val(atm.Text), vbFPX, Brushes.Black, 100, RowHigh * RowList)
            End If

            RowList = RowList + 4
            ' "T" and "C" take localized signature captions; every other language gets four fixed
            ' English captions.
            If tnmenu.Lang_X = "T" Or tnmenu.Lang_X = "C" Then

                g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgmaster"), vbFPX, Brushes.Black, 80 + xx, RowHigh * RowList)
                g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgacount"), vbFPX, Brushes.Black, 280 + xx, RowHigh * RowList)
                g.DrawString(GetLanguage.GetLang(tnmenu.Lang_X, "msgmaker"), vbFPX, Brushes.Black, 480 + xx, RowHigh * RowList)
            Else

                g.DrawString("Operations", vbFPX, Brushes.Black, 0 + xx, RowHigh * RowList)
                g.DrawString("Accounting", vbFPX, Brushes.Black, 200 + xx, RowHigh * RowList)
                g.DrawString("Turnover By", vbFPX, Brushes.Black, 400 + xx, RowHigh * RowList)
                g.DrawString("Approved By", vbFPX, Brushes.Black, 600 + xx, RowHigh * RowList)
            End If
        End If

        ' The report never continues onto another page.
        e.HasMorePages = False
        vbFPX.Dispose()
        vbHeadX.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the replenishment quantity and machine turnover into the selected month's coinsave
    ''' row, then reruns Button1 so the grid and totals reflect the saved figures.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim Temp As String
        Dim i, j As Integer

        Result = MsgBox("是否要存檔?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "存檔")

        If Result = MsgBoxResult.No Then Exit Sub
        If Me.scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        byy.Text = Trim(Str(byy.Text))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        Temp = byy.Text & bmm.Text
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Only updates an existing row; if Button1 has not yet created the month's row, no row
        ' matches and nothing is stored.
        SQL = "update coinsave set rqty=?,atmturnover=? where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@rqty", CStr(Val(rqty.Text)))
        RFConnCom.Parameters.AddWithValue("@atmturnover", CStr(Val(turnover.Text)))
        RFConnCom.Parameters.AddWithValue("@tdate", Temp)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        ' Triggers Button1's handler, which also recomputes and, for an unlocked month, rewrites
        ' the closing balance.
        Button1.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the uploadmoney form; this button is only visible to editors other than "USER".
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        uploadmoney.Show()
    End Sub

End Class
