''' <summary>
''' Meter readings: money, dmoney, cashmoney, machcash and handtnmy, with the coin counter stand-in
''' (stubs/counter) on COM6 (tncomport) and COM7 (tnbcomport).
''' </summary>
Module MeterTests
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("meter money: counter 1350 after 1200 stores 150", AddressOf MoneyReadsCounter))
        Tests.Add(New KeyValuePair(Of String, Action)("meter money: a reading equal to the last is refused", AddressOf MoneySameMeterRefused))
        Tests.Add(New KeyValuePair(Of String, Action)("meter money: a missing machine number is refused", AddressOf MoneyMissingMachineRefused))
        Tests.Add(New KeyValuePair(Of String, Action)("meter money: the counter is zeroed at start", AddressOf MoneyZeroesCounter))
        Tests.Add(New KeyValuePair(Of String, Action)("meter money: an earlier business date is stored", AddressOf MoneyEarlierDate))
        Tests.Add(New KeyValuePair(Of String, Action)("meter money: a grid machine number is corrected", AddressOf MoneyCorrectsMachine))
        Tests.Add(New KeyValuePair(Of String, Action)("meter dmoney: counter B reading stored with coinno B", AddressOf DmoneyReadsCounterB))
        Tests.Add(New KeyValuePair(Of String, Action)("meter cashmoney: counter step in coins of 1 over price 5", AddressOf CashmoneyReadsCounter))
        Tests.Add(New KeyValuePair(Of String, Action)("meter cashmoney: a grid serial number is corrected", AddressOf CashmoneyCorrectsSerial))
        Tests.Add(New KeyValuePair(Of String, Action)("meter cashmoney: a grid machine number corrected from the keypad", AddressOf CashmoneyKeypadCorrectsMachine))
        Tests.Add(New KeyValuePair(Of String, Action)("meter machcash: typed meter of a gift-system machine", AddressOf MachcashSavesGiftMachine))
        Tests.Add(New KeyValuePair(Of String, Action)("meter handtnmy: hand-entered meter saved by Enter", AddressOf HandtnmySavesMeter))
    End Sub

    ''' <summary>
    ''' The counter is driven through a file named COM6.count or COM7.count in the program's start
    ''' folder; port 7 serves the B side of dmoney.
    ''' </summary>
    Sub SetCounter(ByVal Port As Integer, ByVal Value As Integer)
        IO.File.WriteAllText(IO.Path.Combine(Application.StartupPath, "COM" & Port & ".count"), Value.ToString)
    End Sub

    ''' <summary>
    ''' Trim removes any line ending, so a reset counter compares equal to "0".
    ''' </summary>
    Function Counter(ByVal Port As Integer) As String
        Return IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "COM" & Port & ".count")).Trim
    End Function

    ''' <summary>A fresh start: no open readings, the machines M1/01 and M2/02 in machcurr.</summary>
    Sub Fresh()
        ' Deleting open readings (empty overtime) gives each screen an empty grid; machine '12' is
        ' cleared here because the keypad test adds it.
        Db("delete from money where overtime=''")
        Db("delete from machcurr where machno in ('M1','M2','12')")
        ' unpri is the price per coin: M1 at 5 gives cashmoney's 20 / 5 = 4, and M2 at 10 shows up
        ' as handtnmy's 10.00.
        Db("insert into machcurr (machno,machine,machid,machser,machfl,unpri) values ('M1','Racing','ID-M1','01','2F',5)")
        Db("insert into machcurr (machno,machine,machid,machser,machfl,unpri) values ('M2','Pusher','ID-M2','02','3F',10)")
        ' A nonzero counter at opening makes money ask about zeroing it (see MoneyZeroesCounter),
        ' so both counters start at 0.
        SetCounter(6, 0)
        SetCounter(7, 0)
    End Sub

    ''' <summary>Stores an open reading of machine M1 ending at Meter, as an earlier reading would.</summary>
    Sub StoreReading(ByVal Meter As Integer, ByVal Cash As String, ByVal Ban As String)
        ' The ? markers bind in order to the values given; vtime five minutes back keeps this
        ' reading earlier than the one the test makes, and cash and ban decide which screen treats
        ' it as its own.
        Db("insert into money (vdate,vtime,machno,machine,endmeter,coinqty,machid,machser,cash,ban) values (?,?,'M1','Racing',?,?,'ID-M1','01',?,?)", Today.ToString("yyyy-MM-dd"), Now.AddMinutes(-5).ToString("yyyy-MM-dd HH:mm:ss"), Meter, Meter, Cash, Ban)
    End Sub

    ''' <summary>Picks a machine by typing its number and serial, each with Enter.</summary>
    Sub PickMachine(ByVal F As Form, ByVal No As String, ByVal Ser As String, Optional ByVal Side As String = "")
        ' Find searches nested controls; Side "b" picks machnob and machserb, while the default
        ' serial box is named machserno.
        Dim NoBox As TextBox = F.Controls.Find("machno" & Side, True)(0)
        Dim SerBox As TextBox = F.Controls.Find(If(Side = "", "machserno", "machser" & Side), True)(0)
        NoBox.Text = No
        Press(NoBox, ChrW(13))
        SerBox.Text = Ser
        Press(SerBox, ChrW(13))
    End Sub

    ''' <summary>Leaves a screen that only closes through its own exit button.</summary>
    Sub Quit(ByVal F As Form)
        ' Does nothing for a screen that never opened or has already closed; the queued Yes
        ' answers the exit confirmation.
        If F Is Nothing OrElse Not F.Visible Then Exit Sub
        Answer(DialogResult.Yes)
        CType(F.Controls.Find("CloseX", True)(0), Button).PerformClick()
        Wait()
    End Sub

    Sub MoneyReadsCounter()
        Fresh()
        StoreReading(1200, "0", "0")
        Login(Menu.Button2, "supervisor", "1127")
        Dim F As money = OpenForm("money")
        Try
            ' The previous meter is the stored reading's endmeter.
            Check(F.premeter.Text = "1200", "premeter: " & F.premeter.Text)
            ' The counter is set after the screen opens, so no zeroing question is asked.
            SetCounter(6, 1350)
            PickMachine(F, "M1", "01")
            F.Button2.PerformClick()
            Wait()
            ' 1350 − 1200 = 150 coins; machid, machine and machfl come from machcurr, and userid
            ' is the name typed at login.
            Check(Db("select concat(begmeter,'/',endmeter,'/',coinqty,'/',machid,'/',machine,'/',machfl,'/',userid) from money where overtime='' and endmeter=1350 and cash=0 and ban=0") = "1200/1350/150/ID-M1/Racing/2F/supervisor", "row: " & Convert.ToString(Db("select concat(begmeter,'/',endmeter,'/',coinqty,'/',machid,'/',machine,'/',machfl,'/',userid) from money where endmeter=1350")))
            ' Cell 5 holds the end meter and cell 6 the coin count; premeter moves to 1350 for the
            ' next reading.
            Check(F.Grid1.Rows(0).Cells(5).Value = 1350 AndAlso F.Grid1.Rows(0).Cells(6).Value = 150 AndAlso F.premeter.Text = "1350", "grid/premeter not updated")
        Finally
            Quit(F)
        End Try
    End Sub

    Sub MoneySameMeterRefused()
        Fresh()
        StoreReading(1350, "0", "0")
        SetCounter(6, 1350)
        Login(Menu.Button2, "supervisor", "1127")
        Dim F As money = OpenForm("money")
        Try
            PickMachine(F, "M1", "01")
            F.Button2.PerformClick()
            Wait()
            ' The expected text is looked up through GetLanguage for 'T', so the check follows the
            ' language table, not fixed text.
            Check(Messages.Contains(GetLanguage.GetLang("T", "msgsamemeter")), "no same-meter message")
            Check(Db("select count(*) from money where overtime=''") = 1, "a row was stored")
        Finally
            Quit(F)
        End Try
    End Sub

    Sub MoneyMissingMachineRefused()
        Fresh()
        StoreReading(1200, "0", "0")
        SetCounter(6, 1300)
        Login(Menu.Button2, "supervisor", "1127")
        Dim F As money = OpenForm("money")
        Try
            ' ZZ9 is not in machcurr, so the lookup fails and the machine stays empty; reading
            ' after that must be refused too.
            F.machno.Text = "ZZ9"
            Press(F.machno, ChrW(13))
            Check(Messages.Contains(GetLanguage.GetLang("T", "msgseekerror")), "unknown machine not refused")
            F.Button2.PerformClick()
            Wait()
            Check(Messages.Contains(GetLanguage.GetLang("T", "msgmacherror")), "reading without machine not refused")
            Check(Db("select count(*) from money where overtime=''") = 1, "a row was stored")
        Finally
            Quit(F)
        End Try
    End Sub

    Sub MoneyZeroesCounter()
        Fresh()
        SetCounter(6, 500)
        ' The zeroing question appears while the screen opens, so the Yes is queued before logging
        ' in.
        Answer(DialogResult.Yes)
        Login(Menu.Button2, "supervisor", "1127")
        Dim F As money = OpenForm("money")
        Try
            ' Exactly one message is expected: the zeroing question.
            Check(Messages.Count = 1, "zero question: " & String.Join(" | ", Messages))
            Check(Counter(6) = "0" AndAlso F.premeter.Text = "0", "counter " & Counter(6) & ", premeter " & F.premeter.Text)
        Finally
            Quit(F)
        End Try
    End Sub

    Sub MoneyEarlierDate()
        Fresh()
        StoreReading(100, "0", "0")
        SetCounter(6, 160)
        Login(Menu.Button2, "supervisor", "1127")
        Dim F As money = OpenForm("money")
        Try
            Dim Before = F.TNdate.Text
            ' vdatedown moves the business date back one day, and the stored vdate must follow the
            ' screen's date rather than today.
            F.vdatedown.PerformClick()
            Check(F.TNdate.Text = CDate(Before).AddDays(-1).ToString("yyyy-MM-dd"), "date: " & F.TNdate.Text)
            PickMachine(F, "M1", "01")
            F.Button2.PerformClick()
            Wait()
            Check(Db("select vdate from money where overtime='' and endmeter=160") = F.TNdate.Text, "vdate not the chosen date")
        Finally
            Quit(F)
        End Try
    End Sub

    Sub MoneyCorrectsMachine()
        Fresh()
        StoreReading(300, "0", "0")
        Login(Menu.Button2, "supervisor", "1127")
        Dim F As money = OpenForm("money")
        Try
            ' Column 2 is the machine number; double-clicking it should bring up TextBox1 for the
            ' correction.
            DoubleClickCell(F.Grid1, 0, 2)
            Check(F.TextBox1.Visible, "correction box not shown")
            F.TextBox1.Text = "M2"
            Press(F.TextBox1, ChrW(13))
            ' Entering M2 must replace every machine field with M2's machcurr values, not just
            ' machno.
            Check(Db("select concat(machno,'/',machine,'/',machid,'/',machser,'/',machfl) from money where overtime='' and endmeter=300") = "M2/Pusher/ID-M2/02/3F", "row not corrected")
            Check(F.Grid1.Rows(0).Cells(3).Value = "Pusher" AndAlso Convert.ToString(F.Grid1.Rows(0).Cells(9).Value) = "0", "grid not corrected")
        Finally
            Quit(F)
        End Try
    End Sub

    Sub DmoneyReadsCounterB()
        Fresh()
        Login(Menu.Button38, "supervisor", "1127")
        Dim F As dmoney = OpenForm("dmoney")
        Try
            ' With no B readings stored, side B starts at 0.
            Check(F.CoinNOB.Enabled AndAlso F.premeterb.Text = "0", "side B not ready")
            SetCounter(7, 80)
            PickMachine(F, "M2", "02", "b")
            F.readb.PerformClick()
            Wait()
            ' begmeter is 0 because there is no earlier B reading, so 80 − 0 = 80 coins, stored
            ' with coinno B.
            Check(Db("select concat(begmeter,'/',endmeter,'/',coinqty,'/',machid) from money where overtime='' and coinno='B'") = "0/80/80/ID-M2", "row B not stored")
            ' A B reading goes to Grid2 only, leaving Grid1 empty.
            Check(F.Grid2.Rows.Count = 1 AndAlso F.Grid1.Rows.Count = 0 AndAlso F.premeterb.Text = "80", "grids/premeter")
        Finally
            Quit(F)
        End Try
    End Sub

    ''' <summary>cashmoney opens instead of machcash with language "E" and Yes to linking a counter.</summary>
    Function OpenCashmoney() As cashmoney
        ' Lang_X is 'E' only while the menu button runs, then reset to 'T' so later screens use
        ' 'T'.
        Menu.Lang_X = "E"
        Answer(DialogResult.Yes)
        Login(Menu.Button7, "supervisor", "1127")
        Menu.Lang_X = "T"
        Return OpenForm("cashmoney")
    End Function

    Sub CashmoneyReadsCounter()
        Fresh()
        Dim F = OpenCashmoney()
        Try
            Check(F IsNot Nothing AndAlso OpenForm("machcash") Is Nothing, "cashmoney not opened")
            SetCounter(6, 20)
            PickMachine(F, "M1", "01")
            F.Button2.PerformClick()
            Wait()
            ' M1's price is 5, so the step from 0 to 20 gives 4 coins, stored with cash 1.
            Check(Db("select concat(begmeter,'/',endmeter,'/',coinqty,'/',cash) from money where overtime='' and machno='M1'") = "0/20/4/1", "row not stored")
        Finally
            Quit(F)
        End Try
    End Sub

    Sub CashmoneyCorrectsSerial()
        Fresh()
        ' A second M1 entry with serial 02 and its own id and floor; correcting the serial must
        ' pick this entry's fields.
        Db("insert into machcurr (machno,machine,machid,machser,machfl) values ('M1','Racing','ID-M1B','02','4F')")
        StoreReading(40, "1", "0")
        Dim F = OpenCashmoney()
        Try
            DoubleClickCell(F.Grid1, 0, 4)
            Dim Box = F.TextBox1.Parent.RectangleToScreen(F.TextBox1.Bounds)
            ' The box must lie inside its parent, with its top-left corner on the grid's screen
            ' area.
            Check(F.TextBox1.Visible AndAlso F.TextBox1.Parent.ClientRectangle.Contains(F.TextBox1.Bounds) AndAlso F.Grid1.RectangleToScreen(F.Grid1.ClientRectangle).Contains(Box.Location), "correction box not shown over the grid")
            F.TextBox1.Text = "02"
            Press(F.TextBox1, ChrW(13))
            Check(Db("select concat(machser,'/',machid,'/',machfl) from money where overtime='' and endmeter=40") = "02/ID-M1B/4F", "row not corrected")
        Finally
            Db("delete from machcurr where machid='ID-M1B'")
            Quit(F)
        End Try
    End Sub

    Sub CashmoneyKeypadCorrectsMachine()
        Fresh()
        ' Machine 12 exists only for the keypad entry below.
        Db("insert into machcurr (machno,machine,machid,machser,machfl) values ('12','Twelve','ID-12','01','5F')")
        StoreReading(40, "1", "0")
        Dim F = OpenCashmoney()
        Try
            DoubleClickCell(F.Grid1, 0, 2)
            ' Button3 opens the keypad; tenkey1 and tenkey2 type "12", and chok confirms it.
            F.Button3.PerformClick()
            F.tenkey1.PerformClick()
            F.tenkey2.PerformClick()
            F.chok.PerformClick()
            Wait()
            Check(Db("select concat(machno,'/',machine) from money where overtime='' and endmeter=40") = "12/Twelve", "row not corrected")
            ' The grid must be enabled again once the keypad entry is done.
            Check(F.Grid1.Rows(0).Cells(2).Value = "12" AndAlso F.Grid1.Rows(0).Cells(3).Value = "Twelve" AndAlso F.Grid1.Enabled, "grid not corrected")
        Finally
            Quit(F)
        End Try
    End Sub

    Sub MachcashSavesGiftMachine()
        Fresh()
        ' Deleting first lets the test run again without a duplicate G7.
        Db("delete from wingift.MACHINE where machno='G7'")
        Db("insert into wingift.MACHINE (machno,machine) values ('G7','Gift Crane')")
        Login(Menu.Button7, "supervisor", "1127")
        Dim F As machcash = OpenForm("machcash")
        F.machno.Text = "G7"
        Press(F.machno, ChrW(13))
        ' A gift-system machine has no machcurr entry: its number becomes machid and its serial
        ' defaults to 01.
        Check(F.machine.Text = "Gift Crane" AndAlso F.machid.Text = "G7" AndAlso F.machser.Text = "01", "gift machine not taken")
        F.endmeter.Text = "250"
        Press(F.endmeter, ChrW(13))
        ' With no earlier reading, 250 − 0 = 250 coins, stored with cash 1.
        Check(Db("select concat(begmeter,'/',endmeter,'/',coinqty,'/',cash,'/',machine) from money where overtime='' and machno='G7'") = "0/250/250/1/Gift Crane", "row not stored")
        Check(F.Grid1.Rows.Count = 1, "grid not updated")
    End Sub

    Sub HandtnmySavesMeter()
        Fresh()
        ' ban '1' makes this the reading handtnmy shows as its previous meter.
        StoreReading(1000, "0", "1")
        Login(Menu.Button33, "supervisor", "1127")
        Dim F As handtnmy = OpenForm("handtnmy")
        Check(F.premeter.Text = "1000", "premeter: " & F.premeter.Text)
        PickMachine(F, "M2", "02")
        F.endmeter.Text = "1100"
        Press(F.endmeter, ChrW(13))
        ' 1100 − 1000 = 100 coins; ban is 1, and unpri is M2's 10.
        Check(Db("select concat(begmeter,'/',endmeter,'/',coinqty,'/',ban,'/',machid,'/',unpri) from money where overtime='' and endmeter=1100") = "1000/1100/100/1/ID-M2/10.00", "row not stored")
        ' Two grid rows: the stored reading and the new one.
        Check(F.Grid1.Rows.Count = 2 AndAlso F.premeter.Text = "1100", "grid/premeter not updated")
    End Sub
End Module
