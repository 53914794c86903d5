Imports System.IO
''' <summary>
''' A login keypad form that takes a user ID and a numeric code, either from on-screen buttons or
''' the physical keyboard. It checks them against the userid table over an ODBC connection and, if
''' the user's permission column for KeyIndex is 1, opens the matching screen and closes itself. KNo
''' is the shared routing flag: 2 sends keypad input to the code box, any other value to WordShow,
''' and clicking either box switches it. Load must run first because it copies KeyIndex and the
''' connection strings from tnmenu and applies the language-dependent fonts or simplified-Chinese
''' captions. Wordenter_Click does the whole check and writes tnmenu.Edit_USER and tnmenu.Edit_OK
''' from the matched row.
''' </summary>
Public Class Wordback
  Dim RM As Resources.ResourceManager
  Dim CI As Globalization.CultureInfo

  Dim vbFP As Font
  Dim vbHead As Font

  Dim MDBConn As New OleDb.OleDbConnection
  Dim MDBCom As OleDb.OleDbCommand
  Dim Mrs As OleDb.OleDbDataReader
  Dim MDBStr As String

  Dim SQL As String
  Dim LogTime As String
  Dim LogDay As String

  Dim Checksum As Long

  Dim myerror As Exception
  Dim PressSTOP As Integer
  Dim TransferMON As Integer
  Dim Kindno As String

  Dim WinGiftConn As New Odbc.OdbcConnection
  Dim WinGiftConnCom As Odbc.OdbcCommand
  Dim WinGiftStr As String
  Dim rs As Odbc.OdbcDataReader

  ''' <summary>
  ''' Created with New so that State can be tested before any login; Wordenter_Click replaces it
  ''' with a connection built from RFreaderStr. The key handlers and Wordenter_Click treat an Open
  ''' state as a check already in progress and return at once.
  ''' </summary>
  Dim RfConn As New Odbc.OdbcConnection
  Dim RFConnCom As Odbc.OdbcCommand
  ''' <summary>
  ''' ODBC connection string copied from tnmenu.RFreader_Str in Load and used for every login
  ''' lookup.
  ''' </summary>
  Dim RFreaderStr As String

  Dim COM_Port As String
  Dim Kindcoin As String

  ''' <summary>
  ''' Input target for the keypad: 2 means the code box, anything else means WordShow. Load and
  ''' WordShow_Click set it to 1, code_Click sets it to 2, and letter buttons are ignored while it
  ''' is 2.
  ''' </summary>
  Dim KNo As Integer
  Dim NewRow As Boolean
  Dim Result As MsgBoxResult

  ''' <summary>
  ''' Copied from tnmenu.Key_Index in Load. It picks both the lvNN permission column that
  ''' Wordenter_Click tests and the form it opens, e.g. 2001 to 2004 all test lv02 but open four
  ''' different forms.
  ''' </summary>
  Dim KeyIndex As Integer

  ''' <summary>
  ''' Closes the form with no login check, leaving every tnmenu value untouched.
  ''' </summary>
  Private Sub tenkeyx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkeyx.Click
    Me.Close()
  End Sub
  ''' <summary>
  ''' Each digit button appends its own caption to whichever box KNo selects; tenkey2 through
  ''' tenkey0 below follow the same pattern.
  ''' </summary>
  Private Sub tenkey1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey1.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey1.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey1.Text
    End If
  End Sub
  Private Sub tenkey2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey2.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey2.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey2.Text
    End If
  End Sub
  Private Sub tenkey3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey3.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey3.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey3.Text
    End If
  End Sub
  Private Sub tenkey4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey4.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey4.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey4.Text
    End If
  End Sub
  Private Sub tenkey5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey5.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey5.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey5.Text
    End If
  End Sub
  Private Sub tenkey6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey6.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey6.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey6.Text
    End If
  End Sub
  Private Sub tenkey7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey7.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey7.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey7.Text
    End If
  End Sub
  Private Sub tenkey8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey8.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey8.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey8.Text
    End If
  End Sub
  Private Sub tenkey9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey9.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey9.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey9.Text
    End If
  End Sub
  Private Sub tenkey0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenkey0.Click
    If KNo = 2 Then
      code.Text = code.Text & Me.tenkey0.Text
    Else
      Me.WordShow.Text = Me.WordShow.Text & Me.tenkey0.Text
    End If
  End Sub
  ''' <summary>
  ''' Empties only the box KNo currently selects; the other box keeps its text.
  ''' </summary>
  Private Sub Wordclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordclear.Click
    If KNo = 2 Then
      code.Text = ""
    Else
      Me.WordShow.Text = ""
    End If
  End Sub
  Private Sub tenback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tenback.Click
    If KNo = 2 Then
      ' The length check matters because Left with a length of -1 raises an ArgumentException on
      ' an empty box.
      If Len(code.Text) = 0 Then Exit Sub
      code.Text = Microsoft.VisualBasic.Left(code.Text, Len(code.Text) - 1)
    Else
      If Len(WordShow.Text) = 0 Then Exit Sub
      Me.WordShow.Text = Microsoft.VisualBasic.Left(Me.WordShow.Text, Len(Me.WordShow.Text) - 1)
    End If
  End Sub
  ''' <summary>
  ''' Letter buttons only ever feed the ID box, so no letter can reach the numeric code; the rest of
  ''' the alphabet below works the same way.
  ''' </summary>
  Private Sub Worda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Worda.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Worda.Text
  End Sub
  Private Sub Wordb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordb.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordb.Text
  End Sub
  Private Sub Wordc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordc.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordc.Text
  End Sub
  Private Sub Wordd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordd.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordd.Text
  End Sub
  Private Sub Worde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Worde.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Worde.Text
  End Sub
  Private Sub Wordf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordf.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordf.Text
  End Sub
  Private Sub Wordg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordg.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordg.Text
  End Sub
  Private Sub Wordh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordh.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordh.Text
  End Sub
  Private Sub Wordi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordi.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordi.Text
  End Sub
  Private Sub Wordj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordj.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordj.Text
  End Sub
  Private Sub Wordk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordk.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordk.Text
  End Sub
  Private Sub Wordl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordl.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordl.Text
  End Sub
  Private Sub Wordm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordm.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordm.Text
  End Sub
  Private Sub Wordn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordn.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordn.Text
  End Sub
  Private Sub Wordo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordo.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordo.Text
  End Sub
  Private Sub Wordp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordp.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordp.Text
  End Sub
  Private Sub Wordq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordq.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordq.Text
  End Sub
  Private Sub Wordr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordr.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordr.Text
  End Sub
  Private Sub Words_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Words.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Words.Text
  End Sub
  Private Sub Wordt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordt.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordt.Text
  End Sub
  Private Sub Wordu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordu.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordu.Text
  End Sub
  Private Sub Wordv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordv.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordv.Text
  End Sub
  Private Sub Wordw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordw.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordw.Text
  End Sub
  Private Sub Wordx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordx.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordx.Text
  End Sub
  Private Sub Wordy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordy.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordy.Text
  End Sub
  Private Sub Wordz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordz.Click
    If KNo = 2 Then Exit Sub
    Me.WordShow.Text = Me.WordShow.Text & Me.Wordz.Text
  End Sub
  ''' <summary>
  ''' Looks up the typed ID, compares the stored code with the code box, then tests one permission
  ''' column chosen by KeyIndex. Only when that column is 1 does it open the target form and close
  ''' this one. Query failures go to errrd, and failures while launching the external upload program
  ''' go to err20.
  ''' </summary>
  Private Sub Wordenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wordenter.Click
    Dim myok As Integer
    ' An empty ID does nothing, not even an error message.
    If Me.WordShow.Text = "" Then Exit Sub
    myok = 0
    ' Reset before the lookup, so an unknown ID, a wrong code or a query error leaves Edit_OK at 0
    ' rather than at a previous user's value.
    tnmenu.Edit_OK = 0
    ' The connection stays open while the permission message box is up, and that box lets clicks
    ' through. A second Enter in that window returns here instead of opening another connection.
    If RfConn.State = ConnectionState.Open Then Exit Sub

    RfConn = New Odbc.OdbcConnection(RFreaderStr)
    RfConn.Open()
    On Error GoTo errrd

    ' ODBC binds ? placeholders by position, so the name given to AddWithValue below is only a
    ' label.
    SQL = "Select * from userid where userid=?"
    RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
    RFConnCom.Parameters.AddWithValue("userid", Me.WordShow.Text)
    rs = RFConnCom.ExecuteReader
    If rs.Read Then
      ' The stored code is compared with the typed text. On a mismatch, the reader and connection
      ' are closed before the message, so nothing stays open while it is shown.
      If rs.Item("code") <> Me.code.Text Then
        rs.Close() : RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgcodeerror"), , "Error")
        Exit Sub
      End If
      ' The ID box is overwritten with the user's name. Edit_USER and Edit_OK are published before
      ' the permission test, so they stay set even if this KeyIndex is then refused.
      Me.WordShow.Text = rs.Item("name")
      tnmenu.Edit_USER = rs.Item("opertor")
      tnmenu.Edit_OK = rs.Item("lv20")

      Me.Focus()

      ' Derived KeyIndex values share their base column: 61 uses lv06, 101 and 102 use lv10, 151
      ' uses lv15, 201 and 202 use lv20. A KeyIndex not listed leaves myok at 0 and is refused
      ' like a missing permission.
      Select Case KeyIndex
        Case 1
          If rs.Item("lv01") = 1 Then myok = 1
        Case 2
          If rs.Item("lv02") = 1 Then myok = 1
        Case 2003
          If rs.Item("lv02") = 1 Then myok = 1
        Case 2001
          If rs.Item("lv02") = 1 Then myok = 1
        Case 2002
          If rs.Item("lv02") = 1 Then myok = 1
        Case 2004
          If rs.Item("lv02") = 1 Then myok = 1
        Case 3
          If rs.Item("lv03") = 1 Then myok = 1
        Case 4
          If rs.Item("lv04") = 1 Then myok = 1
        Case 5
          If rs.Item("lv05") = 1 Then myok = 1
        Case 6
          If rs.Item("lv06") = 1 Then myok = 1
        Case 61
          If rs.Item("lv06") = 1 Then myok = 1
        Case 7
          If rs.Item("lv07") = 1 Then myok = 1
        Case 8
          If rs.Item("lv08") = 1 Then myok = 1
        Case 9
          If rs.Item("lv09") = 1 Then myok = 1
        Case 10
          If rs.Item("lv10") = 1 Then myok = 1
        Case 101
          If rs.Item("lv10") = 1 Then myok = 1
        Case 102
          If rs.Item("lv10") = 1 Then myok = 1
        Case 11
          If rs.Item("lv11") = 1 Then myok = 1
        Case 12
          If rs.Item("lv12") = 1 Then myok = 1
        Case 13
          If rs.Item("lv13") = 1 Then myok = 1
        Case 14
          If rs.Item("lv14") = 1 Then myok = 1
        Case 15
          If rs.Item("lv15") = 1 Then myok = 1
        Case 151
          If rs.Item("lv15") = 1 Then myok = 1
        Case 16
          If rs.Item("lv16") = 1 Then myok = 1
        Case 17
          If rs.Item("lv17") = 1 Then myok = 1
        Case 171
          If rs.Item("lv17") = 1 Then myok = 1
        Case 172
          If rs.Item("lv17") = 1 Then myok = 1
        Case 18
          If rs.Item("lv18") = 1 Then myok = 1
        Case 181
          If rs.Item("lv18") = 1 Then myok = 1
        Case 19
          If rs.Item("lv19") = 1 Then myok = 1
        Case 20
          If rs.Item("lv20") = 1 Then myok = 1
        Case 21
          If rs.Item("lv21") = 1 Then myok = 1
        Case 201
          If rs.Item("lv20") = 1 Then myok = 1
        Case 202
          If rs.Item("lv20") = 1 Then myok = 1
      End Select

      ' A refused permission only shows a message; the reader and connection are closed below on
      ' the same path as success.
      If myok = 0 Then
        MsgBox("此ID無權限", , "Error")
      End If

    Else
      MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgcodeerror"), , "Error")
    End If
    ' Both the found and not-found paths close here. Once RfConn is closed, key input and Enter
    ' are accepted again.
    rs.Close() : RfConn.Close()
    ' From here on, errors no longer jump to errrd, which would try to close the reader and
    ' connection a second time.
    On Error GoTo 0
    If myok = 0 Then
      Exit Sub
    End If

    ' Opens the form for KeyIndex. This is reached only with myok at 1, which requires KeyIndex to
    ' be one of the values the permission select lists.
    Select Case KeyIndex
      Case 1
        coinloss.Show()
      Case 2
        money.Show()
      Case 2003
        dmoney.Show()
      Case 2001
        If tnmenu.Lang_X = "E" Then
          ' DefaultButton2 makes No the default, so pressing Enter on this prompt opens machcash,
          ' not cashmoney.
          Result = MsgBox("Do you want to link counter? ", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "link counter")
          If Result = vbYes Then
            cashmoney.Show()
          Else
            machcash.Show()
          End If
        Else
          machcash.Show()
        End If
      Case 2002
        handtnmy.Show()
      Case 2004
        remitele.Show()
      Case 3
        boothout.Show()
      Case 4
        atmout.Show()
      Case 5
        atmmoney.Show()
      Case 6
        newin.Show()
      Case 61
        newout.Show()
      Case 7
        report.Show()
      Case 8
        boothin.Show()
      Case 9
        atmin.Show()
      Case 10
        freeout.Show()
      Case 101
        adjin.Show()
      Case 102
        adjout.Show()
      Case 11
        setsystem.Show()
      Case 12
        monreport.Show()
      Case 13
        boothreport.Show()
      Case 14
        atmreport.Show()
      Case 15
        machreport.Show()
      Case 151
        coininout.Show()
      Case 16
        userid.Show()
      Case 17
        coinpayout.Show()
      Case 171
        newturnover.Show()
      Case 172
        checkbill.Show()
      Case 18
        transfer.Show()
      Case 181
        newtransfer.Show()
      Case 19
        toplist.Show()
      Case 20
        ' For any language except English, upload1.exe under the startup folder is launched as a
        ' separate process if it exists. Otherwise a notice is shown and the uploadmoney form
        ' opens instead; English always uses uploadmoney.
        If tnmenu.Lang_X <> "E" Then
          ' A failure to start the program jumps to err20, which still opens uploadmoney and
          ' closes this form.
          On Error GoTo err20
          If System.IO.File.Exists(Application.StartupPath + "\open1cn\upload1.exe") = False Then
            MessageBox.Show(Application.StartupPath + "\open1cn\upload1.exe檔案不存在,將切換到原上傳程式", "無安裝新上傳程式")
            uploadmoney.Show()
          Else
            Process.Start(Application.StartupPath + "\open1cn\upload1.exe")
          End If

        Else
          uploadmoney.Show()
        End If
      Case 21
        atmtotalreport.Show()
      Case 201
        freereport.Show()
      Case 202
        lossreport.Show()
    End Select
    Me.Close()
    Exit Sub
' Reached on a query or read error; rs can still be Nothing if ExecuteReader itself failed, hence
' the check. The form stays open so the user can retry.
errrd:
    If rs IsNot Nothing Then rs.Close()
    RfConn.Close()
    MsgBox(Err.Description, , "Error Code: " & Err.Number)
    Exit Sub
' Appends a fixed note to the error description, then falls back to the uploadmoney form and
' closes this one.
err20:
    Select Case Err.Number
      Case 1
      Case Else
    End Select
    MsgBox(Err.Description & "(上傳有誤,僅完成交班作業)", , "Error Code: " & Err.Number)
    uploadmoney.Show()
    Me.Close()
  End Sub
  ''' <summary>
  ''' Focus returns to the ID box on every activation, so typing starts there; KNo is not changed.
  ''' </summary>
  Private Sub Wordback_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    Me.WordShow.Focus()
  End Sub
  Private Sub Wordback_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

  End Sub

  Sub Clearall(ByVal px As Windows.Forms.Control)
    Dim ctl As Object
    Dim I As Integer = 0
    For Each ctl In px.Controls
      If TypeOf px.Controls.Item(I) Is Label Then
        px.Controls.Item(I).Font = vbFP
      End If
      I = I + 1
    Next
  End Sub

  ''' <summary>
  ''' Copies the selection and connection strings from tnmenu, puts the keypad in ID mode, then
  ''' adjusts fonts or captions by tnmenu.Lang_X.
  ''' </summary>
  Private Sub Wordback_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim ctl As Object
    KeyIndex = tnmenu.Key_Index
    MDBStr = tnmenu.MDB_Str
    WinGiftStr = tnmenu.WinGift_Str
    RFreaderStr = tnmenu.RFreader_Str

    KNo = 1

    RM = New Resources.ResourceManager("RENVODOR.wordback", Reflection.Assembly.GetExecutingAssembly())

    ' "T" and any unlisted code get the zh-TW culture. "E" gets the en culture plus 14-point bold
    ' Arial fonts, and "C" sets neither.
    Select Case tnmenu.Lang_X
      Case "T"
        CI = New System.Globalization.CultureInfo("zh-TW")
      Case "E"
        CI = New System.Globalization.CultureInfo("en")
        vbFP = New Font("Arial", 14, FontStyle.Bold)
        vbHead = New Font("Arial", 14, FontStyle.Bold)
      Case "C"
      Case Else
        CI = New System.Globalization.CultureInfo("zh-TW")
    End Select

    ' In English, top-level labels and group boxes get tnmenu.vbFP, while labels inside Panel3 get
    ' this form's own vbFP through Clearall.
    If tnmenu.Lang_X = "E" Then
      Dim I As Integer = 0
      For I = 0 To Me.Controls.Count - 1
        If TypeOf Me.Controls.Item(I) Is Label Then
          Me.Controls.Item(I).Font = tnmenu.vbFP
        End If
        If TypeOf Me.Controls.Item(I) Is GroupBox Then
          Me.Controls.Item(I).Font = tnmenu.vbFP
          Dim ctlold, ctlnew As Control
          ctlnew = New Control(Me.Controls.Item(I).Name)
        End If
      Next
      Clearall(Panel3)
    End If

    ' For "C", label and button captions are converted to simplified Chinese with 2052 passed as
    ' the LocaleID. Group boxes and panels are handed whole to rfpcb_lib.exChangSimpLe.
    If tnmenu.Lang_X = "C" Then
      Dim x As Integer = 0
      For Each ctl In Me.Controls
        If TypeOf Me.Controls.Item(x) Is Label Then
          Me.Controls.Item(x).Text = StrConv(Me.Controls.Item(x).Text, VbStrConv.SimplifiedChinese, 2052)
        End If
        If TypeOf Me.Controls.Item(x) Is Button Then
          Me.Controls.Item(x).Text = StrConv(Me.Controls.Item(x).Text, VbStrConv.SimplifiedChinese, 2052)
        End If
        If TypeOf Me.Controls.Item(x) Is GroupBox Then
          rfpcb_lib.exChangSimpLe(Me.Controls.Item(x))
        End If
        If TypeOf Me.Controls.Item(x) Is Panel Then
          rfpcb_lib.exChangSimpLe(Me.Controls.Item(x))
        End If
        x += 1
      Next
    End If
  End Sub

  ''' <summary>
  ''' Clicking the code box sends the on-screen digits, clear and backspace to it.
  ''' </summary>
  Private Sub code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles code.Click
    KNo = 2
  End Sub

  ''' <summary>
  ''' Ignored while a check holds the connection open. Digits 48 to 57 and backspace 8 pass through,
  ''' and every other key has its KeyChar overwritten.
  ''' </summary>
  Private Sub code_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles code.KeyPress
    If RfConn.State = ConnectionState.Open Then Exit Sub
    ' Enter submits through the Enter button; since 13 is not a digit, its KeyChar is then
    ' overwritten like any other key.
    If Asc(e.KeyChar) = 13 Then Me.Wordenter.PerformClick()
    If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then Exit Sub
    e.KeyChar = ""
  End Sub

  ''' <summary>
  ''' Clicking the ID box routes the on-screen keys back to it.
  ''' </summary>
  Private Sub WordShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WordShow.Click
    KNo = 1
  End Sub

  Private Sub WordShow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WordShow.KeyPress
    If RfConn.State = ConnectionState.Open Then Exit Sub
    ' Lowercase a to z become uppercase by subtracting 32, e.g. "a" 97 becomes 65 "A", so IDs are
    ' always typed in capitals. Enter moves focus to the code box rather than submitting.
    If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Then e.KeyChar = Chr(Asc(e.KeyChar) - 32)
    If Asc(e.KeyChar) = 13 Then code.Focus()
  End Sub

  Private Sub code_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles code.TextChanged

  End Sub
End Class
