' Manages the user-account table behind a grid-and-editor form: loading 'User' rows, showing one
' record's 21 lv flags as checkboxes, and adding, editing and deleting users over the ODBC
' connection string taken from tnmenu. Each database action opens RfConn, runs its command and
' closes it, and several handlers exit early while RfConn is still open. NewRow, set by the Add
' and Edit buttons, tells the save handler whether to insert or update. Rows whose third grid cell
' is 1 are copied into PTdata and printed as barcode labels through DirPrint, one page per Print
' call.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.Odbc
Imports System.Drawing.Printing

Public Class userid
    Dim MDBConn As New OleDb.OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Kindno As String
    Dim WinGiftConn As New OdbcConnection
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    Dim Kindcoin As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RowStyle As New DataGridViewCellStyle
    Dim RowToTal As Integer, RowList As Integer
    ''' <summary>
    ''' PTdata holds the label text during a print run: column 0 is the user id for the barcode and
    ''' column 1 is the name. TotalLines counts filled rows, Page and Count locate the current
    ''' page's first row, and Lines is the number of labels per page, which Button5 resets to 16
    ''' before each run.
    ''' </summary>
    Dim PTdata(100000, 2) As String, TotalLines As Integer = 0, Page As Integer = 0, Count As Integer = 0, Lines As Integer = 50
    Dim SQL As String
    Dim RM As Resources.ResourceManager
    Dim CI As System.Globalization.CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font

    ''' <summary>
    ''' Runs after each grid selection, save, cancel or delete, so the editor always reflects the
    ''' grid's current row. The early exit on an open RfConn keeps a second reader from being
    ''' started on the shared connection.
    ''' </summary>
    Sub ShowData()
        If Grid1.Rows.Count < 1 Then Exit Sub
        If RfConn.State = System.Data.ConnectionState.Open Then
            Exit Sub
        End If
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        SQL = "select * from userid where userid=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        ' Appending "" turns an empty cell value (Nothing) into an empty string, so the query
        ' simply finds no row instead of failing.
        RFConnCom.Parameters.AddWithValue("userid", Grid1.CurrentRow.Cells(0).Value & "")
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            id.Text = rs("userid")
            cname.Text = rs("name")
            usercode.Text = rs("code")
            ' Rebuilds LogDay from the record's date column as yyyy-MM-dd. Str gives a leading
            ' space for the sign, so month 3 becomes " 3", Trim gives "3", "00" + "3" is "003" and
            ' Right(…, 2) keeps "03".
            LogDay = Trim(Str(Year(rs("date")))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(rs("date")))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs("date")))), 2)


            ' Each lvNN column is stored as 1 or 0. Any value other than 1 leaves its checkbox
            ' unchecked, and Button6 writes the checkboxes back in the same 1/0 form.
            If rs("lv01") = 1 Then
                lv01.Checked = True
            Else
                lv01.Checked = False
            End If
            If rs("lv02") = 1 Then
                lv02.Checked = True
            Else
                lv02.Checked = False
            End If
            If rs("lv03") = 1 Then
                lv03.Checked = True
            Else
                lv03.Checked = False
            End If
            If rs("lv04") = 1 Then
                lv04.Checked = True
            Else
                lv04.Checked = False
            End If
            If rs("lv05") = 1 Then
                lv05.Checked = True
            Else
                lv05.Checked = False
            End If
            If rs("lv06") = 1 Then
                lv06.Checked = True
            Else
                lv06.Checked = False
            End If
            If rs("lv07") = 1 Then
                lv07.Checked = True
            Else
                lv07.Checked = False
            End If
            If rs("lv08") = 1 Then
                lv08.Checked = True
            Else
                lv08.Checked = False
            End If
            If rs("lv09") = 1 Then
                lv09.Checked = True
            Else
                lv09.Checked = False
            End If
            If rs("lv10") = 1 Then
                lv10.Checked = True
            Else
                lv10.Checked = False
            End If
            If rs("lv11") = 1 Then
                lv11.Checked = True
            Else
                lv11.Checked = False
            End If
            If rs("lv12") = 1 Then
                lv12.Checked = True
            Else
                lv12.Checked = False
            End If

            If rs("lv13") = 1 Then
                lv13.Checked = True
            Else
                lv13.Checked = False
            End If
            If rs("lv14") = 1 Then
                lv14.Checked = True
            Else
                lv14.Checked = False
            End If
            If rs("lv15") = 1 Then
                lv15.Checked = True
            Else
                lv15.Checked = False
            End If
            If rs("lv16") = 1 Then
                lv16.Checked = True
            Else
                lv16.Checked = False
            End If
            If rs("lv17") = 1 Then
                lv17.Checked = True
            Else
                lv17.Checked = False
            End If
            If rs("lv18") = 1 Then
                lv18.Checked = True
            Else
                lv18.Checked = False
            End If
            If rs("lv19") = 1 Then
                lv19.Checked = True
            Else
                lv19.Checked = False
            End If
            If rs("lv20") = 1 Then
                lv20.Checked = True
            Else
                lv20.Checked = False
            End If
            If rs("lv21") = 1 Then
                lv21.Checked = True
            Else
                lv21.Checked = False
            End If
        End If
        Finally
            ' The Finally block closes the reader and connection even when no row matched or a
            ' field read threw. That clears the RfConn.State guard for the next call.
            If rs IsNot Nothing Then rs.Close()
            RfConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Only direct children of px are touched, so controls nested one container deeper keep their
    ''' font. The font comes from tnmenu.vbFP, not this form's own vbFP.
    ''' </summary>
    Sub Clearall(ByVal px As Control)
        Dim cc As Control
        Dim i As Integer = 0
        For Each cc In px.Controls
            If TypeOf px.Controls(i) Is Label Then px.Controls(i).Font = tnmenu.vbFP
            If TypeOf px.Controls(i) Is CheckBox Then px.Controls(i).Font = tnmenu.vbFP
            i = i + 1
        Next
    End Sub

    Private Sub userid_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button21.Text
        ' Localised strings are looked up through this ResourceManager, and CI picks the culture.
        ' Lang_X "E" also creates the bold Arial fonts, and "C" leaves CI unset.
        RM = New Resources.ResourceManager("RENVODOR.userid", System.Reflection.Assembly.GetExecutingAssembly()) '多國語系
        Select Case tnmenu.Lang_X
            Case "T" : CI = New System.Globalization.CultureInfo("zh-TW")
            Case "C"
            Case "E" : CI = New System.Globalization.CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case Else : CI = New System.Globalization.CultureInfo("zh-TW")
        End Select

        ' In English mode, labels and group boxes on the form get tnmenu's font. The labels and
        ' checkboxes inside the three group boxes are then handled by Clearall.
        If tnmenu.Lang_X = "E" Then
            Dim i As Integer
            Dim cc As Control
            For i = 0 To Me.Controls.Count - 1
                If TypeOf Me.Controls(i) Is Label Then Me.Controls(i).Font = tnmenu.vbFP
                If TypeOf Me.Controls(i) Is GroupBox Then Me.Controls(i).Font = tnmenu.vbFP : cc = New Control(Me.Controls(i).Name)
            Next
            Clearall(GroupBox1)
            Clearall(GroupBox2)
            Clearall(GroupBox3)
        End If


        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str

        ' LogTime is built as hh:mm:ss with the same pad-to-two-digits pattern, so hour 7 becomes
        ' "07". LogDay is then reset to today.
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Only rows with opertor 'User' are listed, and the insert in Button6 writes that same
        ' value so new users remain visible after reload.
        SQL = "Select * from userid where opertor='User' order by userid"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            Grid1.Rows.Add(rs("userid"), rs("name"))
        Loop
        rs.Close()
        RfConn.Close()
        ' Selecting the first cell before ShowData gives CurrentRow a value. Without it the editor
        ' would open empty even when rows exist.
        If Grid1.Rows.Count > 0 Then Grid1.CurrentCell = Grid1.Rows(0).Cells(0)
        Grid1.Focus()
        ShowData()

        ' In Chinese mode "C", label and button captions are converted with StrConv, and group
        ' boxes and panels are passed to rfpcb_lib.exChangSimpLe for their contents.
        If tnmenu.Lang_X = "C" Then '=====================================喚簡體=========================================
            Dim cc As Control
            Dim i As Integer = 0
            For Each cc In Me.Controls
                If TypeOf Me.Controls(i) Is Label Then Me.Controls(i).Text = StrConv(Me.Controls(i).Text, vbSimplifiedChinese, 2052)  '按鈕改簡體
                If TypeOf Me.Controls(i) Is Button Then Me.Controls(i).Text = StrConv(Me.Controls(i).Text, vbSimplifiedChinese, 2052)  '按鈕改簡體
                If TypeOf Me.Controls(i) Is GroupBox Then rfpcb_lib.exChangSimpLe(Me.Controls(i)) '框框內的全部按鈕
                If TypeOf Me.Controls(i) Is Panel Then rfpcb_lib.exChangSimpLe(Me.Controls(i))
                i = i + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' A click in column 2 flips that row's print flag between 0 and 1, and Button5 reads that flag
    ''' to choose which users to print. Any other column loads the clicked user into the editor.
    ''' </summary>
    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        If Grid1.Rows.Count < 1 Then Exit Sub
        If Grid1.CurrentCell.ColumnIndex = 2 Then
            Select Case CInt(Grid1.CurrentRow.Cells(2).Value)
                Case 0
                    Grid1.CurrentRow.Cells(2).Value = 1
                Case 1
                    Grid1.CurrentRow.Cells(2).Value = 0
            End Select

        Else
            ShowData()
        End If
    End Sub

    ''' <summary>
    ''' Puts the form into add mode. The editor group is enabled, while the button group and grid
    ''' are disabled so the selection cannot change before Save or Cancel. The id box is editable
    ''' only in this mode.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        NewRow = True
        id.Text = ""
        cname.Text = ""
        usercode.Text = ""
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        GroupBox1.Enabled = True
        GroupBox2.Enabled = False
        Grid1.Enabled = False
        id.Enabled = True
        id.Focus()
    End Sub

    ''' <summary>
    ''' Saves the editor. Each checkbox becomes 1 or 0, the id and name must be non-blank, the user
    ''' confirms (No is the default button), and then NewRow chooses between insert and update.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim lvv01, lvv02, lvv03, lvv04, lvv05, lvv06, lvv07, lvv08, lvv09, lvv10, lvv11, lvv12, lvv13, lvv14, lvv15, lvv16, lvv17, lvv18, lvv19, lvv20, lvv21 As Integer
        If lv01.Checked = True Then lvv01 = 1 Else lvv01 = 0
        If lv02.Checked = True Then lvv02 = 1 Else lvv02 = 0
        If lv03.Checked = True Then lvv03 = 1 Else lvv03 = 0
        If lv04.Checked = True Then lvv04 = 1 Else lvv04 = 0
        If lv05.Checked = True Then lvv05 = 1 Else lvv05 = 0
        If lv06.Checked = True Then lvv06 = 1 Else lvv06 = 0
        If lv07.Checked = True Then lvv07 = 1 Else lvv07 = 0
        If lv08.Checked = True Then lvv08 = 1 Else lvv08 = 0
        If lv09.Checked = True Then lvv09 = 1 Else lvv09 = 0
        If lv10.Checked = True Then lvv10 = 1 Else lvv10 = 0
        If lv11.Checked = True Then lvv11 = 1 Else lvv11 = 0
        If lv12.Checked = True Then lvv12 = 1 Else lvv12 = 0
        If lv13.Checked = True Then lvv13 = 1 Else lvv13 = 0
        If lv14.Checked = True Then lvv14 = 1 Else lvv14 = 0
        If lv15.Checked = True Then lvv15 = 1 Else lvv15 = 0
        If lv16.Checked = True Then lvv16 = 1 Else lvv16 = 0
        If lv17.Checked = True Then lvv17 = 1 Else lvv17 = 0
        If lv18.Checked = True Then lvv18 = 1 Else lvv18 = 0
        If lv19.Checked = True Then lvv19 = 1 Else lvv19 = 0
        If lv20.Checked = True Then lvv20 = 1 Else lvv20 = 0
        If lv21.Checked = True Then lvv21 = 1 Else lvv21 = 0
        If Trim(id.Text) = "" Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgiderror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        If Trim(cname.Text) = "" Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msginputerror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        If RfConn.State = System.Data.ConnectionState.Open Then
            Exit Sub
        End If
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "saveyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "msgsave"))
        If Result = MsgBoxResult.No Then Exit Sub
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' On insert, the id is looked up first; an existing row shows the id error and aborts
        ' without writing. Text fields go through rfpcb_lib.tTransfer before being placed in the
        ' SQL.
        If NewRow = True Then
            SQL = "select * from userid where userid=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("userid", id.Text)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgiderror"), MsgBoxStyle.OkOnly, "Error")
                rs.Close()
                RfConn.Close()
                Exit Sub
            End If
            SQL = "insert into userid (userid,name,code,opertor,lv01,lv02,lv03,lv04,lv05,lv06,lv07,lv08,lv09,lv10,lv11,lv12,lv13,lv14,lv15,lv16,lv17,lv18,lv19,lv20,lv21) values ('" & rfpcb_lib.tTransfer(id.Text) & "','" & rfpcb_lib.tTransfer(cname.Text) & "','" & rfpcb_lib.tTransfer(usercode.Text) & "','User','" & lvv01 & "','" & lvv02 & "','" & lvv03 & "','" & lvv04 & "','" & lvv05 & "','" & lvv06 & "','" & lvv07 & "','" & lvv08 & "','" & lvv09 & "','" & lvv10 & "','" & lvv11 & "','" & lvv12 & "','" & lvv13 & "','" & lvv14 & "','" & lvv15 & "','" & lvv16 & "','" & lvv17 & "','" & lvv18 & "','" & lvv19 & "','" & lvv20 & "','" & lvv21 & "')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()

            ' The new user is put at the top of the grid and made current, so the ShowData call at
            ' the end reloads the record just written.
            Grid1.Rows.Insert(0, id.Text, cname.Text)
            Grid1.CurrentCell = Grid1.Rows(0).Cells(0)
            rs.Close()
        Else
            ' The update is keyed on id.Text. Button3 disables the id box in edit mode, so the key
            ' stays that of the record loaded from the grid.
            SQL = "update userid set name='" & rfpcb_lib.tTransfer(cname.Text) & "',code='" & rfpcb_lib.tTransfer(usercode.Text) & "',lv01='" & lvv01 & "',lv02='" & lvv02 & "',lv03='" & lvv03 & "',lv04='" & lvv04 & "',lv05='" & lvv05 & "',lv06='" & lvv06 & "',lv07='" & lvv07 & "',lv08='" & lvv08 & "',lv09='" & lvv09 & "',lv10='" & lvv10 & "',lv11='" & lvv11 & "',lv12='" & lvv12 & "',lv13='" & lvv13 & "',lv14='" & lvv14 & "',lv15='" & lvv15 & "',lv16='" & lvv16 & "',lv17='" & lvv17 & "',lv18='" & lvv18 & "',lv19='" & lvv19 & "',lv20='" & lvv20 & "',lv21='" & lvv21 & "' where userid=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("userid", id.Text)
            RFConnCom.ExecuteNonQuery()
        End If
        RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), MsgBoxStyle.OkOnly, GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
        ' Leaves add/edit mode by re-enabling the grid and button group, then refreshes the editor
        ' from the current row.
        GroupBox1.Enabled = False
        GroupBox2.Enabled = True
        Grid1.Enabled = True
        ShowData()

    End Sub

    ''' <summary>
    ''' Cancel: restores browse mode and reloads the current row, so unsaved edits in the editor are
    ''' discarded.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GroupBox1.Enabled = False
        GroupBox2.Enabled = True
        Grid1.Enabled = True
        ShowData()
    End Sub

    ''' <summary>
    ''' Edit mode: the record is reloaded first so the editor starts from stored values. NewRow
    ''' False routes Save to the update branch, and the id is locked.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ShowData()
        NewRow = False
        GroupBox1.Enabled = True
        GroupBox2.Enabled = False
        Grid1.Enabled = False
        id.Enabled = False
    End Sub

    ''' <summary>
    ''' ShowData runs before the confirmation so that id.Text, which the delete uses as its key, is
    ''' the current grid row's id. After the delete the grid row is removed and the editor shows the
    ''' row that becomes current.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If RfConn.State = System.Data.ConnectionState.Open Then
            Exit Sub
        End If
        ShowData()
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "delyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "msgdel"))
        If Result = MsgBoxResult.No Then Exit Sub
        'RF
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "delete from  userid where userid=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("userid", id.Text)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        If Grid1.Rows.Count > 0 Then
            Grid1.Rows.RemoveAt(Grid1.CurrentCell.RowIndex)
            ShowData()
        End If
    End Sub

    ''' <summary>
    ''' Only codes 48–57 plus 8 and 46 pass through to the code box. Any other key has its KeyChar
    ''' replaced with Chr(0), so nothing is typed.
    ''' </summary>
    Private Sub usercode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles usercode.KeyPress
        '------------------輸入不可打字---------Start--------------------
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 46 Then '0-9 允許輸入
        Else
            e.KeyChar = Chr(0)
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the combo box from the printers installed on this machine, in the order
    ''' PrinterSettings lists them.
    ''' </summary>
    Private Sub LoadListPrinter(ByVal Ctrl As ComboBox)
        Ctrl.Items.Clear()
        For i As Integer = 0 To PrinterSettings.InstalledPrinters.Count - 1
            Dim st As String = PrinterSettings.InstalledPrinters(i)
            Ctrl.Items.Add(Trim(st))
        Next
    End Sub

    ''' <summary>
    ''' The list is refilled on every click and the first printer is selected, which in turn fires
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub receiptname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles receiptname.Click
        LoadListPrinter(receiptname)
        receiptname.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Both print documents are pointed at the chosen printer, so later Print calls go to it.
    ''' </summary>
    Private Sub receiptname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles receiptname.SelectedIndexChanged
        DirPrint.PrinterSettings.PrinterName = receiptname.Text
        sPrintDoc.PrinterSettings.PrinterName = receiptname.Text
    End Sub

    Private Sub DirPrint_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles DirPrint.PrintPage
        Dim vbFont As New Font("新細明體", 22)
        Dim vbFont1 As New Font("新細明體", 18)
        Dim vbFont2 As New Font("新細明體", 12)
        Dim g As Graphics = e.Graphics
        Dim BCFONT As New Font("CODE 3of9", 50)  '50
        RowList = 0
        Count = Page * Lines
        For i As Integer = Count To (Count + Lines - 1)
            If (i Mod 2) = 0 Then
                ' The id is upper-cased and wrapped in asterisks, the start and stop characters a
                ' Code 39 barcode font expects, and drawn in that font above the name.
                g.DrawString("*" + UCase(PTdata(i, 0)) + "*", BCFONT, Brushes.Black, 20, 10 + RowList)
                g.DrawString(PTdata(i, 1), vbFont1, Brushes.Black, 20, 80 + RowList)
                g.DrawString("------------------------------------------------------", vbFont2, Brushes.Black, 20, 130 + RowList)
            Else
                g.DrawString("*" + UCase(PTdata(i, 0)) + "*", BCFONT, Brushes.Black, 430, 10 + RowList)
                g.DrawString(PTdata(i, 1), vbFont1, Brushes.Black, 430, 80 + RowList)
                g.DrawString("------------------------------------------------------", vbFont2, Brushes.Black, 430, 130 + RowList)
                RowList = RowList + 140
            End If
            ' RowToTal counts labels printed across all pages. Reaching TotalLines ends the page
            ' early and also stops Button5's print loop.
            RowToTal = RowToTal + 1
            If RowToTal >= TotalLines Then Exit For
        Next
        Page = Page + 1
        vbFont.Dispose()
        vbFont1.Dispose()
        vbFont2.Dispose()
        BCFONT.Dispose()
    End Sub

    ''' <summary>
    ''' Collects every grid row whose print flag is 1 into PTdata, keeping grid order. Then each
    ''' DirPrint.Print call prints one page, advancing Page, until every collected row has been
    ''' drawn. With no flagged rows TotalLines stays 0 and the loop does not run.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer
        RowToTal = 0 : Page = 0 : Count = 0 : Lines = 16 : RowList = 0 : TotalLines = 0
        For i = 0 To Grid1.Rows.Count - 1
            If Grid1.Rows(i).Cells(2).Value = 1 Then
                PTdata(TotalLines, 0) = Grid1.Rows(i).Cells(0).Value
                PTdata(TotalLines, 1) = Grid1.Rows(i).Cells(1).Value
                TotalLines = TotalLines + 1
            End If
        Next i
        If Grid1.Rows.Count = 0 Then
            Exit Sub
        End If
        While RowToTal < TotalLines
            DirPrint.Print()
        End While
    End Sub


    ''' <summary>
    ''' Left empty; the column 2 flag is toggled in Grid1_Click.
    ''' </summary>
    Private Sub Grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

    Private Sub sPrintPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sPrintPre.Load
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter
    End Sub

End Class
