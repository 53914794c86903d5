''' <summary>
''' The report and list screens: collections (report), machine totals (monreport), the monthly
''' stock sheet (coinpayout), the ranking (toplist), machine lending (machreport), the token
''' changers' summary (atmtotalreport), the token ledger (coininout) and edited meter rows (editlist).
''' Each test stores its rows in dates of 2019 that no other test uses.
''' </summary>
Module ReportTests
    ''' <summary>
    ''' Registers the thirteen tests. Add only builds the list and runs nothing.
    ''' </summary>
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("report: a range's collections, their machine rows, CSV and print", AddressOf ReportListsCollections))
        Tests.Add(New KeyValuePair(Of String, Action)("report: a token count correction is stored", AddressOf ReportCorrectsCount))
        Tests.Add(New KeyValuePair(Of String, Action)("report: a collection's new date is stored, a bad date refused", AddressOf ReportChangesDate))
        Tests.Add(New KeyValuePair(Of String, Action)("report: a machine's floor and range stored here and at the head office", AddressOf ReportPushesFloor))
        Tests.Add(New KeyValuePair(Of String, Action)("monreport: machine totals of a range and one machine's days", AddressOf MonReportTotals))
        Tests.Add(New KeyValuePair(Of String, Action)("coinpayout: monthly stock sheet, closing stock saved, print", AddressOf CoinPayoutSheet))
        Tests.Add(New KeyValuePair(Of String, Action)("coinpayout: a forced closing stock is kept by later queries", AddressOf CoinPayoutForcedStock))
        Tests.Add(New KeyValuePair(Of String, Action)("toplist: machines ranked by tokens, cash, meters, daily and head-office totals", AddressOf TopListRanks))
        Tests.Add(New KeyValuePair(Of String, Action)("machreport: lending within a time window, returns, print", AddressOf MachReportLists))
        Tests.Add(New KeyValuePair(Of String, Action)("machreport: a lending correction is stored", AddressOf MachReportCorrects))
        Tests.Add(New KeyValuePair(Of String, Action)("atmtotalreport: refills, returns, collections and their totals", AddressOf AtmTotalReportSums))
        Tests.Add(New KeyValuePair(Of String, Action)("coininout: ledger with a running balance from the opening stock", AddressOf CoinInOutLedger))
        Tests.Add(New KeyValuePair(Of String, Action)("editlist: edited meter rows of a range", AddressOf EditListShowsEdited))
    End Sub

    ''' <summary>Stores one collected meter row (money) with coinqty = end - begin.</summary>
    Sub StoreMoney(ByVal Vdate As String, ByVal Time As String, ByVal Overtime As String, ByVal Machno As String, ByVal Machine As String, ByVal Beg As Integer, ByVal Last As Integer, Optional ByVal Kindcoin As String = "", Optional ByVal Cash As Integer = 0, Optional ByVal Coinno As String = "", Optional ByVal Editok As Integer = 0, Optional ByVal User As String = "")
        ' machser is fixed at '01' and machid is "ID" & Machno, which is why rows read back as
        ' R01|01 and IDM01. coinqty is stored as Last - Beg, so meters 1000 to 1300 store 300. The
        ' optional arguments are positional: Kindcoin, Cash, Coinno, Editok, User.
        Db("insert into money (vdate,vtime,overtime,machno,machser,machine,machid,begmeter,endmeter,coinqty,kindcoin,cash,coinno,editok,userid) values (?,?,?,?,'01',?,?,?,?,?,?,?,?,?,?)",
           Vdate, Vdate & " " & Time, Overtime, Machno, Machine, "ID" & Machno, Beg, Last, Last - Beg, Kindcoin, Cash, Coinno, Editok, User)
    End Sub

    ''' <summary>Stores one coinout/coinin row.</summary>
    Sub StoreCoin(ByVal Table As String, ByVal Kindno As String, ByVal Vdate As String, ByVal Time As String, ByVal Machno As String, ByVal Machine As String, ByVal Box As Integer, ByVal Qty As Integer, ByVal User As String, Optional ByVal Kindcoin As String = "")
        ' overtime is always the same day at 23:00:00, and that value shows up in machreport's
        ' lending row.
        Db("insert into " & Table & " (kindno,kindcoin,vdate,vtime,overtime,machno,machser,machine,machid,coinbox,coinqty,userid) values (?,?,?,?,?,?,'01',?,?,?,?,?)",
           Kindno, Kindcoin, Vdate, Vdate & " " & Time, Vdate & " 23:00:00", Machno, Machine, "ID" & Machno, Box, Qty, User)
    End Sub

    ''' <summary>Opens a screen from its menu button through the login pad.</summary>
    Function OpenScreen(ByVal MenuButton As Button, ByVal Name As String) As Form
        Login(MenuButton, "supervisor", "1127")
        Dim F = OpenForm(Name)
        ' The collected Messages are joined into the failure text so a refused login or open shows
        ' why.
        Check(F IsNot Nothing, Name & " not opened: " & String.Join(" | ", Messages))
        Return F
    End Function

    ''' <summary>Types a date range yyyy-mm-dd into the boxes byy/bmm/bdd and eyy/emm/edd.</summary>
    Sub SetRange(ByVal F As Form, ByVal Begin As String, ByVal Last As String)
        Dim Boxes = New String() {"byy", "bmm", "bdd", "eyy", "emm", "edd"}
        ' Both dates are split on "-" and concatenated, giving six parts in the order of Boxes.
        ' For "2019-04-01" and "2019-04-05", byy..edd get 2019, 04, 01, 2019, 04, 05. A date
        ' without exactly three parts shifts the boxes or runs out of parts.
        Dim Parts = Begin.Split("-"c).Concat(Last.Split("-"c)).ToArray()
        For I = 0 To 5
            F.Controls.Find(Boxes(I), True)(0).Text = Parts(I)
        Next
    End Sub

    ''' <summary>
    ''' Returns the index of the first row whose joined cells start with Start, so a prefix can pin
    ''' a row without relying on grid order.
    ''' </summary>
    Function FindRow(ByVal Grid As DataGridView, ByVal Start As String) As Integer
        For I = 0 To Grid.Rows.Count - 1
            If Cells(Grid, I).StartsWith(Start) Then Return I
        Next
        ' The failure text lists every row, so a mismatch shows what the grid really held.
        Throw New Exception("no row " & Start & " in " & String.Join(" / ", Enumerable.Range(0, Grid.Rows.Count).Select(Function(I) Cells(Grid, I))))
    End Function

    ''' <summary>Types a value into the in-place editor and presses Enter.</summary>
    Sub EnterValue(ByVal Box As TextBox, ByVal Value As String)
        ' The editor appears only after a cell double-click. Checking Visible first keeps the
        ' value from being typed into a hidden box.
        Check(Box.Visible, "editor not shown")
        Box.Text = Value
        ' ChrW(13) is the Enter key that commits the edit.
        Press(Box, ChrW(13))
    End Sub

    Sub ReportListsCollections()
        Dim Ot = "2019-04-02 22:00:00"
        StoreMoney("2019-04-02", "21:10:00", Ot, "R01", "賽車", 1000, 1300)
        StoreMoney("2019-04-02", "21:11:00", Ot, "R02", "推幣機", 2000, 2450)
        StoreMoney("2019-04-02", "21:12:00", Ot, "R03", "彈珠台", 500, 570, "", 0, "B")
        ' Kindcoin "*" marks this as a gold row, which must not count toward the 750 total below.
        StoreMoney("2019-04-02", "21:13:00", Ot, "R04", "金幣機", 0, 999, "*")
        ' Cash = 1 makes this a cash collection, listed with a different type from the token rows
        ' of 04-02.
        StoreMoney("2019-04-03", "21:00:00", "2019-04-03 22:00:00", "R01", "賽車", 1300, 1388, "", 1)
        Dim F As report = OpenScreen(Menu.Button3, "report")
        SetRange(F, "2019-04-01", "2019-04-05")
        F.Button1.PerformClick()
        Wait()
        ' Three rows are expected. On 04-02, R01 and R02 sum to 300 + 450 = 750, and R03 with
        ' coinno "B" forms a separate 70 row. 04-03 gives 88. R04 is gold and absent.
        Check(F.Grid1.Rows.Count = 3, "collections listed: " & F.Grid1.Rows.Count)
        Dim Row = FindRow(F.Grid1, "2019-04-02|750|" & Ot & "|代幣|")
        FindRow(F.Grid1, "2019-04-02|70|" & Ot & "|代幣|B")
        FindRow(F.Grid1, "2019-04-03|88|2019-04-03 22:00:00|現金|")
        ' Double-clicking the 750 collection fills Grid2 with only its machine rows, numbered from
        ' 1.
        DoubleClickCell(F.Grid1, Row, 0)
        Check(F.Grid2.Rows.Count = 2 AndAlso Cells(F.Grid2, 0).StartsWith("1|2019-04-02|R01|01|賽車|1000|1300|300|") AndAlso Cells(F.Grid2, 1).StartsWith("2|2019-04-02|R02|01|推幣機|2000|2450|450|"), "machine rows: " & Cells(F.Grid2, 0))
        F.exportdata.PerformClick()
        Wait()
        ' The CSV is named after the digits of the collection's overtime 2019-04-02 22:00:00 and
        ' is written under the report folder beside the program.
        Dim Csv = IO.Path.Combine(Application.StartupPath, "report", "201904022200.csv")
        ' The expected text has the R01 and R02 records separated by vbCr and Chr(3). Each record
        ' holds the end meter and token count but not the begin meter.
        Check(IO.File.Exists(Csv) AndAlso IO.File.ReadAllText(Csv).Contains("1,2019-04-02,R01,01,賽車,1300,300" & vbCr & Chr(3) & "2,2019-04-02,R02,01,推幣機,2450,450"), "CSV not written")
        Dim Pdf = PrintSheet(F.Button10)
        ' R03 belongs to the other collection, so the sheet for the 750 collection must not carry
        ' it.
        Check(Pdf.Contains("R01-01") AndAlso Pdf.Contains("推幣機") AndAlso Pdf.Contains("開箱總枚數:750") AndAlso Not Pdf.Contains("R03"), "print: " & Pdf)
        ' Printed from the preview window, the rows and the total are those of the preview.
        Answer(DialogResult.Yes)
        ' Answer queues a Yes for the prompt raised when printing from the preview. The result
        ' must still carry the R01 row and the 750 total.
        Pdf = PrintFromPreview(F.Button10, F.sPrintPre)
        Check(Pdf.Contains("R01-01") AndAlso Pdf.Contains("開箱總枚數:750"), "print from preview: " & Pdf)
    End Sub

    Sub ReportCorrectsCount()
        StoreMoney("2019-04-11", "21:10:00", "2019-04-11 22:00:00", "R11", "賽車", 100, 400)
        StoreMoney("2019-04-11", "21:11:00", "2019-04-11 22:00:00", "R12", "推幣機", 200, 500)
        Dim F As report = OpenScreen(Menu.Button3, "report")
        SetRange(F, "2019-04-11", "2019-04-11")
        F.Button1.PerformClick()
        Wait()
        DoubleClickCell(F.Grid1, 0, 0)
        ' Column 7 is the token count. R12 is found by prefix because Grid2 order is not assumed
        ' here.
        DoubleClickCell(F.Grid2, FindRow(F.Grid2, "2|2019-04-11|R12|"), 7)
        EnterValue(F.TextBox1, "350")
        ' Setting the count to 350 moves the end meter to 200 + 350 = 550 while the begin meter
        ' stays. It also flags the row editok 1 with the editing user.
        Check(Db("select concat(begmeter,'/',endmeter,'/',coinqty,'/',editok,'/',userid) from money where machno='R12'") = "200/550/350/1/supervisor", "correction not stored")
        ' R11 in the same collection must keep 400/300/0, so the update has to reach one machine
        ' row only.
        Check(Db("select concat(endmeter,'/',coinqty,'/',editok) from money where machno='R11'") = "400/300/0", "other machine changed")
        Check(Cells(F.Grid2, 1).StartsWith("2|2019-04-11|R12|01|推幣機|200|550|350|"), "grid: " & Cells(F.Grid2, 1))
    End Sub

    Sub ReportChangesDate()
        StoreMoney("2019-04-21", "21:10:00", "2019-04-21 22:00:00", "R21", "賽車", 100, 160)
        Dim F As report = OpenScreen(Menu.Button3, "report")
        SetRange(F, "2019-04-21", "2019-04-21")
        F.Button1.PerformClick()
        Wait()
        DoubleClickCell(F.Grid1, 0, 0)
        F.Button2.PerformClick()
        ' April has no 31st, so this date must be refused with msgdateerror and the stored vdate
        ' left at 04-21.
        F.edate.Text = "2019-04-31"
        F.Button3.PerformClick()
        Wait()
        Check(Messages.Contains(GetLanguage.GetLang("T", "msgdateerror")) AndAlso Db("select vdate from money where machno='R21'") = "2019-04-21", "bad date not refused")
        ' Messages is cleared so the second attempt's Count = 0 check sees only its own messages.
        Messages.Clear()
        F.Button2.PerformClick()
        F.edate.Text = "2019-04-22"
        F.Button3.PerformClick()
        Wait()
        Check(Messages.Count = 0 AndAlso Db("select vdate from money where machno='R21'") = "2019-04-22", "new date not stored: " & String.Join("|", Messages))
        ' After the move, both grids are reloaded with the new date and the same meters, 100 to
        ' 160 for 60 tokens.
        Check(Cells(F.Grid1, 0).StartsWith("2019-04-22|60|") AndAlso Cells(F.Grid2, 0).StartsWith("1|2019-04-22|R21|01|賽車|100|160|60|"), "reloaded rows: " & Cells(F.Grid2, 0))
    End Sub

    Sub ReportPushesFloor()
        ' The branch number from `system` is used as pl1no so the head-office rows belong to this
        ' branch.
        Dim Branch = Db("select brano from `system`")
        Db("insert into machcurr (machno,machser,machine,machid,machfl,bd1m4) values ('H01','01','賽車','IDH01','2F','0310')")
        StoreMoney("2019-04-25", "21:00:00", "2019-04-25 22:00:00", "H01", "賽車", 0, 100)
        StoreMoney("2019-04-26", "21:00:00", "2019-04-26 22:00:00", "H01", "賽車", 100, 200)
        For Each T In New String() {"be3", "be1"}
            ' Each head-office table gets two rows keyed by bh1lst 080425 and 080426, both on
            ' floor 1F with an empty range.
            Db("insert into intranet2." & T & " (pl1no,bh1lst,bb1no,bb1id2,fe1no,bi1range) values (?,'080425','H01','01','1F',''),(?,'080426','H01','01','1F','')", Branch, Branch)
        Next
        Dim F As report = OpenScreen(Menu.Button3, "report")
        F.Button5.PerformClick()
        Check(F.emach.Visible, "floor panel not shown")
        F.xyy.Text = "2019" : F.xmm.Text = "4" : F.xdd.Text = "25"
        F.machno.Text = "H01" : F.machser.Text = "01"
        ' Button8 looks up machine H01-01 in machcurr and fills the name, id, floor and range from
        ' it.
        F.Button8.PerformClick()
        Check(F.machine.Text = "賽車" AndAlso F.machid.Text = "IDH01" AndAlso F.flno.Text = "2F" AndAlso F.frto.Text = "0310", "machine not looked up")
        F.Button6.PerformClick()
        Wait()
        Check(Messages.Contains(GetLanguage.GetLang("T", "msgdone")), "not done: " & String.Join("|", Messages))
        ' Only the 04-25 money row takes floor 2F and range 0310. The 04-26 row must stay as
        ' stored.
        Check(Db("select group_concat(concat(vdate,machfl,bi1range) order by vdate) from money where machno='H01'") = "2019-04-252F0310,2019-04-26A", "money rows")
        For Each T In New String() {"be3", "be1"}
            ' Likewise, in be3 and be1 only the 080425 row changes to 2F and 0310, while the
            ' 080426 row keeps 1F.
            Check(Db("select group_concat(concat(bh1lst,fe1no,bi1range) order by bh1lst) from intranet2." & T & " where bb1no='H01'") = "0804252F0310,0804261F", T & " rows")
        Next
    End Sub

    Sub MonReportTotals()
        StoreCoin("coinin", "3", "2019-05-02", "22:00:00", "M01", "賽車", 0, 800, "monA")
        StoreCoin("coinin", "3", "2019-05-03", "11:00:00", "M01", "賽車", 0, -300, "monA")
        StoreCoin("coinin", "3", "2019-05-03", "22:00:00", "M02", "推幣機", 1, 0, "monA")
        StoreCoin("coinin", "3", "2019-05-03", "22:00:00", "M03", "金幣機", 5, 0, "monA", "*")
        ' This kindno 1 counter row and the gold M03 row must not appear, so only M01 and M02 are
        ' listed.
        StoreCoin("coinin", "1", "2019-05-03", "22:00:00", "001", "兌幣櫃台", 7, 0, "monA")
        Dim F As monreport = OpenScreen(Menu.Button6, "monreport")
        SetRange(F, "2019-05-01", "2019-05-04")
        F.Button1.PerformClick()
        Wait()
        ' One box counts as 1000 tokens: M02, with 1 box and 0 tokens, shows 1000. M01 nets 800 -
        ' 300 = 500, and the total is 500 + 1000 = 1500.
        Check(F.Grid1.Rows.Count = 2 AndAlso Cells(F.Grid1, FindRow(F.Grid1, "M01|")) = "M01|賽車|800|500|銀幣" AndAlso Cells(F.Grid1, FindRow(F.Grid1, "M02|")) = "M02|推幣機|1000|1000|銀幣", "machine rows")
        Check(F.total.Text = "1500", "total: " & F.total.Text)
        DoubleClickCell(F.Grid1, FindRow(F.Grid1, "M01|"), 0)
        ' Grid2 lists M01's days with each day's tokens and a running sum: 800, then 800 - 300 =
        ' 500.
        Check(F.Grid2.Rows.Count = 2 AndAlso Cells(F.Grid2, 0) = "2019-05-02|M01-01||800|800|IDM01" AndAlso Cells(F.Grid2, 1) = "2019-05-03|M01-01||-300|500|IDM01", "days: " & Cells(F.Grid2, 0))
    End Sub

    ''' <summary>Stores one day's transfer totals (transfercoin) in boxes and loose tokens.</summary>
    Sub StoreTransfer(ByVal Vdate As String, ByVal Columns As String, ByVal ParamArray Values() As Object)
        ' One "?" is made per value, so Columns must name exactly as many columns as Values holds.
        ' vdate and overtime are spliced into the SQL text, and userid is fixed as payU.
        Dim Marks = String.Join(",", Values.Select(Function(V) "?"))
        Db("insert into transfercoin (vdate,overtime,userid," & Columns & ") values ('" & Vdate & "','" & Vdate & " 23:00:00','payU'," & Marks & ")", Values)
    End Sub

    Sub CoinPayoutSheet()
        ' The May closing stock of 10 boxes and 500 tokens is read as the opening stock for June.
        Db("insert into coinsave (kindcoin,tdate,coinbox,coinqty,ban) values ('','201905',10,500,'')")
        StoreTransfer("2019-06-03", "bcoinin,ccoinin,bboothout,cboothin,ctrueout,cmachin", 2, 300, 1, 200, 800, 2300)
        StoreTransfer("2019-06-04", "catmout,cfreeout,closs", 400, 100, 50)
        StoreMoney("2019-06-04", "21:00:00", "2019-06-04 22:00:00", "P01", "賽車", 0, 40, "", 1)
        StoreCoin("coinin", "7", "2019-06-04", "21:00:00", "A01", "ATM兌幣機", 0, 600, "atmP")
        Dim F As coinpayout = OpenScreen(Menu.Button14, "coinpayout")
        ' Print stays disabled until a query has filled the sheet.
        Check(Not F.Button3.Enabled, "print enabled before a query")
        F.byy.Text = "2019" : F.bmm.Text = "6"
        F.Button1.PerformClick()
        Wait()
        Check(F.btotal.Text = "10" AndAlso F.ctotal.Text = "500", "opening stock")
        ' The second day starts from 12 boxes and 0 tokens (12000) and subtracts catmout 400,
        ' cfreeout 100 and closs 50. It ends at 11450, shown as 11 boxes and 450 tokens.
        Check(F.Paycoin.Rows.Count = 3 AndAlso Cells(F.Paycoin, 0) = "2019-06-03|2|300|0|1000|200|800|0|0|0|0|2300|0|12|0|payU|營業" AndAlso Cells(F.Paycoin, 1) = "2019-06-04|0|0|0|0|0|0|400|0|100|0|0|50|11|450|payU|營業", "days: " & Cells(F.Paycoin, 0) & " / " & Cells(F.Paycoin, 1))
        Check(Cells(F.Paycoin, 2).StartsWith("合計|2|300|0|1000|200|800|400|0|100|0|2300|50|"), "total row: " & Cells(F.Paycoin, 2))
        ' The last day's balance becomes the June closing stock and is written to coinsave for
        ' 201906 with an empty ban.
        Check(F.tbtotal.Text = "11" AndAlso F.tctotal.Text = "450" AndAlso Db("select concat(coinbox,'/',coinqty,'/',ban) from coinsave where tdate='201906' and kindcoin=''") = "11/450/", "closing stock")
        ' iscash 40 comes from the cash collection of P01, whose meters run from 0 to 40.
        Check(F.money.Text = "2300" AndAlso F.booth.Text = "800" AndAlso F.atm.Text = "400" AndAlso F.iscash.Text = "40" AndAlso F.turnover.Text = "3000", "month figures: " & F.turnover.Text)
        Dim Pdf = PrintSheet(F.Button3)
        Check(Pdf.Contains("2019-06-03") AndAlso Pdf.Contains("2300") AndAlso Pdf.Contains("本月代幣流失") AndAlso Pdf.Contains("950"), "print: " & Pdf)
    End Sub

    Sub CoinPayoutForcedStock()
        StoreTransfer("2019-12-02", "bcoinin", 1)
        Dim F As coinpayout = OpenScreen(Menu.Button14, "coinpayout")
        F.byy.Text = "2019" : F.bmm.Text = "12"
        ' A closing stock typed by hand and saved with Button2 after a Yes answer is stored with
        ' ban '*'.
        F.tbtotal.Text = "7" : F.tctotal.Text = "77"
        Answer(DialogResult.Yes)
        F.Button2.PerformClick()
        Wait()
        Check(Messages.Contains("存檔完成") AndAlso Db("select concat(coinbox,'/',coinqty,'/',ban) from coinsave where tdate='201912' and kindcoin=''") = "7/77/*", "forced stock not stored")
        ' Querying again must keep 7 and 77, both on screen and in coinsave, rather than recompute
        ' the closing stock from the month's rows.
        F.Button1.PerformClick()
        Wait()
        Check(F.tbtotal.Text = "7" AndAlso F.tctotal.Text = "77" AndAlso Db("select concat(coinbox,'/',coinqty) from coinsave where tdate='201912' and kindcoin=''") = "7/77", "forced stock recomputed: " & F.tbtotal.Text & "/" & F.tctotal.Text)
    End Sub

    Sub TopListRanks()
        StoreCoin("coinin", "3", "2019-07-02", "22:00:00", "T01", "賽車", 1, 300, "topA")
        StoreCoin("coinin", "3", "2019-07-03", "22:00:00", "T02", "推幣機", 2, 500, "topA")
        StoreCoin("coinin", "3", "2019-07-04", "11:00:00", "T01", "賽車", 0, -200, "topA")
        StoreCoin("coinin", "3", "2019-07-04", "22:00:00", "T03", "金幣機", 9, 0, "topA", "*")
        StoreMoney("2019-07-05", "21:00:00", "2019-07-05 22:00:00", "T01", "賽車", 0, 90, "", 1)
        ' One meter reading for T01 with five line values feeds the meter grid GRID2.
        Db("insert into meterlist (vdate,vtime,machno,machine,line1,line2,line3,line4,line5) values ('2019-07-02','2019-07-02 21:00:00','T01','賽車',500,120,30,10,7)")
        Dim F As toplist = OpenScreen(Menu.Button19, "toplist")
        F.byy.Text = "2019" : F.bmm.Text = "7"
        F.Button1.PerformClick()
        Wait()
        ' Machines are ranked by tokens, with one box as 1000. T02 is first with 2 × 1000 + 500 =
        ' 2500, and T01 second with 1300 - 200 = 1100. Gold T03 is left out, and the total is
        ' 3600.
        Check(F.Grid1.Rows.Count = 2 AndAlso Cells(F.Grid1, 0) = "T02|推幣機|2500|銀幣" AndAlso Cells(F.Grid1, 1) = "T01|賽車|1100|銀幣", "ranking: " & Cells(F.Grid1, 0))
        ' cash 90 is the cash collection of T01 on 07-05.
        Check(F.total.Text = "3600" AndAlso F.cash.Text = "90", "totals: " & F.total.Text & "/" & F.cash.Text)
        Check(F.GRID2.Rows.Count = 1 AndAlso Cells(F.GRID2, 0) = "T01|賽車|400|7|500|120|30|10" AndAlso F.TextBox1.Text = "400", "meters")
        F.Button2.PerformClick()
        Wait()
        ' The daily view lists only 07-02 with 1300 and 07-03 with 2500, and turnover is their
        ' sum, 3800.
        Check(F.Grid1.Rows.Count = 2 AndAlso Cells(F.Grid1, 0) = "2019-07-02||1300|銀幣" AndAlso Cells(F.Grid1, 1) = "2019-07-03||2500|銀幣" AndAlso F.turnover.Text = "3800", "daily: " & Cells(F.Grid1, 0))
        Dim Branch = Db("select brano from `system`")
        ' Of these head-office rows, the one with bh1lst 080801 and the one from branch X99 must
        ' not count.
        Db("insert into intranet2.be3 (pl1no,bh1lst,bb1no,be1qty) values (?,'080702','T01',1000),(?,'080715','T02',2400),(?,'080801','T01',77),('X99','080702','T01',55)", Branch, Branch, Branch)
        F.Button3.PerformClick()
        Wait()
        ' The head-office total is 1000 + 2400 = 3400.
        Check(F.TextBox2.Text = "3400", "head office total: " & F.TextBox2.Text & " " & String.Join("|", Messages))
    End Sub

    Sub MachReportLists()
        StoreCoin("coinout", "3", "2019-08-02", "10:00:00", "K01", "賽車", 1, 20, "lendA")
        StoreCoin("coinout", "3", "2019-08-02", "20:00:00", "K02", "推幣機", 0, 30, "lendB")
        StoreCoin("coinout", "3", "2019-08-03", "10:30:00", "K03", "金幣機", 0, 40, "lendGold", "*")
        StoreCoin("coinin", "3", "2019-08-03", "22:00:00", "K01", "賽車", 0, 500, "backA")
        Dim F As machreport = OpenScreen(Menu.Button18, "machreport")
        Check(Not F.Button2.Enabled, "print enabled before a query")
        SetRange(F, "2019-08-01", "2019-08-05")
        ' The 09:00 to 12:00 window applies within each day of the range. K01 at 10:00 is listed
        ' and K02 at 20:00 is not, while K03 is gold.
        F.bhh.Text = "9" : F.bmin.Text = "0" : F.ehh.Text = "12" : F.emin.Text = "0"
        F.Button1.PerformClick()
        Wait()
        Check(F.Grid1.Rows.Count = 1 AndAlso Cells(F.Grid1, 0) = "2019-08-02|K01|01|賽車|1|20|lendA|2019-08-02 10:00:00|2019-08-02 23:00:00|3銀幣|0", "lending: " & Cells(F.Grid1, 0))
        Check(F.boxtotal.Text = "1" AndAlso F.qtytotal.Text = "20", "lending totals")
        ' The K01 return at 22:00 is listed although it lies outside the window, so the window
        ' filters only the lending rows.
        Check(F.Grid2.Rows.Count = 1 AndAlso Cells(F.Grid2, 0).StartsWith("2019-08-03|K01|賽車|0|500|backA|") AndAlso F.xboxtotal.Text = "0" AndAlso F.xqtytotal.Text = "500", "returns")
        Dim Pdf = PrintSheet(F.Button2)
        ' lendB falls outside the window, so it must be absent from the print.
        Check(Pdf.Contains("K01-01") AndAlso Pdf.Contains("lendA") AndAlso Not Pdf.Contains("lendB"), "print: " & Pdf)
    End Sub

    Sub MachReportCorrects()
        StoreCoin("coinout", "3", "2019-08-12", "10:00:00", "K11", "賽車", 0, 20, "lendC")
        StoreCoin("coinout", "3", "2019-08-12", "10:05:00", "K12", "推幣機", 0, 30, "lendD")
        Dim F As machreport = OpenScreen(Menu.Button18, "machreport")
        SetRange(F, "2019-08-12", "2019-08-12")
        F.Button1.PerformClick()
        Wait()
        ' Column 5 is the token count of the lending row.
        DoubleClickCell(F.Grid1, FindRow(F.Grid1, "2019-08-12|K11|"), 5)
        EnterValue(F.TextBox1, "25")
        ' The new count is stored with editok 1 and the editing user.
        Check(Db("select concat(coinqty,'/',editok,'/',userid) from coinout where machno='K11'") = "25/1/supervisor", "correction not stored")
        Check(Db("select concat(coinqty,'/',editok) from coinout where machno='K12'") = "30/0", "other row changed")
    End Sub

    Sub AtmTotalReportSums()
        StoreCoin("coinout", "2", "2019-09-03", "10:00:00", "A01", "ATM兌幣機", 2, 0, "atmR")
        StoreCoin("coinin", "2", "2019-09-04", "10:00:00", "A01", "ATM兌幣機", 0, 300, "atmR")
        StoreCoin("coinin", "7", "2019-09-04", "22:00:00", "A01", "ATM兌幣機", 1, 200, "atmR")
        StoreCoin("coinout", "2", "2019-09-04", "11:00:00", "A01", "ATM兌幣機", 4, 0, "atmGold", "*")
        Dim F As atmtotalreport = OpenScreen(Menu.Button32, "atmtotalreport")
        SetRange(F, "2019-09-01", "2019-09-05")
        F.Button1.PerformClick()
        Wait()
        Check(F.Grid1.Rows.Count = 4, "rows: " & F.Grid1.Rows.Count)
        ' Each box counts as 1000 tokens, so the 2-box refill shows 2000 in and 2000 net. Kind 7
        ' rows are collections, so 1 box and 200 tokens show as 1200.
        Check(Cells(F.Grid1, 0) = "2019-09-03|2000|0|2000|0|2000|atmR|2營業", "refill row: " & Cells(F.Grid1, 0))
        FindRow(F.Grid1, "2019-09-04|0|300|-300|0|-300|atmR|2營業")
        FindRow(F.Grid1, "2019-09-04|0|0|0|1200|-1200|atmR|7營業")
        ' The totals are 2000 refilled and 300 returned, for a net of 2000 - 300 = 1700. With 1200
        ' collected, the difference is 500 and 1200 / 1700 = 70.59%. The gold refill of atmGold is
        ' left out.
        Check(Cells(F.Grid1, 3) = "合計|2000|300|1700|1200|500||70.59%", "totals: " & Cells(F.Grid1, 3))
    End Sub

    Sub CoinInOutLedger()
        Db("insert into coinsave (kindcoin,tdate,coinbox,coinqty,ban) values ('','201909',5,200,'')")
        StoreTransfer("2019-10-01", "bcoinin,ccoinin,cboothout", 1, 100, 300)
        StoreCoin("coinout", "1", "2019-10-02", "10:00:00", "001", "兌幣櫃台", 0, 250, "ledA")
        StoreCoin("coinin", "1", "2019-10-03", "10:00:00", "001", "兌幣櫃台", 0, 50, "ledB")
        StoreCoin("coinin", "3", "2019-10-03", "22:00:00", "L01", "賽車", 0, 400, "ledC")
        Dim F As coininout = OpenScreen(Menu.Button36, "coininout")
        ' Day 40 is out of range, so the query must be refused.
        F.bdd.Text = "40"
        F.Button1.PerformClick()
        Wait()
        Check(Messages.Contains("日期有誤"), "bad date not refused")
        SetRange(F, "2019-10-02", "2019-10-03")
        F.Button1.PerformClick()
        Wait()
        ' The opening stock is the September closing of 5 × 1000 + 200 = 5200, plus 10-01's
        ' transfers of 1 × 1000 + 100 - 300 = 800. That gives 6000 as of 2019-10-01.
        Check(F.TextBox1.Text = "2019-10-01" AndAlso F.TextBox2.Text = "6000", "opening stock: " & F.TextBox1.Text & " " & F.TextBox2.Text)
        ' The counter draw of 250 is entered as -250, so the balance runs 6000 - 250 = 5750.
        Check(F.Grid1.Rows.Count = 3 AndAlso Cells(F.Grid1, 0) = "2019-10-02|001-01|兌幣櫃台|0|-250|5750|ledA|2019-10-02 10:00:00|櫃台領幣", "first row: " & Cells(F.Grid1, 0))
        FindRow(F.Grid1, "2019-10-03|001-01|兌幣櫃台|0|50|")
        FindRow(F.Grid1, "2019-10-03||開箱小計|0|400|")
        ' The return of 50 and the collection of 400 bring the balance to 5750 + 50 + 400 = 6200.
        Check(F.Grid1.Rows(2).Cells(5).Value = 6200, "closing balance: " & Cells(F.Grid1, 2))
    End Sub

    Sub EditListShowsEdited()
        StoreMoney("2019-11-02", "21:00:00", "2019-11-02 22:00:00", "E01", "賽車", 100, 180, "", 0, "", 1, "fixer")
        StoreMoney("2019-11-02", "21:01:00", "2019-11-02 22:00:00", "E02", "推幣機", 100, 150)
        StoreMoney("2019-11-03", "21:00:00", "", "E03", "彈珠台", 100, 120, "", 0, "", 1, "fixer")
        ' editlist is opened straight from its menu button, with no Login step.
        Menu.Button40.PerformClick()
        Wait()
        Dim F As editlist = OpenForm("editlist")
        Check(F IsNot Nothing, "editlist not opened")
        SetRange(F, "2019-11-01", "2019-11-05")
        F.Button1.PerformClick()
        Wait()
        ' Only E01 is expected. E02 has editok 0, and E03 is edited but stored with an empty
        ' overtime, so neither is listed.
        Check(F.Grid2.Rows.Count = 1 AndAlso Cells(F.Grid2, 0).StartsWith("代幣|2019-11-02|E01|01|賽車|100|180|80|2019-11-02 21:00:00|IDE01|1|0|5||fixer||"), "edited rows: " & If(F.Grid2.Rows.Count > 0, Cells(F.Grid2, 0), ""))
    End Sub
End Module
