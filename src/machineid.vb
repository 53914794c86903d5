''' <summary>
''' Machine master: lists, adds, edits and deletes the machcurr rows that every entry screen looks
''' machines up in, keyed on machid. After each change tnmenu.Mach_NO is filled again, so the
''' running program sees the change.
''' </summary>
Public Class machineid
    ''' <summary>
    ''' Each database routine replaces RfConn with a new connection built from RFreaderStr, opens it
    ''' and closes it before it returns.
    ''' </summary>
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim rs As Odbc.OdbcDataReader
    Dim RFreaderStr As String
    Dim SQL As String
    ''' <summary>
    ''' Button1 sets NewRow to True and Button3 sets it to False; Button6 then uses it to choose
    ''' between the insert and the update statement.
    ''' </summary>
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim LogDay As String

    ''' <summary>The twelve monthly categories bd1m1..bd1m12, in month order.</summary>
    Function Months() As TextBox()
        ' Button6 binds the month parameters in this order, and ShowData maps index i to column
        ' bd1m(i+1), so the array order must match both.
        Return New TextBox() {bd1m1, bd1m2, bd1m3, bd1m4, bd1m5, bd1m6, bd1m7, bd1m8, bd1m9, bd1m10, bd1m11, bd1m12}
    End Function

    ''' <summary>
    ''' Fills Grid1 and tnmenu.Mach_NO from machcurr in the shape of tnmenu's Load (same order and
    ''' columns); Mach_NO is cleared first so a deleted machine leaves no row behind.
    ''' </summary>
    Sub MachList()
        ' TotalLines is the row index into tnmenu.Mach_NO. Mach_NO needs a row for every machcurr
        ' row, because row k is written at index k.
        Dim TotalLines As Integer = 0
        Grid1.Rows.Clear()
        ' Length is the element count across both dimensions, so every cell of Mach_NO is emptied.
        Array.Clear(tnmenu.Mach_NO, 0, tnmenu.Mach_NO.Length)
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from machcurr order by machno,machser"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            ' machid sits in grid column 3, which ShowData, Button6 and the delete path read back.
            Grid1.Rows.Add(rs("machno"), rs("machser"), rs("machine"), rs("machid"), rs("machfl"), rs("unpri"))
            tnmenu.Mach_NO(TotalLines, 0) = rs("machno")
            tnmenu.Mach_NO(TotalLines, 1) = rs("machine")
            tnmenu.Mach_NO(TotalLines, 2) = rs("machid")
            tnmenu.Mach_NO(TotalLines, 3) = rs("machser")
            tnmenu.Mach_NO(TotalLines, 4) = rs("machfl")
            tnmenu.Mach_NO(TotalLines, 5) = rs("unpri")
            TotalLines = TotalLines + 1
        End While
        rs.Close()
        RfConn.Close()
    End Sub

    Sub ShowData()
        ' An empty grid has no current row, so nothing is loaded.
        If Grid1.Rows.Count < 1 Then Exit Sub
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "select * from machcurr where machid=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        ' Appending "" turns a Nothing cell value into an empty string before binding.
        RFConnCom.Parameters.AddWithValue("machid", Grid1.CurrentRow.Cells(3).Value & "")
        rs = RFConnCom.ExecuteReader
        ' When no row matches, the text boxes keep whatever they showed before.
        If rs.Read Then
            machno.Text = rs("machno")
            machser.Text = rs("machser")
            machine.Text = rs("machine")
            machid.Text = rs("machid")
            machfl.Text = rs("machfl")
            unpri.Text = rs("unpri")
            For i As Integer = 0 To 11
                Months()(i).Text = rs("bd1m" & (i + 1))
            Next
        End If
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub machineid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button28.Text
        ' The connection string must be set before MachList runs.
        RFreaderStr = tnmenu.RFreader_Str
        MachList()
        ' Selecting the first cell gives ShowData a current row, so the form opens showing the
        ' first machine.
        If Grid1.Rows.Count > 0 Then Grid1.CurrentCell = Grid1.Rows(0).Cells(0)
        ShowData()
        If tnmenu.Lang_X = "C" Then '=====================================喚簡體=========================================
            Dim cc As Control
            Dim i As Integer = 0
            ' The counter i walks the same positions as cc. Each GroupBox placed directly on the
            ' form is passed to rfpcb_lib.exChangSimpLe when Lang_X is "C".
            For Each cc In Me.Controls
                If TypeOf Me.Controls(i) Is GroupBox Then rfpcb_lib.exChangSimpLe(Me.Controls(i)) '框框內的全部按鈕
                i = i + 1
            Next
        End If
    End Sub

    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        ShowData()
    End Sub

    ''' <summary>Add mode: only the edit group is usable until Save or Cancel.</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        NewRow = True
        machno.Text = ""
        machser.Text = ""
        machine.Text = ""
        machid.Text = ""
        machfl.Text = ""
        unpri.Text = ""
        For Each Box As TextBox In Months()
            Box.Text = ""
        Next
        GroupBox1.Enabled = True
        GroupBox2.Enabled = False
        ' Disabling the grid stops Grid1_Click from reloading the fields while a new machine is
        ' being typed.
        Grid1.Enabled = False
        ' The key can be typed only in add mode; Button3 locks it.
        machid.Enabled = True
        machno.Focus()
    End Sub

    ''' <summary>
    ''' machid is the key the entry screens and reports look machines up by, so it is required and
    ''' a new one must not exist yet. editdate records the day of the change.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The required fields are checked before the save confirmation is asked.
        If Trim(machno.Text) = "" Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmacherror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        If Trim(machid.Text) = "" Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "saveyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "msgsave"))
        If Result = MsgBoxResult.No Then Exit Sub
        LogDay = Format(Today, "yyyy-MM-dd")
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Only a new row is checked for an existing machid; an update keys on the locked machid.
        If NewRow = True Then
            SQL = "select * from machcurr where machid=?"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machid", machid.Text)
            rs = RFConnCom.ExecuteReader
            ' For a duplicate, the reader and connection are closed and the form stays in add mode
            ' so the key can be changed.
            If rs.Read Then
                rs.Close()
                RfConn.Close()
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgmachiderror"), MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If
            rs.Close()
            ' ODBC binds the ? markers by position. Both statements put machid last, so one
            ' parameter sequence serves insert and update.
            SQL = "insert into machcurr (machno,machser,machine,machfl,unpri,editdate,bd1m1,bd1m2,bd1m3,bd1m4,bd1m5,bd1m6,bd1m7,bd1m8,bd1m9,bd1m10,bd1m11,bd1m12,machid) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        Else
            SQL = "update machcurr set machno=?,machser=?,machine=?,machfl=?,unpri=?,editdate=?,bd1m1=?,bd1m2=?,bd1m3=?,bd1m4=?,bd1m5=?,bd1m6=?,bd1m7=?,bd1m8=?,bd1m9=?,bd1m10=?,bd1m11=?,bd1m12=? where machid=?"
        End If
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("machno", machno.Text)
        RFConnCom.Parameters.AddWithValue("machser", machser.Text)
        RFConnCom.Parameters.AddWithValue("machine", machine.Text)
        RFConnCom.Parameters.AddWithValue("machfl", machfl.Text)
        ' Val reads the leading number, so "12.5x" binds 12.5 and non-numeric text binds 0.
        RFConnCom.Parameters.AddWithValue("unpri", Val(unpri.Text))
        RFConnCom.Parameters.AddWithValue("editdate", LogDay)
        For Each Box As TextBox In Months()
            ' The parameter names are only labels; the Months order is what fills bd1m1 through
            ' bd1m12.
            RFConnCom.Parameters.AddWithValue(Box.Name, Box.Text)
        Next
        RFConnCom.Parameters.AddWithValue("machid", machid.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), MsgBoxStyle.OkOnly, GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
        GroupBox1.Enabled = False
        GroupBox2.Enabled = True
        Grid1.Enabled = True
        ' MachList refreshes both the grid and tnmenu.Mach_NO.
        MachList()
        ' The saved machine is made current again, so ShowData shows the stored row.
        For Each Row As DataGridViewRow In Grid1.Rows
            ' The cell value is compared with the text typed. If several rows matched, the last
            ' one would become current.
            If Row.Cells(3).Value = machid.Text Then Grid1.CurrentCell = Row.Cells(0)
        Next
        ShowData()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GroupBox1.Enabled = False
        GroupBox2.Enabled = True
        Grid1.Enabled = True
        ' Cancel reloads the current grid row, so typed edits or cleared add-mode fields are
        ' replaced by stored values.
        ShowData()
    End Sub

    ''' <summary>Edit mode: the row shown is updated, keyed on its machid, which cannot change.</summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Reloading first makes the edit fields hold the stored row of the current grid line.
        ShowData()
        NewRow = False
        GroupBox1.Enabled = True
        GroupBox2.Enabled = False
        Grid1.Enabled = False
        machid.Enabled = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Reloading first sets machid.Text to the selected row's key, which the delete statement
        ' uses.
        ShowData()
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "delyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "msgdel"))
        If Result = MsgBoxResult.No Then Exit Sub
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "delete from machcurr where machid=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("machid", machid.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        MachList()
        ' After a delete the selection returns to the first machine, if any remain.
        If Grid1.Rows.Count > 0 Then Grid1.CurrentCell = Grid1.Rows(0).Cells(0)
        ShowData()
    End Sub
End Class
