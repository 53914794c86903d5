''' <summary>The settings group: system settings (setsystem) and the machine master (machineid, newmachineid).</summary>
Module SettingsTests
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("setsystem: saved settings are read by the menu at its next start", AddressOf SettingsReadAtStart))
        Tests.Add(New KeyValuePair(Of String, Action)("setsystem: a bad start date is refused", AddressOf BadDateRefused))
        Tests.Add(New KeyValuePair(Of String, Action)("machineid: an added machine is found on the ATM coin-in keypad", AddressOf AddedMachineFound))
        Tests.Add(New KeyValuePair(Of String, Action)("newmachineid: edit and delete reach machcurr and the menu's machine list", AddressOf EditDeleteMachine))
    End Sub

    Sub SettingsReadAtStart()
        ' The three settings are read first so the Finally block can put them back.
        Dim Before As String = Db("select concat(brano,'|',machfl,'|',transtime) from `system`")
        Login(Menu.Button1, "supervisor", "1127")
        Dim S As setsystem = OpenForm("setsystem")
        S.brano.Text = "S66" : S.machfl.Text = "2F" : S.transtime.Text = "06:30"
        ' These are queued answers for the save's prompts: Yes to confirm, then OK.
        Answer(DialogResult.Yes, DialogResult.OK)
        S.Button6.PerformClick()
        Wait()
        ' A fresh menu is built so it reads the saved settings at its own start. Its title must
        ' carry branch S66, floor 2F and the switch time 06:30:00.
        Dim M As New tnmenu
        Try
            M.Show()
            Wait(1500)
            Check(M.Text = "S66 代幣進出管理系統(樓層 2F ) 營業日切換時間06:30:00", "title: " & M.Text)
        Finally
            Dim Old = Before.Split("|"c)
            ' Restoring the old values in Finally keeps later tests on the original branch, floor
            ' and switch time even when the check fails.
            Db("update `system` set brano=?, machfl=?, transtime=?", Old(0), Old(1), Old(2))
            M.Hide()
        End Try
    End Sub

    Sub BadDateRefused()
        Login(Menu.Button1, "supervisor", "1127")
        Dim S As setsystem = OpenForm("setsystem")
        ' Month 13 and day 45 must produce exactly one message, msgdateerror.
        S.usetime.Text = "2024-13-45"
        S.Button6.PerformClick()
        Wait()
        Check(Messages.Count = 1 AndAlso Messages(0) = GetLanguage.GetLang("T", "msgdateerror"), "not refused: " & String.Join(" | ", Messages))
    End Sub

    Sub AddedMachineFound()
        ' Deleting the test machine first lets the add run again on a database that already holds
        ' it.
        Db("delete from machcurr where machid='T6000000001'")
        Menu.Button28.PerformClick()
        Wait()
        Dim F As machineid = OpenForm("machineid")
        F.Button1.PerformClick()
        F.machno.Text = "9931" : F.machser.Text = "1" : F.machine.Text = "Test Racer" : F.machid.Text = "T6000000001"
        F.machfl.Text = "A" : F.unpri.Text = "10" : F.bd1m1.Text = "R1"
        Answer(DialogResult.Yes, DialogResult.OK)
        F.Button6.PerformClick()
        Wait()
        ' unpri reads back as 10.00, so the typed 10 is stored with two decimals.
        Check(Db("select concat(machno,'/',machser,'/',machine,'/',unpri,'/',bd1m1) from machcurr where machid='T6000000001'") = "9931/1/Test Racer/10.00/R1", "add not stored")
        CloseScreens()
        Login(Menu.Button11, "supervisor", "1127")
        Dim A As atmin = OpenForm("atmin")
        A.Button3.PerformClick()
        ' Typing 9931 on the ATM coin-in keypad must list the new machine, in an entry that ends
        ' with its id.
        A.tenkey9.PerformClick() : A.tenkey9.PerformClick() : A.tenkey3.PerformClick() : A.tenkey1.PerformClick()
        Check(A.MachList.Items.Cast(Of String).Any(Function(I) I.Contains("Test Racer") AndAlso I.EndsWith("T6000000001")), "machine not listed")
    End Sub

    Sub EditDeleteMachine()
        Db("delete from machcurr where machid='T6000000002'")
        Db("insert into machcurr (machno,machser,machine,machid) values ('9932','1','Old Name','T6000000002')")
        ' Button42 sits in GroupBox11, and PerformClick raises Click only when the button can be
        ' selected. The group is therefore shown for the click and hidden again in Finally.
        Menu.GroupBox11.Visible = True
        Try
            Menu.Button42.PerformClick()
            Wait()
        Finally
            Menu.GroupBox11.Visible = False
        End Try
        Dim F As machineid = OpenForm("machineid")
        Check(TypeOf F Is newmachineid, "newmachineid not opened")
        ' The row is picked by its id in cell 3, and its first cell is made current so Button3
        ' edits that machine.
        F.Grid1.CurrentCell = F.Grid1.Rows.Cast(Of DataGridViewRow).First(Function(R) R.Cells(3).Value = "T6000000002").Cells(0)
        F.Button3.PerformClick()
        F.machine.Text = "New Name"
        Answer(DialogResult.Yes, DialogResult.OK)
        F.Button6.PerformClick()
        Wait()
        Check(Db("select machine from machcurr where machid='T6000000002'") = "New Name", "edit not stored")
        ' Mach_NO is scanned over indexes 0 to 100000, with column 2 holding the id and column 1
        ' the name.
        Check(Enumerable.Range(0, 100001).Any(Function(I) Menu.Mach_NO(I, 2) = "T6000000002" AndAlso Menu.Mach_NO(I, 1) = "New Name"), "edit not in Mach_NO")
        Answer(DialogResult.Yes)
        F.Button2.PerformClick()
        Wait()
        Check(Db("select count(*) from machcurr where machid='T6000000002'") = 0, "delete not done")
        ' After the delete, no entry of Mach_NO may still carry the id.
        Check(Not Enumerable.Range(0, 100001).Any(Function(I) Menu.Mach_NO(I, 2) = "T6000000002"), "deleted machine still in Mach_NO")
    End Sub
End Module
