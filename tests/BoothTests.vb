''' <summary>
''' The booth screens (boothout, boothin: coinout/coinin kindno 1) and the token changer screens
''' (atmout, atmin: kindno 2; atmmoney: coinin kindno 7).
''' </summary>
Module BoothTests
    ''' <summary>
    ''' Registers each booth and token-changer test as a name paired with its method, in the order
    ''' they are added here.
    ''' </summary>
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("boothout: draw saved to coinout kindno 1, open rows listed", AddressOf BoothOutSaves))
        Tests.Add(New KeyValuePair(Of String, Action)("boothout: packs corrected in the grid", AddressOf BoothOutCorrects))
        Tests.Add(New KeyValuePair(Of String, Action)("boothin: gold return saved to coinin kindno 1", AddressOf BoothInGold))
        Tests.Add(New KeyValuePair(Of String, Action)("boothin: date steps list that day's rows", AddressOf BoothInDateSteps))
        Tests.Add(New KeyValuePair(Of String, Action)("boothin English: booth list, blank booth not saved", AddressOf BoothInBoothList))
        Tests.Add(New KeyValuePair(Of String, Action)("atmout: refill of a machcurr machine saved to coinout kindno 2", AddressOf AtmOutSaves))
        Tests.Add(New KeyValuePair(Of String, Action)("atmout: unknown machine refused", AddressOf AtmOutUnknown))
        Tests.Add(New KeyValuePair(Of String, Action)("atmin: WINGIFT machine saved to coinin kindno 2", AddressOf AtmInWingift))
        Tests.Add(New KeyValuePair(Of String, Action)("atmin: serial corrected in the grid, date step", AddressOf AtmInCorrects))
        Tests.Add(New KeyValuePair(Of String, Action)("atmmoney: gold takings saved to coinin kindno 7", AddressOf AtmMoneyGold))
        Tests.Add(New KeyValuePair(Of String, Action)("atmmoney: bad date on the keypad refused", AddressOf AtmMoneyBadDate))
    End Sub

    Sub BoothOutSaves()
        ' The first login and opening is only to read the date the form starts on, so the rows
        ' stored below fall on the day it will list.
        Login(Menu.Button9, "supervisor", "1127")
        Dim Day = CType(OpenForm("boothout"), boothout).vdate.Text
        ' The screens are closed before the rows are stored and reopened afterwards, so the grid
        ' is filled from the database with both rows present.
        CloseScreens()
        Db("insert into coinout (kindno,kindcoin,vdate,vtime,overtime,machno,machine,coinbox,coinqty) values ('1','',?,'2000-01-01 08:00:00','','001','兌幣櫃台',9,11)", Day)
        ' This second draw carries an overtime stamp, unlike the one at 11 coins, so it stands for
        ' a closed row that the list must leave out.
        Db("insert into coinout (kindno,kindcoin,vdate,vtime,overtime,machno,machine,coinbox,coinqty) values ('1','',?,'2000-01-01 08:00:01','2000-01-01 09:00:00','001','兌幣櫃台',9,12)", Day)
        Login(Menu.Button9, "supervisor", "1127")
        Dim F As boothout = OpenForm("boothout")
        ' Column 4 of the grid holds the coin quantity; the values are read as strings so that
        ' both stored rows can be looked for by their text.
        Dim Qty = F.Grid1.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells(4).Value)).ToList()
        Check(Qty.Contains("11") AndAlso Not Qty.Contains("12"), "open rows: " & String.Join(",", Qty))
        F.coinbox.Text = "2" : F.coinqty.Text = "31"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select count(*) from coinout where kindno='1' and kindcoin='' and machno='001' and machine='兌幣櫃台' and coinbox=2 and coinqty=31 and vdate=? and userid='supervisor'", F.vdate.Text) = 1, "row not stored")
        ' A new draw is expected at the top of the grid, and the quantity box is expected to be
        ' emptied once it is saved.
        Check(F.Grid1.Rows(0).Cells(4).Value = 31 AndAlso F.coinqty.Text = "", "row not listed first")
    End Sub

    Sub BoothOutCorrects()
        Login(Menu.Button9, "supervisor", "1127")
        Dim F As boothout = OpenForm("boothout")
        F.coinbox.Text = "3" : F.coinqty.Text = "32"
        F.Button6.PerformClick()
        Wait()
        ' Double-clicking column 3, the packs column, is expected to show the floating editor
        ' TextBox1 over the cell.
        DoubleClickCell(F.Grid1, 0, 3)
        Check(F.TextBox1.Visible, "editor not shown")
        F.TextBox1.Text = "5"
        Press(F.TextBox1, Chr(13))
        ' The corrected row is found by the time in grid column 6, which must match the stored
        ' vtime, and its packs must now be 5 instead of 3.
        Check(Db("select coinbox from coinout where kindno='1' and coinqty=32 and vtime=?", F.Grid1.Rows(0).Cells(6).Value) = 5, "packs not corrected")
    End Sub

    Sub BoothInGold()
        Login(Menu.Button12, "supervisor", "1127")
        Dim F As boothin = OpenForm("boothin")
        ' A gold return is stored with kindcoin '*', which tells it apart from the silver rows
        ' stored with an empty kindcoin.
        Db("insert into coinin (kindno,kindcoin,vdate,vtime,overtime,machno,machine,coinbox,coinqty) values ('1','*',?,'2000-01-01 08:00:02','','001','兌幣櫃台',1,41)", F.vdate.Text)
        Answer(DialogResult.Yes)
        ' Button8 switches the screen to gold tokens; the Yes given just before is the answer to
        ' its confirmation.
        F.Button8.PerformClick()
        Wait()
        Check(F.Kind.Text = GetLanguage.GetLang("T", "goldtoken"), "kind not gold")
        Check(F.Grid1.Rows.Count = 1 AndAlso F.Grid1.Rows(0).Cells(4).Value = 41, "gold rows not listed")
        F.coinbox.Text = "1" : F.coinqty.Text = "42"
        ' On this screen Enter in the quantity box saves the row by itself, with no click on the
        ' save button.
        Press(F.coinqty, Chr(13))
        Check(Db("select count(*) from coinin where kindno='1' and kindcoin='*' and machno='001' and coinbox=1 and coinqty=42 and vdate=?", F.vdate.Text) = 1, "gold row not stored")
    End Sub

    Sub BoothInDateSteps()
        Login(Menu.Button12, "supervisor", "1127")
        Dim F As boothin = OpenForm("boothin")
        Dim Today = F.vdate.Text
        ' The stored row is dated one day before the form's date, so only the step back should
        ' list it; for example, 2024-05-08 gives 2024-05-07.
        Dim Before = CDate(Today).AddDays(-1).ToString("yyyy-MM-dd")
        Db("insert into coinin (kindno,kindcoin,vdate,vtime,overtime,machno,machine,coinbox,coinqty) values ('1','',?,'2000-01-01 08:00:03','','001','兌幣櫃台',1,51)", Before)
        F.vdatedown.PerformClick()
        Wait()
        Check(F.vdate.Text = Before AndAlso F.Grid1.Rows.Count = 1 AndAlso F.Grid1.Rows(0).Cells(4).Value = 51, "previous day: " & F.vdate.Text)
        F.vdateup.PerformClick()
        Wait()
        ' After stepping forward again, the row of quantity 51 from the day before must no longer
        ' be among the listed rows.
        Check(F.vdate.Text = Today AndAlso Not F.Grid1.Rows.Cast(Of DataGridViewRow).Any(Function(R) R.Cells(4).Value = 51), "next day: " & F.vdate.Text)
    End Sub

    Sub BoothInBoothList()
        ' The English interface is switched on only for this test and switched back to "T" in the
        ' Finally block, so a failed check cannot leave later tests in English.
        Menu.Lang_X = "E"
        Try
            Login(Menu.Button12, "supervisor", "1127")
            Dim F As boothin = OpenForm("boothin")
            Answer(DialogResult.Yes)
            F.Button8.PerformClick()
            F.Button5.PerformClick()
            Check(F.boothno.Visible, "booth list not shown")
            ' The check below expects list entry 2 to be booth A01, stored under the machine name
            ' Token Changer.
            F.boothno.SelectedIndex = 2
            F.coinqty.Text = "61"
            F.Button6.PerformClick()
            Wait()
            Check(Db("select count(*) from coinin where kindno='1' and kindcoin='*' and machno='A01' and machine='Token Changer' and coinqty=61") = 1, "booth A01 not stored")
            F.Button5.PerformClick()
            ' Entry 0 is the blank booth; saving with it must clear the code and store nothing, so
            ' no row with quantity 62 may exist.
            F.boothno.SelectedIndex = 0
            F.coinqty.Text = "62"
            F.Button6.PerformClick()
            Wait()
            Check(F.machno.Text = "" AndAlso Db("select count(*) from coinin where coinqty=62") = 0, "blank booth saved")
        Finally
            Menu.Lang_X = "T"
        End Try
    End Sub

    Sub AtmOutSaves()
        ' Machine 961 must be known in machcurr before the screen can look it up from its code.
        Db("insert into machcurr (machno,machine,machid,machfl,machser) values ('961','兌幣機961','ID961','2F','01')")
        Login(Menu.Button10, "supervisor", "1127")
        Dim F As atmout = OpenForm("atmout")
        F.machno.Text = "961"
        ' Enter in the code box looks the machine up, and Enter in the serial box then fills
        ' Label9 with the machine id and floor joined by '#'.
        Press(F.machno, Chr(13))
        Check(F.machine.Text = "兌幣機961", "machine not looked up")
        Press(F.machser, Chr(13))
        Check(F.Label9.Text = "ID961#2F", "serial not looked up: " & F.Label9.Text)
        F.coinbox.Text = "4" : F.coinqty.Text = "71"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select count(*) from coinout where kindno='2' and kindcoin='' and machno='961' and machine='兌幣機961' and machid='ID961' and machser='01' and machfl='2F' and coinbox=4 and coinqty=71 and vdate=?", F.vdate.Text) = 1, "row not stored")
        ' Column 10 of the grid holds the machine id, so the new refill is expected at the top of
        ' the list.
        Check(F.Grid1.Rows(0).Cells(10).Value = "ID961", "row not listed first")
    End Sub

    Sub AtmOutUnknown()
        Login(Menu.Button10, "supervisor", "1127")
        Dim F As atmout = OpenForm("atmout")
        F.machno.Text = "962"
        Press(F.machno, Chr(13))
        ' After the refusal message, a save with only a quantity filled in must not store a row.
        Check(Messages.Contains("無此機台代碼"), "unknown machine not refused")
        F.coinqty.Text = "72"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select count(*) from coinout where coinqty=72") = 0, "row of unknown machine stored")
    End Sub

    Sub AtmInWingift()
        ' This machine exists only in the wingift MACHINE table and not in machcurr, so the lookup
        ' has to fall back to that table.
        Db("insert into wingift.MACHINE (machno,machine) values ('963','禮品兌幣機')")
        Login(Menu.Button11, "supervisor", "1127")
        Dim F As atmin = OpenForm("atmin")
        F.machno.Text = "963"
        Press(F.machno, Chr(13))
        ' For such a machine the serial is expected to come out as 01; the stored row further down
        ' also uses the machine code as its id and 'A' as its floor.
        Check(F.machine.Text = "禮品兌幣機" AndAlso F.machser.Text = "01", "WINGIFT machine not looked up")
        F.coinbox.Text = "5" : F.coinqty.Text = "81"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select count(*) from coinin where kindno='2' and kindcoin='' and machno='963' and machine='禮品兌幣機' and machid='963' and machser='01' and machfl='A' and coinbox=5 and coinqty=81 and vdate=?", F.vdate.Text) = 1, "row not stored")
    End Sub

    Sub AtmInCorrects()
        ' The two rows for machine 964 differ in serial, id and floor, so a change of serial can
        ' be seen to take the id and floor of the matching row.
        Db("insert into machcurr (machno,machine,machid,machfl,machser) values ('964','兌幣機964','ID964A','1F','01'),('964','兌幣機964','ID964B','3F','02')")
        Login(Menu.Button11, "supervisor", "1127")
        Dim F As atmin = OpenForm("atmin")
        Dim Today = F.vdate.Text
        ' The row stored the day before is dated from the form's own date, so it appears only
        ' after the step back.
        Db("insert into coinin (kindno,kindcoin,vdate,vtime,overtime,machno,machine,machid,machser,machfl,coinqty) values ('2','',?,'2000-01-01 08:00:04','','964','兌幣機964','ID964A','01','1F',91)", CDate(Today).AddDays(-1).ToString("yyyy-MM-dd"))
        F.vdatedown.PerformClick()
        Wait()
        Check(F.Grid1.Rows.Count = 1 AndAlso F.Grid1.Rows(0).Cells(4).Value = 91, "previous day's row not listed")
        ' Column 9 holds the serial; giving it 02 must rewrite the row's id and floor, which
        ' yields ID964B and 3F joined behind the serial.
        DoubleClickCell(F.Grid1, 0, 9)
        F.TextBox1.Text = "02"
        Press(F.TextBox1, Chr(13))
        Check(Db("select concat(machser,machid,machfl) from coinin where vtime='2000-01-01 08:00:04'") = "02ID964B3F", "serial not corrected")
        ' This kindno 7 row has the same vtime as the row being edited, so the check after the
        ' keypad proves that the change is limited to this screen's kind.
        Db("insert into coinin (kindno,kindcoin,vdate,vtime,overtime,machno,machine,machid) values ('7','',?,'2000-01-01 08:00:04','','965','兌幣機965','ID965')", CDate(Today).AddDays(-1).ToString("yyyy-MM-dd"))
        DoubleClickCell(F.Grid1, 0, 3)
        ' Button3 opens the numeric keypad for the code cell chosen by the double-click, and chok
        ' confirms the code typed into tencum.
        F.Button3.PerformClick()
        F.tencum.Text = "964"
        F.chok.PerformClick()
        Check(Db("select concat(machno,machid) from coinin where kindno='7' and vtime='2000-01-01 08:00:04'") = "965ID965", "another kind's row changed")
        ' The new code 964 is expected in column 1, with column 3 reset to 0 and the serial in
        ' column 9 cleared.
        Check(F.Grid1.Rows(0).Cells(1).Value = "964" AndAlso F.Grid1.Rows(0).Cells(3).Value = 0 AndAlso F.Grid1.Rows(0).Cells(9).Value = "", "keypad code not put in the code cell")
        F.vdateup.PerformClick()
        Wait()
        ' Stepping forward must bring the form back from yesterday to the date it opened on.
        Check(F.vdate.Text = Today, "date not stepped back: " & F.vdate.Text)
    End Sub

    Sub AtmMoneyGold()
        Db("insert into machcurr (machno,machine,machid,machfl,machser) values ('965','兌幣機965','ID965','1F','01')")
        Login(Menu.Button27, "supervisor", "1127")
        Dim F As atmmoney = OpenForm("atmmoney")
        Answer(DialogResult.Yes)
        ' As on the booth screen, Button8 with a Yes answer switches the screen to gold takings,
        ' which are stored with kindcoin '*'.
        F.Button8.PerformClick()
        Wait()
        F.machno.Text = "965"
        Press(F.machno, Chr(13))
        ' Enter in the code box, then in the serial box, then in the quantity box runs the same
        ' lookup and save sequence as a user typing would.
        Press(F.machser, Chr(13))
        F.coinbox.Text = "6" : F.coinqty.Text = "101"
        Press(F.coinqty, Chr(13))
        Check(Db("select count(*) from coinin where kindno='7' and kindcoin='*' and machno='965' and machid='ID965' and coinbox=6 and coinqty=101 and vdate=?", F.vdate.Text) = 1, "takings not stored")
        ' Column 7 of the grid holds kindcoin, so the top row must be the gold row just saved.
        Check(F.Grid1.Rows(0).Cells(7).Value = "*", "row not listed")
    End Sub

    Sub AtmMoneyBadDate()
        Login(Menu.Button27, "supervisor", "1127")
        Dim F As atmmoney = OpenForm("atmmoney")
        Dim Today = F.vdate.Text
        ' Button7 opens the date keypad in Panel1.
        F.Button7.PerformClick()
        Check(F.Panel1.Visible, "date keypad not shown")
        ' The keys spell 20241345, a date with month 13 and day 45, which must be refused.
        For Each K In {F.tenkey2, F.tenkey0, F.tenkey2, F.tenkey4, F.tenkey1, F.tenkey3, F.tenkey4, F.tenkey5}
            K.PerformClick()
        Next
        F.chok.PerformClick()
        Wait()
        ' After the refusal, the form's date must still be the one it opened with.
        Check(Messages.Contains("日期有誤") AndAlso F.vdate.Text = Today, "bad date taken: " & F.vdate.Text)
    End Sub
End Module
