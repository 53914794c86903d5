''' <summary>
''' The vault, free, loss and transfer screens (newin, newout, freeout, coinloss, adjin, adjout) and
''' machout: rows saved into coinin/coinout with their kindno, listed, switched, stepped, corrected.
''' </summary>
Module VaultTests
    ''' <summary>
    ''' The eleven vault-screen tests are added in the order they run, each as a description paired
    ''' with its routine.
    ''' </summary>
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("vault newin: lists the day's open rows, saves a purchase to coinin 4", AddressOf NewinListsAndSaves))
        Tests.Add(New KeyValuePair(Of String, Action)("vault newin: a bad keypad date is refused", AddressOf NewinBadDate))
        Tests.Add(New KeyValuePair(Of String, Action)("vault newout: switched to gold, lists gold rows, saves a sale to coinout 4", AddressOf NewoutGoldSale))
        Tests.Add(New KeyValuePair(Of String, Action)("vault freeout: No keeps gold, code from the keypad list, saved to coinout 5", AddressOf FreeoutSaves))
        Tests.Add(New KeyValuePair(Of String, Action)("vault freeout: an unknown code is refused", AddressOf FreeoutUnknownCode))
        Tests.Add(New KeyValuePair(Of String, Action)("vault freeout: a silver row corrected while on gold", AddressOf FreeoutCorrectsOtherKind))
        Tests.Add(New KeyValuePair(Of String, Action)("vault coinloss: a minus count saved to coinout 6", AddressOf CoinlossMinus))
        Tests.Add(New KeyValuePair(Of String, Action)("vault adjin: a transfer back saved to coinin 8", AddressOf AdjinSaves))
        Tests.Add(New KeyValuePair(Of String, Action)("vault adjin: the previous day's rows after a date step", AddressOf AdjinStepsDate))
        Tests.Add(New KeyValuePair(Of String, Action)("vault adjout: a transfer out saved to coinout 8 and corrected", AddressOf AdjoutSavesAndCorrects))
        Tests.Add(New KeyValuePair(Of String, Action)("vault machout: lent to a machine, its code corrected", AddressOf MachoutLendsAndCorrects))
    End Sub

    ''' <summary>Types characters into a box as the keyboard would (its KeyPress filter applies).</summary>
    Sub Typed(ByVal Box As Control, ByVal Text As String)
        ' WndProc is protected, so it is found by reflection. Each character is sent as a Windows
        ' WM_CHAR message (&H102) with its character code, so the box's own KeyPress handling
        ' decides what happens. That handling may drop a character, or act on a carriage return as
        ' the Enter key.
        Dim WndProc = Box.GetType().GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each Ch In Text
            WndProc.Invoke(Box, New Object() {Message.Create(Box.Handle, &H102, New IntPtr(AscW(Ch)), IntPtr.Zero)})
        Next
        Wait(100)
    End Sub

    Function GridHas(ByVal Grid As DataGridView, ByVal Col As Integer, ByVal Value As String) As Boolean
        ' Joining the cell value onto "" turns it into text, so a numeric 500 matches "500" and an
        ' empty cell matches "".
        Return Grid.Rows.Cast(Of DataGridViewRow).Any(Function(R) "" & R.Cells(Col).Value = Value)
    End Function

    ''' <summary>
    ''' Today and yesterday each get one row with an empty overtime value and one with 'x'. A grid
    ''' showing a single "open row" proves the list keeps only the current day's rows with an empty
    ''' overtime. The saved purchase is then expected in the first grid row.
    ''' </summary>
    Sub NewinListsAndSaves()
        Db("delete from coinin where kindno='4'")
        For Each D In New Date() {Today, Today.AddDays(-1)}
            Db("insert into coinin (vdate,machno,machine,coinqty,vtime,kindno,overtime) values (?,'001','open row',5,?,'4','')", D.ToString("yyyy-MM-dd"), D.ToString("yyyy-MM-dd") & " 08:00:00")
            Db("insert into coinin (vdate,machno,machine,coinqty,vtime,kindno,overtime) values (?,'001','closed row',5,?,'4','x')", D.ToString("yyyy-MM-dd"), D.ToString("yyyy-MM-dd") & " 08:00:01")
        Next
        Login(Menu.Button23, "supervisor", "1127")
        Dim F As newin = OpenForm("newin")
        Check(F.Grid1.Rows.Count = 1 AndAlso GridHas(F.Grid1, 2, "open row"), "open rows not listed alone")
        F.coinbox.Text = "2" : F.coinqty.Text = "500"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select concat(machno,'/',machine,'/',coinbox,'/',coinqty,'/',kindcoin) from coinin where kindno='4' and coinqty=500 and vdate=?", F.vdate.Text) = "001/庫房/2/500/", "purchase not stored")
        Check("" & F.Grid1.Rows(0).Cells(4).Value = "500", "purchase not listed")
    End Sub

    Sub NewinBadDate()
        Login(Menu.Button23, "supervisor", "1127")
        Dim F As newin = OpenForm("newin")
        Dim Before = F.vdate.Text
        F.Button7.PerformClick()
        ' The eight keyed digits cannot form a valid date read as year, month, day, because the
        ' month part is 13. So chok must refuse them, keep the old date and leave Panel1 open.
        For Each K In New Button() {F.tenkey2, F.tenkey0, F.tenkey2, F.tenkey6, F.tenkey1, F.tenkey3, F.tenkey4, F.tenkey0}
            K.PerformClick()
        Next
        F.chok.PerformClick()
        Wait()
        Check(Messages.Contains("日期有誤") AndAlso F.vdate.Text = Before AndAlso F.Panel1.Visible, "bad date taken: " & F.vdate.Text)
    End Sub

    ''' <summary>
    ''' The gold rows carry kindcoin '*'. They must stay hidden while the screen is on silver and
    ''' appear once Button8 is answered Yes. The sale saved after the switch must carry '*' as well.
    ''' </summary>
    Sub NewoutGoldSale()
        Db("delete from coinout where kindno='4'")
        For Each D In New Date() {Today, Today.AddDays(-1)}
            Db("insert into coinout (vdate,machno,machine,coinqty,vtime,kindno,kindcoin) values (?,'001','gold row',5,?,'4','*')", D.ToString("yyyy-MM-dd"), D.ToString("yyyy-MM-dd") & " 08:00:00")
        Next
        Login(Menu.Button24, "supervisor", "1127")
        Dim F As newout = OpenForm("newout")
        Check(F.Grid1.Rows.Count = 0, "gold row listed on silver")
        Answer(DialogResult.Yes)
        F.Button8.PerformClick()
        Wait()
        Check(F.Kind.Text = GetLanguage.GetLang("T", "goldtoken") AndAlso GridHas(F.Grid1, 2, "gold row"), "not switched to gold")
        F.coinqty.Text = "300"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select concat(machno,'/',coinqty,'/',kindcoin) from coinout where kindno='4' and coinqty=300 and vdate=?", F.vdate.Text) = "001/300/*", "gold sale not stored")
    End Sub

    ''' <summary>
    ''' The screen must still show gold after Button8 is answered No. The keypad list must hold
    ''' seven codes, starting with 01. Pressing 0 then 2 must fill both the code and its name before
    ''' the 40 free tokens are saved with '*'.
    ''' </summary>
    Sub FreeoutSaves()
        Db("delete from coinout where kindno='5'")
        Login(Menu.Button25, "supervisor", "1127")
        Dim F As freeout = OpenForm("freeout")
        Answer(DialogResult.No)
        F.Button8.PerformClick()
        Wait()
        Check(F.Kind.Text = GetLanguage.GetLang("T", "goldtoken"), "kind switched on No")
        F.Button3.PerformClick()
        Wait()
        Check(F.MachList.Items.Count = 7 AndAlso F.MachList.Items(0).ToString.StartsWith("01"), "keypad list: " & F.MachList.Items.Count)
        F.tenkey0.PerformClick() : F.tenkey2.PerformClick()
        Check(F.machno.Text = "02" AndAlso F.machine.Text = "員工", "code not picked: " & F.machno.Text)
        F.chok.PerformClick()
        F.coinqty.Text = "40"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select concat(machno,'/',machine,'/',coinqty,'/',kindcoin) from coinout where kindno='5' and vdate=?", F.vdate.Text) = "02/員工/40/*", "free tokens not stored")
    End Sub

    Sub FreeoutUnknownCode()
        Login(Menu.Button25, "supervisor", "1127")
        Dim F As freeout = OpenForm("freeout")
        ' Code 99 is set directly and only Enter is typed, so the refusal comes from the Enter
        ' handling. That handling must also clear the box.
        F.machno.Text = "99"
        Typed(F.machno, vbCr)
        Check(Messages.Contains("無此機台代碼") AndAlso F.machno.Text = "", "unknown code taken")
    End Sub

    ''' <summary>
    ''' The seeded rows have an empty kindcoin, unlike the '*' of gold rows. Fixing the first grid
    ''' row to 12 with Enter must change the stored count for the screen's date.
    ''' </summary>
    Sub FreeoutCorrectsOtherKind()
        Db("delete from coinout where kindno='5'")
        For Each D In New Date() {Today, Today.AddDays(-1)}
            Db("insert into coinout (vdate,machno,machine,coinqty,vtime,kindno,kindcoin) values (?,'01','訪客',10,?,'5','')", D.ToString("yyyy-MM-dd"), D.ToString("yyyy-MM-dd") & " 08:00:00")
        Next
        Login(Menu.Button25, "supervisor", "1127")
        Dim F As freeout = OpenForm("freeout")
        DoubleClickCell(F.Grid1, 0, 4)
        F.TextBox1.Text = "12"
        Typed(F.TextBox1, vbCr)
        Check(Db("select coinqty from coinout where kindno='5' and vdate=?", F.vdate.Text) = 12, "silver row not corrected")
    End Sub

    Sub CoinlossMinus()
        Db("delete from coinout where kindno='6'")
        Login(Menu.Button26, "supervisor", "1127")
        Dim F As coinloss = OpenForm("coinloss")
        F.machno.Text = "05"
        Typed(F.machno, vbCr)
        Check(F.machine.Text = "櫃台", "code not looked up")
        ' The KeyPress filter must drop the letter and keep the minus sign, so "-3a5" is stored as
        ' -35. The save comes from Enter alone, with no button click.
        Typed(F.coinqty, "-3a5" & vbCr)
        Check(Db("select concat(machno,'/',coinqty) from coinout where kindno='6' and vdate=?", F.vdate.Text) = "05/-35", "minus not stored")
    End Sub

    Sub AdjinSaves()
        Db("delete from coinin where kindno='8'")
        Login(Menu.Button34, "supervisor", "1127")
        Dim F As adjin = OpenForm("adjin")
        ' Code A is one of the atmno codes A to F that StartReadsSystemRow expects the start-up to
        ' add, and Enter looks up its name.
        F.machno.Text = "A"
        Typed(F.machno, vbCr)
        F.coinbox.Text = "3"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select concat(machno,'/',machine,'/',coinbox) from coinin where kindno='8' and vdate=?", F.vdate.Text) = "A/其他庫房/3", "transfer back not stored")
    End Sub

    Sub AdjinStepsDate()
        Db("delete from coinin where kindno='8'")
        ' Rows exist only for yesterday and the day before, none for today. One step back must
        ' therefore list exactly one row, dated to match the new screen date.
        For Each D In New Date() {Today.AddDays(-1), Today.AddDays(-2)}
            Db("insert into coinin (vdate,machno,machine,coinqty,vtime,kindno) values (?,'B','其他樓層',9,?,'8')", D.ToString("yyyy-MM-dd"), D.ToString("yyyy-MM-dd") & " 08:00:00")
        Next
        Login(Menu.Button34, "supervisor", "1127")
        Dim F As adjin = OpenForm("adjin")
        Dim Before = F.vdate.Text
        F.vdatedown.PerformClick()
        Check(F.vdate.Text = CDate(Before).AddDays(-1).ToString("yyyy-MM-dd") AndAlso F.Grid1.Rows.Count = 1 AndAlso "" & F.Grid1.Rows(0).Cells(0).Value = F.vdate.Text, "date step: " & F.vdate.Text)
    End Sub

    Sub AdjoutSavesAndCorrects()
        Db("delete from coinout where kindno='8'")
        Login(Menu.Button35, "supervisor", "1127")
        Dim F As adjout = OpenForm("adjout")
        Check(F.Text = "代幣調出", "title: " & F.Text)
        F.Button3.PerformClick()
        Wait()
        ' Setting SelectedIndex does not raise Click, so the protected OnClick is invoked through
        ' reflection to run the list's click handling for the "C " entry.
        F.MachList.SelectedIndex = F.MachList.Items.Cast(Of Object).ToList.FindIndex(Function(I) I.ToString.StartsWith("C "))
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.MachList, New Object() {EventArgs.Empty})
        F.chok.PerformClick()
        F.coinqty.Text = "250"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select concat(machno,'/',machine,'/',coinqty,'/',kindcoin) from coinout where kindno='8' and vdate=?", F.vdate.Text) = "C/兌幣促銷/250/", "transfer out not stored")
        DoubleClickCell(F.Grid1, 0, 4)
        F.TextBox1.Text = "260"
        Typed(F.TextBox1, vbCr)
        ' Only one kindno 8 row can exist after the delete at the start, so the unfiltered query
        ' checks the corrected row. The grid must show 260 too.
        Check(Db("select coinqty from coinout where kindno='8'") = 260 AndAlso "" & F.Grid1.Rows(0).Cells(4).Value = "260", "correction not stored")
    End Sub

    ''' <summary>
    ''' The menu button opens machout without a login, and the user is entered on the screen
    ''' instead. Two machines on floor 2F are seeded, so the first save stores 101's id, series and
    ''' floor.
    ''' </summary>
    Sub MachoutLendsAndCorrects()
        Db("delete from coinout where kindno='3'")
        Db("delete from machcurr where machno in ('101','102')")
        Db("insert into machcurr (machno,machine,machid,machfl,machser) values ('101','Racer','ID101','2F','01'), ('102','Drummer','ID102','2F','01')")
        Menu.Button8.PerformClick()
        Wait()
        Dim F As machout = OpenForm("machout")
        F.userid.Text = "supervisor"
        Typed(F.userid, vbCr)
        F.machno.Text = "101"
        Typed(F.machno, vbCr)
        Typed(F.machser, vbCr)
        Check(F.machine.Text = "Racer" AndAlso F.machid1.Text = "ID101", "machine not looked up: " & F.machine.Text)
        F.coinqty.Text = "80"
        F.Button6.PerformClick()
        Wait()
        Check(Db("select concat(machno,'/',machid,'/',machser,'/',machfl,'/',coinqty,'/',userid) from coinout where kindno='3' and vdate=?", F.vdate.Text) = "101/ID101/01/2F/80/supervisor", "loan not stored")
        DoubleClickCell(F.Grid1, 0, 1)
        F.TextBox1.Text = "102"
        Typed(F.TextBox1, vbCr)
        ' After the code is corrected to 102, the name follows the new machine, but series and
        ' floor come back empty rather than 102's values. The grid must show the same, with column
        ' 9 still holding 3.
        Check(Db("select concat(machno,'/',machine,'/',machser,'/',machfl) from coinout where kindno='3'") = "102/Drummer//", "code not corrected")
        Dim Row = F.Grid1.Rows(0)
        Check("" & Row.Cells(2).Value = "Drummer" AndAlso "" & Row.Cells(3).Value = "" AndAlso "" & Row.Cells(11).Value = "" AndAlso "" & Row.Cells(9).Value = "3", "grid row after correction")
        ' An unknown code while the gift system is down leaves the next lookup working.
        F.GetType().GetField("WinGiftStr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(F, "DSN=nowhere")
        F.machno.Text = "999"
        Typed(F.machno, vbCr)
        F.machno.Text = "102"
        ' Clicking machser runs the lookup again for 102. It must still fill in the name after
        ' that failure.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.machser, New Object() {EventArgs.Empty})
        Check(Messages.Any(Function(M) M.StartsWith("無法連線到資料庫")) AndAlso F.machine.Text = "Drummer", "lookup after a gift-system error: " & F.machine.Text)
    End Sub
End Module
