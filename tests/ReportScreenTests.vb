''' <summary>The counter, token changer, free token and stock-count difference reports.</summary>
Module ReportScreenTests
    ''' <summary>
    ''' Registers the four report tests by description. Each one stores its own March 2020 rows and
    ''' opens its report through Query.
    ''' </summary>
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("boothreport: counter's drawn and returned tokens, totals, print", AddressOf BoothReportShowsRows))
        Tests.Add(New KeyValuePair(Of String, Action)("atmreport: changers' refills and returns, totals, print", AddressOf AtmReportShowsRows))
        Tests.Add(New KeyValuePair(Of String, Action)("freereport: free tokens by code, totals, print", AddressOf FreeReportShowsRows))
        Tests.Add(New KeyValuePair(Of String, Action)("lossreport: signed stock-count differences, totals, print", AddressOf LossReportShowsRows))
    End Sub

    ''' <summary>Stores one coinout/coinin row dated 2020-03-0Day.</summary>
    Sub Store(ByVal Table As String, ByVal Kindno As String, ByVal Kindcoin As String, ByVal Day As Integer, ByVal Machno As String, ByVal Machine As String, ByVal Box As Integer, ByVal Qty As Integer, ByVal User As String)
        ' vdate and vtime are built as "2020-03-0" & Day, so Day must be one digit (1 to 9) to
        ' give a valid date. machser gets "01" only for kindno "2" rows, which is why the changer
        ' report shows A01|01 and prints A01-01.
        Db("insert into " & Table & " (vdate,vtime,kindno,kindcoin,machno,machine,machser,coinbox,coinqty,userid) values (?,?,?,?,?,?,?,?,?,?)",
           "2020-03-0" & Day, "2020-03-0" & Day & " 10:0" & Day & ":00", Kindno, Kindcoin, Machno, Machine, If(Kindno = "2", "01", ""), Box, Qty, User)
    End Sub

    ''' <summary>Opens the report from its menu button and queries 2020-03-01 to 2020-03-05.</summary>
    Function Query(ByVal MenuButton As Button, ByVal Name As String, ByVal Gold As Boolean) As Form
        ' Every report is opened as the supervisor. bmm is typed as "3" and emm as "03", so both
        ' one-digit and two-digit months pass through the date boxes.
        Login(MenuButton, "supervisor", "1127")
        Dim F = OpenForm(Name)
        Check(F IsNot Nothing, Name & " not opened")
        For Each V In {"byy=2020", "bmm=3", "bdd=1", "eyy=2020", "emm=03", "edd=05"}
            Ctl(F, V.Split("=")(0)).Text = V.Split("=")(1)
        Next
        ' Gold picks the gcoin option and otherwise scoin, which decides whether rows with
        ' kindcoin "*" or blank kindcoin are listed.
        CType(Ctl(F, If(Gold, "gcoin", "scoin")), RadioButton).Checked = True
        CType(Ctl(F, "Button1"), Button).PerformClick()
        Wait()
        Return F
    End Function

    Function Ctl(ByVal F As Form, ByVal Name As String) As Control
        ' Find with True searches nested containers too, and (0) takes the first match. A missing
        ' name leaves an empty array, so the index throws.
        Return F.Controls.Find(Name, True)(0)
    End Function

    Sub BoothReportShowsRows()
        Store("coinout", "1", "", 2, "001", "兌幣櫃台", 2, 300, "boothA")
        Store("coinout", "1", "", 4, "001", "兌幣櫃台", 1, 50, "boothB")
        ' Kindcoin "*" with the scoin query keeps this row out. Only the two blank-kindcoin rows
        ' appear, giving boxes 2 + 1 = 3 and tokens 300 + 50 = 350.
        Store("coinout", "1", "*", 3, "001", "兌幣櫃台", 9, 9, "boothGold")
        Store("coinin", "1", "", 3, "001", "兌幣櫃台", 0, 120, "boothC")
        Dim F As boothreport = Query(Menu.Button16, "boothreport", False)
        Check(F.Text = Menu.Button16.Text, "title: " & F.Text)
        Check(F.Grid1.Rows.Count = 2 AndAlso Cells(F.Grid1, 0).StartsWith("2020-03-02|001|兌幣櫃台|2|300|boothA|") AndAlso Cells(F.Grid1, 1).Contains("|boothB|"), "drawn rows: " & Cells(F.Grid1, 0))
        Check(F.boxtotal.Text = "3" AndAlso F.qtytotal.Text = "350", "drawn totals: " & F.boxtotal.Text & "/" & F.qtytotal.Text)
        Check(F.Grid2.Rows.Count = 1 AndAlso Cells(F.Grid2, 0).StartsWith("2020-03-03|001|兌幣櫃台|0|120|boothC|"), "returned rows")
        Check(F.xboxtotal.Text = "0" AndAlso F.xqtytotal.Text = "120", "returned totals")
        ' The printed sheet holds the drawn rows only, so boothC from coinin must be absent.
        Dim Pdf = PrintSheet(Ctl(F, "Button2"))
        Check(Pdf.Contains("boothA") AndAlso Pdf.Contains("boothB") AndAlso Not Pdf.Contains("boothC"), "print: " & Pdf)
    End Sub

    Sub AtmReportShowsRows()
        Store("coinout", "2", "*", 1, "A01", "ATM兌幣機", 5, 0, "atmA")
        ' This query picks gcoin, so the blank-kindcoin atmSilver row is the one left out and atmA
        ' alone is listed as a refill.
        Store("coinout", "2", "", 1, "A01", "ATM兌幣機", 7, 0, "atmSilver")
        Store("coinin", "2", "*", 5, "A01", "ATM兌幣機", 1, 200, "atmB")
        Dim F As atmreport = Query(Menu.Button17, "atmreport", True)
        Check(F.Grid1.Rows.Count = 1 AndAlso Cells(F.Grid1, 0).StartsWith("2020-03-01|A01|01|ATM兌幣機|5|0|atmA|"), "refill rows")
        Check(F.boxtotal.Text = "5" AndAlso F.qtytotal.Text = "0", "refill totals")
        Check(F.Grid2.Rows.Count = 1 AndAlso Cells(F.Grid2, 0).StartsWith("2020-03-05|A01|ATM兌幣機|1|200|atmB|"), "return rows")
        Check(F.xboxtotal.Text = "1" AndAlso F.xqtytotal.Text = "200", "return totals")
        Check(PrintSheet(Ctl(F, "Button2")).Contains("A01-01"), "print lacks the changer")
    End Sub

    Sub FreeReportShowsRows()
        Store("coinout", "5", "*", 2, "04", "公關", 0, 30, "freeA")
        Store("coinout", "5", "*", 1, "02", "員工", 1, 5, "freeB")
        Dim F As freereport = Query(Menu.Button4, "freereport", True)
        Check(F.Grid1.Rows.Count = 2 AndAlso Cells(F.Grid1, 0).StartsWith("2020-03-01|02|員工|1|5|freeB|") AndAlso Cells(F.Grid1, 1).StartsWith("2020-03-02|04|公關|0|30|freeA|"), "rows not by code")
        ' Totals are 0 + 1 = 1 box and 30 + 5 = 35 tokens.
        Check(F.boxtotal.Text = "1" AndAlso F.qtytotal.Text = "35", "totals")
        Dim Pdf = PrintSheet(Ctl(F, "Button2"))
        Check(Pdf.Contains("freeA") AndAlso Pdf.Contains("freeB"), "print: " & Pdf)
    End Sub

    Sub LossReportShowsRows()
        Store("coinout", "6", "", 2, "05", "櫃台", 0, 40, "lossA")
        ' Negative box and token counts are kept signed: 0 + (-1) = -1 boxes and 40 + (-100) = -60
        ' tokens.
        Store("coinout", "6", "", 3, "05", "櫃台", -1, -100, "lossB")
        Dim F As lossreport = Query(Menu.Button31, "lossreport", False)
        Check(F.Grid1.Rows.Count = 2 AndAlso Cells(F.Grid1, 1).StartsWith("2020-03-03|05|櫃台|-1|-100|lossB|"), "rows")
        Check(F.boxtotal.Text = "-1" AndAlso F.qtytotal.Text = "-60", "signed totals: " & F.boxtotal.Text & "/" & F.qtytotal.Text)
        Check(PrintSheet(Ctl(F, "Button2")).Contains("lossB"), "print lacks the surplus row")
    End Sub
End Module
