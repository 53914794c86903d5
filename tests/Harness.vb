''' <summary>
''' Runs the program as it starts itself (the default instance tnmenu shown first) and drives its
''' screens on the one UI thread. Message boxes are answered by a timer that records their text.
''' Prints "N passed, N failed" as its last line.
''' </summary>
Module Harness
    Public Messages As New List(Of String)
    Private Answers As New Queue(Of DialogResult)
    Private WithEvents Pump As New Timer With {.Interval = 100}
    Private Passed As Integer
    Private Failed As Integer

    <STAThread()>
    Sub Main(ByVal Args() As String)
        Pump.Start()
        Dim Tests As New List(Of KeyValuePair(Of String, Action))
        ' StartTests shows the menu, so it runs first; each other module of tests adds its own.
        StartTests.Add(Tests)
        For Each M In GetType(Harness).Assembly.GetTypes().Where(Function(X) X.Name.EndsWith("Tests") AndAlso X.Name <> "StartTests").OrderBy(Function(X) X.Name)
            M.GetMethod("Add").Invoke(Nothing, New Object() {Tests})
        Next
        For Each T In Tests
            If Args.Length > 0 AndAlso Not T.Key.Contains(Args(0)) Then Continue For
            Messages.Clear()
            Answers.Clear()
            Try
                If Not T.Key.StartsWith("start:") AndAlso Not Menu.Visible Then Menu.Show() : Wait(1500)
                T.Value.Invoke()
                Passed += 1
                Console.WriteLine("PASS " & T.Key)
            Catch ex As Exception
                Failed += 1
                Console.WriteLine("FAIL " & T.Key & ": " & ex.Message)
                Console.WriteLine("     messages: " & String.Join(" | ", Messages))
            End Try
            CloseScreens()
        Next
        Console.WriteLine(Passed & " passed, " & Failed & " failed")
        Environment.Exit(If(Failed = 0, 0, 1))
    End Sub

    ''' <summary>Answers the next message boxes, in order, with these results.</summary>
    Sub Answer(ByVal ParamArray Results() As DialogResult)
        For Each R In Results
            Answers.Enqueue(R)
        Next
    End Sub

    Private Sub Pump_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Pump.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If F.GetType.Name <> "MessageBoxForm" OrElse Not F.Visible Then Continue For
            Dim Text As String = ""
            For Each Fi In F.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If Fi.FieldType Is GetType(String) AndAlso Fi.Name.Contains("text") Then Text = Fi.GetValue(F)
            Next
            Messages.Add(Text)
            F.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
        Next
    End Sub

    ''' <summary>Lets the program run for a while, answering message boxes.</summary>
    Sub Wait(Optional ByVal Ms As Integer = 300)
        Dim Till = Now.AddMilliseconds(Ms)
        While Now < Till
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Function OpenForm(ByVal Name As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.Name = Name AndAlso F.Visible)
    End Function

    ''' <summary>Closes every screen but the menu, so each test starts from it.</summary>
    Sub CloseScreens()
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If F.Name <> "tnmenu" AndAlso F.GetType.Name <> "MessageBoxForm" Then F.Close()
        Next
        Wait(200)
        ' The closed screens' drawing objects are finalized here, while no screen draws (tests/run.sh).
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>Clicks a menu button and logs in through the login pad.</summary>
    Sub Login(ByVal MenuButton As Button, ByVal User As String, ByVal Code As String)
        MenuButton.PerformClick()
        Wait()
        Dim Pad = Global.RENVODOR.My.MyProject.Forms.Wordback
        Pad.WordShow.Text = User
        Pad.code.Text = Code
        Pad.Wordenter.PerformClick()
        Wait()
    End Sub

    Function Menu() As tnmenu
        Return Global.RENVODOR.My.MyProject.Forms.tnmenu
    End Function

    Sub Check(ByVal Condition As Boolean, ByVal What As String)
        If Not Condition Then Throw New Exception(What)
    End Sub

    Public PdfFolder As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    ''' <summary>Waits for the printer to write one more PDF than Before and returns its text.</summary>
    Function WaitForPdf(ByVal Before As Integer) As String
        Dim Till = Now.AddSeconds(30)
        While IO.Directory.GetFiles(PdfFolder).Length <= Before AndAlso Now < Till
            Wait(500)
        End While
        Wait(1500)
        Dim Newest = IO.Directory.GetFiles(PdfFolder).OrderBy(Function(F) IO.File.GetLastWriteTime(F)).Last()
        Dim P = Process.Start(New ProcessStartInfo("pdftotext", """" & Newest & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Text = P.StandardOutput.ReadToEnd()
        P.WaitForExit()
        Return Text
    End Function

    ''' <summary>Clicks a print button, answers "是否預覽" with No and the print dialog with OK; returns the PDF's text.</summary>
    Function PrintSheet(ByVal PrintButton As Button) As String
        Dim Before = IO.Directory.GetFiles(PdfFolder).Length
        Dim Ok As New Timer With {.Interval = 200}
        AddHandler Ok.Tick, Sub()
                                For Each D As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If D.Text = "Print" AndAlso D.Visible Then D.DialogResult = DialogResult.OK : Ok.Stop()
                                Next
                            End Sub
        Ok.Start()
        Answer(DialogResult.No)
        PrintButton.PerformClick()
        Ok.Stop()
        Check(Messages.Contains("是否預覽"), "no preview question")
        Return WaitForPdf(Before)
    End Function

    ''' <summary>Presses a key in a control, as the keyboard would.</summary>
    Sub Press(ByVal C As Control, ByVal Key As Char)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, New Object() {New KeyPressEventArgs(Key)})
        Wait(100)
    End Sub

    ''' <summary>Double-clicks a grid cell, as the mouse would.</summary>
    Sub DoubleClickCell(ByVal Grid As DataGridView, ByVal Row As Integer, ByVal Col As Integer)
        Grid.CurrentCell = Grid.Rows(Row).Cells(Col)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, New Object() {EventArgs.Empty})
        Wait(100)
    End Sub

    ''' <summary>A grid row's cell values joined by "|".</summary>
    Function Cells(ByVal Grid As DataGridView, ByVal Row As Integer) As String
        Return String.Join("|", Grid.Rows(Row).Cells.Cast(Of DataGridViewCell).Select(Function(C) C.Value & ""))
    End Function

    Function Db(ByVal Sql As String, ByVal ParamArray Values() As Object) As Object
        Using Conn As New OdbcConnection("DSN=rfreader")
            Conn.Open()
            Using Cmd As New OdbcCommand(Sql, Conn)
                For Each V In Values
                    Cmd.Parameters.AddWithValue("", V)
                Next
                Return Cmd.ExecuteScalar()
            End Using
        End Using
    End Function
End Module
