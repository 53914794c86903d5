' Sets up the transfer form when it loads and runs the download when Button1 is clicked. The Load
' handler picks culture and fonts from the menu form's language code and copies connection strings
' and machine settings from tnmenu. It also writes the current date and time into the display
' fields. It then reads the first row of the ODBC "system" table for Branch_ID, Unpri and
' LUseTime, and closes the form if no branch code is set. Under code "C" the visible texts are
' converted to Simplified Chinese.
Imports System.Data.Odbc
Imports System.Globalization
Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    'register language

    Private Sub transfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '語系
        RM = New System.Resources.ResourceManager("RENVODOR.transfer", System.Reflection.Assembly.GetExecutingAssembly)
        Me.Text = tnmenu.Button20.Text

        ' Code "C" assigns nothing here, so CI, PF and HeadPF keep whatever values they already
        ' hold.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New CultureInfo("zh-TW")
                PF = New Font("Arial", 8, FontStyle.Bold)
                HeadPF = New Font("新細明體", 8, FontStyle.Bold)
            Case "E"
                CI = New CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
                PF = New Font("Arial", 8, FontStyle.Bold)
                HeadPF = New Font("Arial", 4, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New CultureInfo("zh-TW")
                PF = New Font("新細明體", 8, FontStyle.Bold)
                HeadPF = New Font("新細明體", 8, FontStyle.Bold)
        End Select

        If tnmenu.Lang_X = "E" Then
            ' Only the form's top-level controls are visited, and they take tnmenu.vbFP rather
            ' than the vbFP set just above.
            For I As Integer = 0 To Me.Controls.Count - 1
                If TypeOf (Me.Controls.Item(I)) Is System.Windows.Forms.Label Then
                    Me.Controls.Item(I).Font = tnmenu.vbFP
                End If
                If TypeOf (Me.Controls.Item(I)) Is System.Windows.Forms.Button Then
                    Me.Controls.Item(I).Font = tnmenu.vbFP
                End If
                If TypeOf (Me.Controls.Item(I)) Is System.Windows.Forms.GroupBox Then
                    Me.Controls.Item(I).Font = tnmenu.vbFP
                    Dim nbutto As New Control(Me.Controls.Item(I).Name)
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
        ' Each part is zero-padded to two digits, so hour 9 becomes Right("009", 2) = "09", giving
        ' a time such as "09:05:03".
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        ' The year is written in full, and the month and day are padded the same way, giving
        ' yyyy-MM-dd.
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(Today))), 2)
        overtime.Text = LogDay & " " & LogTime
        INtranet2Str = tnmenu.INtraNet2_Str
        INtranetStr = tnmenu.INtraNet_Str
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        FL_NO = tnmenu.MACH_FL
        Label26.Text = FL_NO
        byy.Text = Trim(Str(Year(Today)))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(Today))), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        userid.Text = Wordback.WordShow.Text
        ' Branch_ID is cleared first, so it stays empty when the system table returns no row.
        Branch_ID = ""
        RFreaderStr = tnmenu.RFreader_Str
        RfConn = New OdbcConnection(RFreaderStr)
        rs = Nothing
        Try
        RfConn.Open()
        ' This is the fallback LUseTime, kept when there is no row or when usetime is not a valid
        ' date.
        LUseTime = "06033101"
        SQL = "select * from system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader()
        If rs.Read = True Then
            Unpri = rs.Item("unpri")
            Branch_ID = rs.Item("brano")
            ' 1911 is subtracted to get the Taiwan (Minguo) year, and Right keeps only its last
            ' two digits. For example, 2017 gives 106, which becomes "06". Month and day are
            ' added, then "01".
            If IsDate(rs.Item("usetime")) Then LUseTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Year(rs.Item("usetime")) - 1911)), 2) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(rs.Item("usetime")))), 2) & Microsoft.VisualBasic.Right("00" & Trim(Str(DateAndTime.Day(rs.Item("usetime")))), 2) & "01"
        End If
        Finally
        ' rs was reset to Nothing before the Try, so a failed Open or query never closes a stale
        ' reader. The connection is closed even on error.
        If rs IsNot Nothing Then rs.Close()
        RfConn.Close()
        End Try
        ' Me.Close does not end this handler, so the language conversion below still runs.
        If Trim(Branch_ID) = "" Then
            MsgBox("店碼未設", , "Error")
            Me.Close()
        End If
        If tnmenu.Lang_X = "C" Then
            Dim ctls As Object
            ' N is counted alongside the For Each loop because the checks index Controls.Item(N)
            ' instead of using ctls.
            Dim N As Integer = 0
            For Each ctls In Me.Controls
                If TypeOf (Me.Controls.Item(N)) Is System.Windows.Forms.Label Then
                    ' 2052 is the Simplified Chinese (PRC) locale ID that StrConv uses for the
                    ' conversion.
                    Me.Controls.Item(N).Text = StrConv(Me.Controls.Item(N).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf (Me.Controls.Item(N)) Is System.Windows.Forms.Button Then
                    Me.Controls.Item(N).Text = StrConv(Me.Controls.Item(N).Text, VbStrConv.SimplifiedChinese, 2052)
                End If
                If TypeOf (Me.Controls.Item(N)) Is System.Windows.Forms.GroupBox Then
                    exChangSimpLe(Me.Controls.Item(N))
                End If
                If TypeOf (Me.Controls.Item(N)) Is System.Windows.Forms.Panel Then
                    exChangSimpLe(Me.Controls.Item(N))
                End If
                N += 1
            Next
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Panel1 and Button2 are enabled only after DownTransfer returns, and the message text
        ' comes from GetLang for the current language.
        DownTransfer()
        Panel1.Enabled = True
        MsgBox(GetLang(tnmenu.Lang_X, "msgdone"), , GetLang(tnmenu.Lang_X, "msgend"))
        Button2.Enabled = True
    End Sub
End Class
