' Prepares the transfer form when it loads and then starts a transfer on request. The interface
' language flag on tnmenu picks the culture and print fonts; the connection strings and date
' stamps are then copied in. Branch settings are read from the system table through an ODBC
' connection. If the branch code is blank the form is closed. For the "C" language every label,
' button and container has its text converted to Simplified Chinese.
Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form

    Private Sub newtransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RM = New System.Resources.ResourceManager("RENVODOR.transfer", System.Reflection.Assembly.GetExecutingAssembly)
        Me.Text = tnmenu.Button20.Text

        ' The culture and fonts are set per language code. The "C" branch assigns nothing here;
        ' for it the control text is converted further down instead.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
                PF = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                HeadPF = New System.Drawing.Font("新細明體", 8, FontStyle.Bold)
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                Me.vbFP = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                Me.vbHead = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                PF = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                HeadPF = New System.Drawing.Font("Arial", 4, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
                Me.PF = New System.Drawing.Font("新細明體", 8, FontStyle.Bold)
                Me.HeadPF = New System.Drawing.Font("新細明體", 8, FontStyle.Bold)
        End Select

        If tnmenu.Lang_X = "E" Then
            ' English mode only: labels, buttons and group boxes get the shared tnmenu.vbFP font,
            ' then Clearall is run on each listed container.
            For idx As Integer = 0 To Me.Controls.Count - 1
                If TypeOf (Me.Controls.Item(idx)) Is Label Then Me.Controls.Item(idx).Font = tnmenu.vbFP
                If TypeOf (Me.Controls.Item(idx)) Is Button Then Me.Controls.Item(idx).Font = tnmenu.vbFP
                If TypeOf (Me.Controls.Item(idx)) Is GroupBox Then
                    Me.Controls.Item(idx).Font = tnmenu.vbFP
                    Dim tx As Control = New Control(Me.Controls.Item(idx).Name)
                End If
            Next
            Clearall(GroupBox1)
            Clearall(GroupBox2)
            Clearall(GroupBox3)
            Clearall(GroupBox4)
            Clearall(GroupBox5)
            Clearall(GroupBox6)
            Clearall(group1)
            Clearall(dailylist)
        End If

        NewTable = tnmenu.New_Table
        Me.Text = Me.Text
        ' Builds HH:mm:ss by left-padding each part with "00" and keeping the last two characters,
        ' so 9:05:07 becomes "09:05:07".
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        ' Same padding for month and day, giving a date such as 2024-03-05.
        LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        overtime.Text = LogDay & " " & LogTime
        INtranet2Str = tnmenu.INtraNet2_Str
        INtranetStr = tnmenu.INtraNet_Str
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        FL_NO = tnmenu.MACH_FL '小機號 
        Label26.Text = FL_NO
        byy.Text = Trim(Str(Year(Today)))
        bmm.Text = Strings.Right("00" & Trim(Str(Month(Today))), 2)
        bdd.Text = Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        ' bYYMMDD is the yyyy-MM-dd form of the values just placed in the byy, bmm and bdd boxes.
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        Me.userid.Text = Wordback.WordShow.Text
        Branch_ID = ""
        RFreaderStr = tnmenu.RFreader_Str
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        ' This default stays if the system table has no row or usetime is not a date.
        LUseTime = "06033101" ' The Starting Date of Updating RF_Reader
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        If rs.Read Then
            Unpri = rs.Item("unpri")
            Branch_ID = rs.Item("brano")
            ' Turns usetime into a two-digit ROC year (Gregorian year minus 1911), then month, day
            ' and "01". For example, 2017-03-31 gives 106, trimmed to "06", so the result is
            ' "06033101".
            If IsDate(rs.Item("usetime")) Then LUseTime = Strings.Right("00" & Trim(Str(Year(rs.Item("usetime")) - 1911)), 2) & Strings.Right("00" & Trim(Str(Month(rs.Item("usetime")))), 2) & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs.Item("usetime")))), 2) & "01"
        End If
        Finally
            ' The reader is closed only if it was created. The connection is closed even when the
            ' query throws.
            If rs IsNot Nothing Then rs.Close()
            RfConn.Close()
        End Try

        ' A missing brano shows an error and closes the form. Code below this still runs within
        ' this handler.
        If Trim(Branch_ID) = "" Then
            MsgBox("店碼未設", MsgBoxStyle.OkOnly, "Error")
            Me.Close()
        End If
        If tnmenu.Lang_X = "C" Then
            Dim idx As Integer = 0
            ' idx is advanced by hand in step with the For Each, so Controls.Item(idx) is the
            ' current control. 2052 is the Simplified Chinese LCID given to StrConv.
            For Each oneitem As Object In Me.Controls
                If TypeOf (Me.Controls.Item(idx)) Is Label Then
                    Me.Controls.Item(idx).Text = StrConv(Me.Controls.Item(idx).Text, VbStrConv.SimplifiedChinese, 2052)
                End If

                If TypeOf (Me.Controls.Item(idx)) Is Button Then
                    Me.Controls.Item(idx).Text = StrConv(Me.Controls.Item(idx).Text, VbStrConv.SimplifiedChinese, 2052)
                End If

                If TypeOf (Me.Controls.Item(idx)) Is GroupBox Then
                    ' Group boxes and panels are passed to rfpcb_lib.exChangSimpLe rather than
                    ' having their own Text converted.
                    rfpcb_lib.exChangSimpLe(Me.Controls.Item(idx))
                End If

                If TypeOf (Me.Controls.Item(idx)) Is Panel Then
                    rfpcb_lib.exChangSimpLe(Me.Controls.Item(idx))
                End If

                idx = idx + 1
            Next
        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' DownTransfer runs to completion before Panel1 and Button2 are enabled and the localized
        ' completion message is shown.
        DownTransfer()
        Panel1.Enabled = True
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), MsgBoxStyle.OkOnly, GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
        Button2.Enabled = True
    End Sub
End Class
