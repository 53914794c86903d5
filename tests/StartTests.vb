''' <summary>The start, the login pad, the exit question and the user screen.</summary>
Module StartTests
    ''' <summary>
    ''' Each test is added as a description paired with the routine that runs it.
    ''' </summary>
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("start: title from the system row, upgrades applied", AddressOf StartReadsSystemRow))
        Tests.Add(New KeyValuePair(Of String, Action)("login: wrong code, no permission, granted", AddressOf LoginChecksCodeAndPermission))
        Tests.Add(New KeyValuePair(Of String, Action)("exit answered No keeps the menu", AddressOf ExitNoKeepsMenu))
        Tests.Add(New KeyValuePair(Of String, Action)("userid: add, edit, delete", AddressOf UserAddEditDelete))
        Tests.Add(New KeyValuePair(Of String, Action)("userid: ID cards print to the PDF printer", AddressOf UserPrintsCards))
    End Sub

    ''' <summary>
    ''' The six atmno codes are deleted before the menu opens, so a count of 6 afterwards can only
    ''' come from the start-up adding them back. The title must begin with the branch code and a
    ''' space, and must also show the floor with its label.
    ''' </summary>
    Sub StartReadsSystemRow()
        Db("update `system` set brano='B77', machfl='3F'")
        Db("delete from atmno where atmno in ('A','B','C','D','E','F')")
        Menu.Show()
        Wait(1500)
        Check(Menu.Text.StartsWith("B77 ") AndAlso Menu.Text.Contains("樓層 3F"), "title: " & Menu.Text)
        Check(Db("select count(*) from atmno where atmno in ('A','B','C','D','E','F')") = 6, "atmno codes not added")
        ' Five column names are asked for in the money table of the rfreader schema, so a count of
        ' 5 means every one of them exists.
        Check(Db("select count(*) from information_schema.columns where table_schema='rfreader' and table_name='money' and column_name in ('cash','posno','coinno','editok','ban')") = 5, "money columns missing")
        Check(Not Menu.GroupBox6.Visible AndAlso Not Menu.GroupBox11.Visible, "hidden groups shown")
    End Sub

    ''' <summary>
    ''' Three logins run in order: a wrong code, then the right code for a user whose lv16 flag is
    ''' 0, then the supervisor, who must get the user screen.
    ''' </summary>
    Sub LoginChecksCodeAndPermission()
        Db("delete from userid where userid='clerk'")
        Db("insert into userid (name,userid,code,opertor) values ('Clerk','clerk','42','User')")
        Db("update userid set lv16=0 where userid='clerk'")
        Login(Menu.Button21, "clerk", "41")
        Check(Messages.Contains(GetLanguage.GetLang("T", "msgcodeerror")), "wrong code not refused")
        ' Screens are closed and messages cleared so the next check sees only what the second
        ' login produced.
        CloseScreens()
        Messages.Clear()
        Login(Menu.Button21, "clerk", "42")
        Check(Messages.Contains("此ID無權限"), "missing permission not refused")
        Check(OpenForm("userid") Is Nothing, "user screen opened without permission")
        CloseScreens()
        Login(Menu.Button21, "supervisor", "1127")
        Check(OpenForm("userid") IsNot Nothing, "user screen not opened")
    End Sub

    Sub ExitNoKeepsMenu()
        Answer(DialogResult.No)
        Menu.exButton.PerformClick()
        Wait()
        ' Exactly one message, the exit question, plus a menu that is still visible means No kept
        ' the program running.
        Check(Messages.Count = 1 AndAlso Menu.Visible, "menu gone after No")
    End Sub

    ''' <summary>
    ''' One T01 user is added, edited and deleted on the same screen. Flags are stored as digits, so
    ''' lv03 checked and lv16 cleared read back as Tester/55/1/0.
    ''' </summary>
    Sub UserAddEditDelete()
        Db("delete from userid where userid='T01'")
        Login(Menu.Button21, "supervisor", "1127")
        Dim U As userid = OpenForm("userid")
        U.Button1.PerformClick()
        U.id.Text = "T01" : U.cname.Text = "Tester" : U.usercode.Text = "55"
        U.lv03.Checked = True : U.lv16.Checked = False
        Answer(DialogResult.Yes, DialogResult.OK)
        U.Button6.PerformClick()
        Wait()
        Check(Db("select concat(name,'/',code,'/',lv03,'/',lv16) from userid where userid='T01'") = "Tester/55/1/0", "add not stored")
        ' The T01 row is made current by its first cell, so Button3 edits that user and not
        ' whichever row was current before.
        U.Grid1.CurrentCell = U.Grid1.Rows.Cast(Of DataGridViewRow).First(Function(R) R.Cells(0).Value = "T01").Cells(0)
        U.Button3.PerformClick()
        U.cname.Text = "Tested" : U.lv16.Checked = True
        Answer(DialogResult.Yes, DialogResult.OK)
        U.Button6.PerformClick()
        Wait()
        Check(Db("select concat(name,'/',lv16) from userid where userid='T01'") = "Tested/1", "edit not stored")
        Answer(DialogResult.Yes)
        U.Button2.PerformClick()
        Wait()
        Check(Db("select count(*) from userid where userid='T01'") = 0, "delete not done")
    End Sub

    Sub UserPrintsCards()
        Db("delete from userid where userid='card1'")
        Db("insert into userid (name,userid,code,opertor) values ('Card Holder','card1','1','User')")
        ' PDF files are counted first so the wait can tell the new card file from those already in
        ' the folder.
        Dim Before = IO.Directory.GetFiles(PdfFolder).Length
        Login(Menu.Button21, "supervisor", "1127")
        Dim U As userid = OpenForm("userid")
        U.Grid1.Rows.Cast(Of DataGridViewRow).First(Function(R) R.Cells(0).Value = "card1").Cells(2).Value = 1
        U.Button5.PerformClick()
        Check(WaitForPdf(Before).Contains("Card Holder"), "card name not printed")
    End Sub
End Module
