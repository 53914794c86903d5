''' <summary>The electronic-coin import (remitele) from the electronic-coin system's database (DSN PCOIN).</summary>
Module ElectronicTests
    ''' <summary>
    ''' Harness.Main finds this module by its name ending in "Tests" and calls Add through
    ''' reflection, so the order of these three calls is the order the tests run in.
    ''' </summary>
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("remitele: a period's play becomes money rows at the period's point value", AddressOf ImportPeriod))
        Tests.Add(New KeyValuePair(Of String, Action)("remitele: open imported rows are listed, and closing settles them", AddressOf ListAndClose))
        Tests.Add(New KeyValuePair(Of String, Action)("remitele: re-import replaces the month's imported rows", AddressOf Reimport))
    End Sub

    ''' <summary>Empties the stand-in and the imported rows.</summary>
    Sub Reset()
        Db("delete from pcoin.elecoins")
        Db("delete from pcoin.transreport")
        ' Only the import's rows carry cash '2', so this delete clears what the import wrote and
        ' leaves other money rows alone.
        Db("delete from money where cash='2'")
        Db("delete from machcurr where machid='T8000000001'")
    End Sub

    ''' <summary>Opens remitele from the menu and imports March 2024, period 1 to 4.</summary>
    Function Import(ByVal Period As Integer) As remitele
        Login(Menu.elebutton, "supervisor", "1127")
        Dim F As remitele = OpenForm("remitele")
        F.byy.Text = "2024" : F.bmm.Text = "3"
        ' The period radio buttons are named date_1 to date_4, so Period picks one by name; the
        ' checks below expect period 2 to produce rows dated 2024-03-16 and period 4 to produce
        ' rows dated 2024-03-31.
        CType(F.Controls("date_" & Period), RadioButton).Checked = True
        F.Button2.PerformClick()
        ' The import runs behind the click and ends with a message box, so Wait keeps events
        ' flowing until the timer has answered it.
        Wait()
        Return F
    End Function

    Sub ImportPeriod()
        Reset()
        Try
            Db("insert into machcurr (machno,machser,machine,machid,machfl,bd1m3) values ('9941','1','E-Racer','T8000000001','2F','0915')")
            ' 1000 taken for 300 credits and 100 bonus: 2.5 a point; 200 points at 5 a coin are 100 coins.
            Db("insert into pcoin.transreport (vtime,money,credit,bonus) values ('2024-03-16 21:00:00',1000,300,100)")
            ' The expected totals take the 10th and 16th and skip the 17th: 80+20+100 = 200
            ' points, 200 × 2.5 = 500, and 500 / 5 = 100 coins, all in one row.
            Db("insert into pcoin.elecoins (vdate,machno,machine,machser,qty,lastbonus) values ('2024-03-10','9941','E-Racer','1',80,20),('2024-03-16','9941','E-Racer','1',100,0),('2024-03-17','9941','E-Racer','1',999,0)")
            Dim F = Import(2)
            Check(Messages.Contains("匯入完成"), "no end message: " & String.Join(" | ", Messages))
            ' machid and bi1range come from the machcurr row (bd1m3 '0915'), and overtime stays
            ' empty because the row is still open; group_concat would add a comma if a second row
            ' appeared.
            Check(Db("select group_concat(concat(vdate,'/',machno,'/',coinqty,'/',machid,'/',bi1range,'/',overtime)) from money where cash='2'") = "2024-03-16/9941/100/T8000000001/0915/", "money rows wrong")
            Check(Db("select count(*) from pcoin.elecoins where mark='*'") = 2, "period rows not marked")
            ' amount holds the coins (100), credit holds the points (200), and TextBox1 holds the
            ' point value (2.5).
            Check(F.Grid1.Rows.Count = 1 AndAlso F.amount.Text = "100" AndAlso F.credit.Text = "200" AndAlso F.TextBox1.Text = "2.5", "screen shows " & F.amount.Text & "/" & F.credit.Text & "/" & F.TextBox1.Text)
        Finally
            Reset()
        End Try
    End Sub

    Sub ListAndClose()
        Reset()
        Try
            ' Both rows carry cash 2, but only the first has an empty overtime, so only that one
            ' should be listed.
            Db("insert into money (vdate,vtime,machno,machine,coinqty,overtime,cash,ban) values ('2024-03-08','2024-03-09 10:00:00','9941','E-Racer',40,'',2,0),('2024-02-29','2024-03-01 10:00:00','9941','E-Racer',70,'2024-03-01 11:00:00',2,0)")
            Login(Menu.elebutton, "supervisor", "1127")
            Dim F As remitele = OpenForm("remitele")
            Check(F.Grid1.Rows.Count = 1 AndAlso F.Grid1.Rows(0).Cells(6).Value = 40 AndAlso F.amount.Text = "40", "open rows not listed")
            ' The answers are queued in order: Yes for the confirmation, then OK for the closing
            ' message.
            Answer(DialogResult.Yes, DialogResult.OK)
            F.Button1.PerformClick()
            Wait()
            ' Closing fills in overtime, so no open imported row remains and the grid empties.
            Check(Db("select count(*) from money where cash='2' and overtime=''") = 0 AndAlso F.Grid1.Rows.Count = 0, "not closed")
        Finally
            Reset()
        End Try
    End Sub

    Sub Reimport()
        Reset()
        Try
            ' No transreport rows: 1 a point, 5 a coin.
            Db("insert into pcoin.elecoins (vdate,machno,machine,machser,qty,lastbonus) values ('2024-03-26','9941','E-Racer','1',50,0)")
            ' With no transreport row, 50 points at 1 a point is 50, and 50 / 5 = 10 coins, dated
            ' at period 4's 2024-03-31.
            Dim F = Import(4)
            Check(Db("select group_concat(concat(vdate,'/',coinqty)) from money where cash='2'") = "2024-03-31/10", "first import wrong")
            Db("insert into pcoin.elecoins (vdate,machno,machine,machser,qty,lastbonus) values ('2024-03-27','9941','E-Racer','1',25,0)")
            ' Button3 must delete the month's cash-2 money rows and clear the '*' mark, so the
            ' next import reads every elecoins row again.
            F.Button3.PerformClick()
            Wait()
            Check(Db("select count(*) from money where cash='2'") = 0 AndAlso Db("select count(*) from pcoin.elecoins where mark='*'") = 0, "month not cleared")
            F.Button2.PerformClick()
            Wait()
            ' After the clear, both rows count: 50 + 25 = 75 points, 75 / 5 = 15 coins, still in a
            ' single row.
            Check(Db("select group_concat(concat(vdate,'/',coinqty)) from money where cash='2'") = "2024-03-31/15", "re-import wrong")
        Finally
            Reset()
        End Try
    End Sub
End Module
