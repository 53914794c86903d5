''' <summary>The day's close and the head office: transfer, checkbill, uploadmoney, newturnover.</summary>
Module DayEndTests
    ''' <summary>
    ''' Registers the day-end and head-office tests in the order they are listed.
    ''' </summary>
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("transfer: totals of the day's rows, handover saved and uploaded", AddressOf TransferSavesAndUploads))
        Tests.Add(New KeyValuePair(Of String, Action)("transfer: head office down keeps the handover, Button4 lists the audit", AddressOf TransferUploadErrorListsAudit))
        Tests.Add(New KeyValuePair(Of String, Action)("transfer: day list and sign-off sheet print", AddressOf TransferPrints))
        Tests.Add(New KeyValuePair(Of String, Action)("checkbill: snapshots appended and listed, ledger printed", AddressOf CheckbillSnapshotAndLedger))
        Tests.Add(New KeyValuePair(Of String, Action)("uploadmoney: a month re-posted to head office", AddressOf UploadmoneyRepostsMonth))
        Tests.Add(New KeyValuePair(Of String, Action)("newturnover: a week's machine totals uploaded", AddressOf NewturnoverUploadsWeek))
    End Sub

    ''' <summary>Stores the entry rows of one silver day: two box openings and a test-coin opening,
    ''' a counter draw and return, and a machine loan.</summary>
    Sub StoreDay(ByVal Day As String)
        ' Each of these six tables is cleared for the day first, so a test that runs again starts
        ' from the same rows and counts.
        For Each T In {"money", "coinin", "coinout", "transfercoin", "dailytransfer", "checkbill"}
            Db("delete from " & T & " where vdate=?", Day)
        Next
        Db("update `system` set usetime='2024-01-01'")
        ' The money insert is reused for each box opening; only the columns bound to '?' change,
        ' and the trailing cash value marks the test-coin opening.
        Dim Money = "insert into money (vdate,vtime,overtime,machno,machine,endmeter,coinqty,userid,machid,machser,machfl,cash) values (?,?,?,?,?,?,?,'u1',?,'01','A',?)"
        Db(Money, Day, Day & " 20:00:00", Day & " 21:00:00", "M01", "Racer", 9100, 2350, "ID01", 0)
        Db(Money, Day, Day & " 20:01:00", Day & " 21:00:00", "M02", "Crane", 5200, 1200, "ID02", 0)
        ' With cash 1 this opening of 100 coins is a test-coin row, so the day's coin in counts
        ' only 2350 + 1200 = 3550.
        Db(Money, Day, Day & " 20:02:00", Day & " 21:00:00", "M02", "Crane", 5300, 100, "ID02", 1)
        ' One column list serves both coinin and coinout; kindno 1 is the counter and kindno 3 the
        ' machine loan.
        Dim Move = " (vdate,vtime,kindno,kindcoin,machno,machine,machid,machser,machfl,coinbox,coinqty,userid) values (?,?,?,'',?,?,?,?,'A',?,?,'u1')"
        ' The counter draws 5 boxes with 0 loose coins; the expected totals in the tests read this
        ' as 5000 tokens.
        Db("insert into coinout" & Move, Day, Day & " 10:00:00", "1", "001", "兌幣櫃台", "", "", 5, 0)
        Db("insert into coinin" & Move, Day, Day & " 18:00:00", "1", "001", "兌幣櫃台", "", "", 1, 200)
        Db("insert into coinout" & Move, Day, Day & " 11:00:00", "3", "M01", "Racer", "ID01", "01", 0, 300)
    End Sub

    Function Brano() As String
        Return Trim(Db("select brano from `system`"))
    End Function

    ''' <summary>Opens the hand-over from the menu and computes the day.</summary>
    Function Compute(ByVal Day As String) As transfer
        Login(Menu.Button20, "supervisor", "1127")
        Dim F As transfer = OpenForm("transfer")
        Check(F IsNot Nothing, "transfer not opened")
        ' The day is split by position from yyyy-MM-dd: 2024-05-07 gives year 2024, month 05 and
        ' day 07.
        F.byy.Text = Mid(Day, 1, 4) : F.bmm.Text = Mid(Day, 6, 2) : F.bdd.Text = Mid(Day, 9, 2)
        F.Button1.PerformClick()
        Wait()
        Return F
    End Function

    Sub TransferSavesAndUploads()
        StoreDay("2024-05-07")
        Dim F = Compute("2024-05-07")
        ' In 2350+1200 (test coins apart), counter out 5000 less 1200 back, machine loan 300.
        Check(F.bcoinin.Text = "3" AndAlso F.ccoinin.Text = "550", "coin in: " & F.bcoinin.Text & "/" & F.ccoinin.Text)
        ' Counter net is the 5000 drawn less the 1 box plus 200 returned, 1200, which leaves 3800,
        ' shown as 3 thousands and 800.
        Check(F.btrueout.Text = "3" AndAlso F.ctrueout.Text = "800", "counter net: " & F.btrueout.Text & "/" & F.ctrueout.Text)
        Check(F.bmachout.Text = "0" AndAlso F.cmachout.Text = "300", "machine loan: " & F.bmachout.Text & "/" & F.cmachout.Text)
        ' The net is coin in less counter net less loan: 3550 - 3800 - 300 = -550.
        Check(F.bctotal.Text = "-550", "net: " & F.bctotal.Text)
        ' The net label must be at least as wide as its text needs, so that "-550" is shown in
        ' full.
        Check(F.bctotal.Width >= F.bctotal.PreferredWidth, "net cut off: " & F.bctotal.Width & " < " & F.bctotal.PreferredWidth)
        Answer(DialogResult.Yes)
        F.Button2.PerformClick()
        Wait()
        Check(Messages.Contains("是否確認交班結?"), "no confirmation asked")
        Check(Db("select concat(bcoinin,'/',ccoinin,'/',btrueout,'/',ctrueout,'/',ctotal,'/',userid) from transfercoin where vdate='2024-05-07' and kindcoin=''") = "3/550/3/800/-550/supervisor", "transfercoin")
        Check(Db("select count(*) from dailytransfer where vdate='2024-05-07' and ctotal=-550") = 1, "dailytransfer")
        ' After the hand-over every coinout row of the day must carry an overtime stamp, so none
        ' is left with an empty one.
        Check(Db("select count(*) from coinout where vdate='2024-05-07' and overtime=''") = 0, "coinout rows not stamped")
        Dim B = Brano()
        ' The three box openings, the test-coin one included, are posted in serial order as
        ' machine:type:quantity, with type 2 for the test coins.
        Check(Db("select group_concat(concat(bb1no,':',be1type,':',be1qty) order by bh1ser) from intranet2.be3 where pl1no=? and bh1lst='13050701'", B) = "M01:1:2350,M02:1:1200,M02:2:100", "be3 box openings")
        Check(Db("select sg1qty from intranet.sg1s where pl1no=? and sg1date='2024-05-07' and bb1no='M01'", B) = 300, "sg1s machine loan")
        ' Tokens out are posted under two codes, 5000 for the counter draw and 300 for the machine
        ' loan; tokens in under two codes, 3550 for the openings and 1200 for the counter return.
        Check(Db("select group_concat(concat(st2no,sg1qty2) order by st2no) from intranet.sg1 where pl1no=? and sg1date='2024-05-07'", B) = "M5000,O300", "sg1 tokens out")
        Check(Db("select group_concat(concat(st2no,sg2qty2) order by st2no) from intranet.sg2 where pl1no=? and sg2date='2024-05-07'", B) = "A3550,D1200", "sg2 tokens in")
        Check(Db("select sg7yn from intranet.sg7 where pl1no=? and sg7month='202405'", B) = "Y", "sg7 month flag")
    End Sub

    Sub TransferUploadErrorListsAudit()
        StoreDay("2024-05-08")
        ' The counter gets back 200 more than it drew: no box less, 200 tokens less.
        Db("update coinin set coinbox=5 where vdate='2024-05-08' and kindno='1'")
        ' Two audit snapshots of the day, 1100 and then 2000 tokens in, are what Button4 is
        ' expected to list.
        Db("insert into checkbill (vdate,overtime,kindcoin,bcoinin,ccoinin,btotal,ctotal,userid) values ('2024-05-08','2024-05-08 12:00:00','',1,100,1,100,'aud1'),('2024-05-08','2024-05-08 15:00:00','',2,0,2,0,'aud2')")
        Dim Saved = Menu.INtraNet2_Str
        Try
            ' The head office cannot be reached.
            Menu.INtraNet2_Str = Saved.Replace("127.0.0.1", "127.0.0.9")
            Dim F = Compute("2024-05-08")
            ' With 5 boxes and 200 back against 5000 drawn, the counter net is 5000 - 5200 = -200.
            Check(F.btrueout.Text = "0" AndAlso F.ctrueout.Text = "-200", "counter net: " & F.btrueout.Text & "/" & F.ctrueout.Text)
            Answer(DialogResult.Yes)
            F.Button2.PerformClick()
            Wait()
            Check(Messages.Exists(Function(M) M.Contains("(僅完成交班作業,資料未完全成功上傳請重新交班上傳)")), "no upload error shown")
            Check(Db("select count(*) from transfercoin where vdate='2024-05-08'") = 1, "handover not kept")
            ' After a failed upload the save button is expected to be disabled while Button4 stays
            ' enabled.
            Check(F.Button4.Enabled AndAlso Not F.Button2.Enabled, "Button4 not offered")
            F.Button4.PerformClick()
            Wait()
            Check(F.dailylist.Visible AndAlso F.Paycoin.Rows.Count = 2, "audit rows: " & F.Paycoin.Rows.Count)
            ' Each snapshot is shown as its change from the one before: 1100 tokens in, then 900 more.
            Check(F.Paycoin.Rows(0).Cells(15).Value = "aud1" AndAlso F.Paycoin.Rows(1).Cells(1).Value = 0 AndAlso F.Paycoin.Rows(1).Cells(2).Value = 900, "audit differences")
        Finally
            ' The connection string is restored even when a check fails, so the tests that follow
            ' reach the head office again.
            Menu.INtraNet2_Str = Saved
        End Try
    End Sub

    ''' <summary>Clicks Button, prints from the preview window it opens and returns the PDF's text.</summary>
    Function PrintFromPreview(ByVal Button As Button, ByVal Preview As Form) As String
        ' Counting the PDF folder's files first lets WaitForPdf tell the new print from older
        ' ones.
        Dim Before = IO.Directory.GetFiles(PdfFolder).Length
        ' The timer ticks while the clicked button's preview window is open, and each tick checks
        ' whether that window is visible yet.
        Dim Printer As New Timer With {.Interval = 500}
        AddHandler Printer.Tick, Sub()
                                     If Not Preview.Visible Then Return
                                     Printer.Stop()
                                     ' The first Button placed directly on the preview form is
                                     ' taken as its print button, and the window is closed once it
                                     ' has been clicked.
                                     Preview.Controls.OfType(Of Button).First().PerformClick()
                                     Preview.Close()
                                 End Sub
        Printer.Start()
        Button.PerformClick()
        ' The timer is stopped again in case no preview was shown, so it cannot click in a later
        ' window.
        Printer.Stop()
        Return WaitForPdf(Before)
    End Function

    Sub TransferPrints()
        StoreDay("2024-05-09")
        Dim F = Compute("2024-05-09")
        Answer(DialogResult.Yes)
        F.Button2.PerformClick()
        Wait()
        F.Button7.PerformClick()
        Wait()
        Check(F.dailylist.Visible AndAlso F.Paycoin.Rows.Count = 1, "day list rows: " & F.Paycoin.Rows.Count)
        Dim Pdf = PrintFromPreview(F.Button8, F.sPrintPre)
        ' 3800 is the counter net of the stored day, and only the first eight letters of the user
        ' id are looked for.
        Check(Pdf.Contains("交班結帳") AndAlso Pdf.Contains("3800") AndAlso Pdf.Contains("supervis"), "day list print: " & Pdf)
        Pdf = PrintFromPreview(F.Button6, F.sPrintPre)
        Check(Pdf.Contains("2024-05-09"), "sign-off print: " & Pdf)
        ' A day without a hand-over opens with the carried stock, not with the later days'.
        F.bdd.Text = "06"
        F.Button7.PerformClick()
        Wait()
        Check(Val(F.Tday.Text) = Val(F.bsavetotal.Text) * 1000 + Val(F.csavetotal.Text), "opening stock: " & F.Tday.Text)
        ' Fifty more hand-overs of the day do not fit on one page: the list goes on to a second.
        For N = 1 To 50
            ' Each extra hand-over gets its own minute, 10:01 to 10:50, and its own user row1 to
            ' row50, so the last one can be found on the printout.
            Db("insert into dailytransfer (vdate,overtime,kindcoin,userid) values ('2024-05-09',?,'',?)", "2024-05-09 10:" & Format(N, "00") & ":00", "row" & N)
        Next
        F.bdd.Text = "09"
        F.Button7.PerformClick()
        Wait()
        Pdf = PrintFromPreview(F.Button8, F.sPrintPre)
        ' Pages are counted by splitting on form feeds, and the title must appear on exactly two
        ' of them.
        Check(Pdf.Contains("row50") AndAlso Pdf.Contains("supervis") AndAlso Pdf.Split(ChrW(12)).Count(Function(P) P.Contains("交班結帳")) = 2, "long day list print: " & Pdf)
    End Sub

    Sub CheckbillSnapshotAndLedger()
        StoreDay("2024-07-10")
        Login(Menu.Button37, "supervisor", "1127")
        Dim F As checkbill = OpenForm("checkbill")
        Check(F IsNot Nothing, "checkbill not opened")
        F.byy.Text = "2024" : F.bmm.Text = "07" : F.bdd.Text = "10"
        ' Button4 is pressed twice, with Button5 closing the list in between, so the day must get
        ' two snapshots but only one transfercoin row.
        F.Button4.PerformClick()
        Wait()
        F.Button5.PerformClick()
        Check(Not F.dailylist.Visible, "audit list not closed")
        F.Button4.PerformClick()
        Wait()
        Check(Db("select count(*) from checkbill where vdate='2024-07-10' and bcoinin=3 and ccoinin=550 and ctotal=-550") = 2, "snapshots not appended")
        Check(Db("select count(*) from transfercoin where vdate='2024-07-10'") = 1, "transfercoin not written")
        Check(F.dailylist.Visible AndAlso F.Paycoin.Rows.Count = 1, "audit rows: " & F.Paycoin.Rows.Count)
        ' The balance of the stored day is -550, and its listed row must show 0 in column 13.
        Check(F.nday.Text = "-550" AndAlso F.Paycoin.Rows(0).Cells(13).Value = 0, "balance: " & F.nday.Text)
        Dim Pdf = PrintFromPreview(F.Button8, F.sPrintPre)
        Check(Pdf.Contains("開箱合計") AndAlso Pdf.Contains("兌幣櫃台") AndAlso Pdf.Contains("機台借出"), "ledger print: " & Pdf)
    End Sub

    Sub UploadmoneyRepostsMonth()
        StoreDay("2024-06-03")
        StoreDay("2024-06-20")
        Dim B = Brano()
        ' A stray 77-coin loan in mid-June must be removed by the month's re-post, leaving only
        ' the two stored days' 300 each.
        Db("insert into intranet.sg1s (sg1date,pl1no,sg1qty) values ('2024-06-15',?,77)", B)
        Login(Menu.Button39, "supervisor", "1127")
        Check(Messages.Exists(Function(M) M.Contains("檔案不存在")), "no notice of the missing upload1.exe")
        Dim F As uploadmoney = OpenForm("uploadmoney")
        Check(F IsNot Nothing, "uploadmoney not opened")
        F.byy.Text = "2024" : F.bmm.Text = "6"
        ' Two Yes answers are queued, one for each question the month run asks before it starts.
        Answer(DialogResult.Yes, DialogResult.Yes)
        F.Button1.PerformClick()
        Wait()
        Check(Messages.Contains("結束"), "month not finished: " & String.Join("|", Messages))
        ' A hand-over row is expected for each of June's 30 days, not only for the two days that
        ' have entry rows.
        Check(Db("select count(*) from transfercoin where vdate like '2024-06%' and kindcoin=''") = 30, "not every day handed over")
        Check(Db("select ctotal from transfercoin where vdate='2024-06-20' and kindcoin=''") = -550, "day total")
        ' Each stored day has three box openings, so two days give 6 be3 rows.
        Check(Db("select count(*) from intranet2.be3 where pl1no=? and bh1lst in ('13060301','13062001')", B) = 6, "box openings not re-posted")
        Check(Db("select group_concat(sg1qty order by sg1date) from intranet.sg1s where pl1no=? and sg1date between '2024-06-01' and '2024-06-30'", B) = "300,300", "month not cleared and re-posted")
    End Sub

    Sub NewturnoverUploadsWeek()
        Dim B = Brano()
        Dim Year = Today.Year.ToString()
        Db("delete from intranet2.bd1 where pl1no=?", B)
        ' Both machines are entered for the current year, since the upload screen lists the head
        ' office's machines of that year.
        Db("insert into intranet2.bd1 (pl1no,bb1yyyy,bb1no,bb1id2,bb1id,fe1no,be1price,bd2wflag) values (?,?,'M01','01','ID01','A',5,'Y'),(?,?,'M02','01','ID02','A',10,'Y')", B, Year, B, Year)
        Db("delete from intranet.bb1")
        Db("delete from intranet.bd2")
        Db("insert into intranet.bb1 (bb1no,bb1name,bb1eng) values ('M01','賽車','Racer'),('M02','夾娃娃','Crane')")
        Db("insert into intranet.bd2 (bb1no,bd2hnum,su1name1,bb1fcost) values ('M01',3,'供應商',1500),('M02',1,'供應商',800)")
        Login(Menu.Button30, "supervisor", "1127")
        Dim F As newturnover = OpenForm("newturnover")
        Check(F IsNot Nothing, "newturnover not opened")
        F.Button5.PerformClick()
        Wait()
        Check(F.Grid2.Rows.Count = 2 AndAlso F.Grid2.Rows(0).Cells(3).Value = "賽車", "machines from head office")
        F.Grid1.CurrentCell = F.Grid1.Rows(0).Cells(0)
        ' Control.OnClick is protected, so it is called by reflection to raise the grid's Click as
        ' a mouse click would, choosing the first week.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.Grid1, {EventArgs.Empty})
        Dim Monday As String = F.begdate.Text
        Db("delete from coinin where vdate=?", Monday)
        ' The week's only takings are a machine loan of 2 boxes and 350 coins for M01, which the
        ' upload is expected to total as 2350.
        Db("insert into coinin (vdate,kindno,kindcoin,machno,machid,machser,coinbox,coinqty,userid) values (?,'3','','M01','ID01','01',2,350,'u1')", Monday)
        Answer(DialogResult.Yes)
        F.Button4.PerformClick()
        Wait()
        Check(Messages.Contains("是否要上傳?"), "no upload question")
        ' The uploaded row must carry the week's start and end dates from the form and the
        ' supplier name of machine M01.
        Check(Db("select concat(bb1no,'/',be1qty,'/',be1bdate,'/',be1edate,'/',su1name1) from intranet.be1w where pl1no=?", B) = "M01/2350/" & Monday & "/" & F.enddate.Text & "/供應商", "be1w row")
    End Sub
End Module
