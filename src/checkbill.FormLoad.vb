' Initializes the form when it loads: it sets the title, a culture and fonts by the menu form's
' language code, and shows the current date and time as zero-padded text. It copies connection
' strings and the floor number from tnmenu into fields, then reads the first row of the system
' table through ODBC to get Branch_ID and LUseTime. If no branch code is found, the form closes.
Partial Public Class checkbill
    Inherits System.Windows.Forms.Form

    Private Sub checkbill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button37.Text
        RM = New System.Resources.ResourceManager("RENVODOR.checkbill", System.Reflection.Assembly.GetExecutingAssembly)
        ' Code "C" leaves CI and both fonts as they were; unknown codes fall back to zh-TW.
        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select

        ' Str puts a leading space on positive numbers, so Trim removes it; "00" plus Right 2 pads
        ' single digits, so 7 becomes "07".
        LogTime = Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Hour(TimeOfDay))), 2) & _
      ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Minute(TimeOfDay))), 2) & _
       ":" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Microsoft.VisualBasic.Trim(Str(Year(Today))) & _
                "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Month(Today))), 2) & _
                "-" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        overtime.Text = LogDay + " " + LogTime
        INtranet2Str = tnmenu.INtraNet2_Str
        INtranetStr = tnmenu.INtraNet_Str
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        FL_NO = tnmenu.MACH_FL
        Label26.Text = FL_NO

        byy.Text = Microsoft.VisualBasic.Trim(Str(Year(Today)))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Month(Today))), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        bYYMMDD = byy.Text + "-" + bmm.Text + "-" + bdd.Text

        Me.userid.Text = Wordback.WordShow.Text
        Branch_ID = ""

        RFreaderStr = tnmenu.RFreader_Str
        RfConn = New System.Data.Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' This default stays when the system table has no row or its usetime is not a date.
        LUseTime = "06033101"

        SQL = "select * from system"
        RFConnCom = New System.Data.Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            Branch_ID = rs("brano")
            If IsDate(rs("usetime")) = True Then
                ' Subtracting 1911 gives the ROC year, and Right 2 keeps only two digits: 2017
                ' becomes "00106", which gives "06"; "01" is then appended.
                LUseTime = Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Year(rs("usetime")) - 1911)), 2) & _
                        Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Month(rs("usetime")))), 2) & _
                        Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs("usetime")))), 2) & "01"
            End If
        End If
        ' The reader is closed before its connection.
        rs.Close()
        RfConn.Close()
        ' A blank or missing branch code closes the form after the message.
        If Trim(Branch_ID) = "" Then
            MsgBox("店碼未設", MsgBoxStyle.OkOnly, "Error")
            Me.Close()
        End If
    End Sub

End Class
