''' <summary>
''' System settings: edits the first row of system, the one row tnmenu reads at its start (branch,
''' language, counter ports, business-day switch time, floor, start date, token price, opening
''' stocks and the head-office server). Saved values take effect when the program next starts.
''' </summary>
Public Class setsystem
    Dim RfConn As New Odbc.OdbcConnection
    Dim RFConnCom As Odbc.OdbcCommand
    Dim rs As Odbc.OdbcDataReader
    Dim RFreaderStr As String
    Dim SQL As String
    Dim Result As MsgBoxResult
    Dim Dataser As Integer

    Sub ShowData()
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Only the first row is shown and saved, as tnmenu reads only the first row.
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            Dataser = rs("dataser")
            brano.Text = rs("brano")
            Select Case UCase(rs("lang"))
                Case "E" : langE.Checked = True
                Case "C" : langC.Checked = True
                Case Else : langT.Checked = True
            End Select
            tncomport.Text = rs("tncomport")
            tnbcomport.Text = rs("tnbcomport")
            transtime.Text = rs("transtime")
            ' timehl 0: a time before transtime belongs to the previous business day; otherwise a
            ' time after transtime belongs to the next one.
            timehl.Checked = (rs("timehl") <> 0)
            machfl.Text = Trim(rs("machfl"))
            usetime.Text = Format(rs("usetime"), "yyyy-MM-dd")
            unpri.Text = rs("unpri")
            gcoinqty.Text = rs("gcoinqty")
            gcoinbox.Text = rs("gcoinbox")
            coinqty.Text = rs("coinqty")
            coinbox.Text = rs("coinbox")
            misip.Text = rs("misip")
            misid.Text = rs("misid")
            mispw.Text = rs("mispw")
        End If
        rs.Close()
        RfConn.Close()
    End Sub

    Private Sub setsystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button1.Text
        RFreaderStr = tnmenu.RFreader_Str
        ShowData()
        If tnmenu.Lang_X = "C" Then '=====================================喚簡體=========================================
            Dim cc As Control
            Dim i As Integer = 0
            For Each cc In Me.Controls
                If TypeOf Me.Controls(i) Is Button Then Me.Controls(i).Text = StrConv(Me.Controls(i).Text, vbSimplifiedChinese, 2052)  '按鈕改簡體
                If TypeOf Me.Controls(i) Is GroupBox Then rfpcb_lib.exChangSimpLe(Me.Controls(i)) '框框內的全部按鈕
                i = i + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' The start date must be a real yyyy-MM-dd date and the switch time a zero-padded HH:mm,
    ''' because the other screens compare it as text with "HH:mm:ss".
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Len(usetime.Text) <> 10 Or InStr(usetime.Text, " ") > 0 Or Not IsDate(usetime.Text) Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        If Len(transtime.Text) <> 5 Or InStr(transtime.Text, " ") > 0 Or Not IsDate(transtime.Text) Then MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msginputerror"), MsgBoxStyle.OkOnly, "Error") : Exit Sub
        Result = MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "saveyesno"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, GetLanguage.GetLang(tnmenu.Lang_X, "msgsave"))
        If Result = MsgBoxResult.No Then Exit Sub
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        SQL = "update system set brano=?,lang=?,tncomport=?,tnbcomport=?,transtime=?,timehl=?,machfl=?,usetime=?,unpri=?,gcoinqty=?,gcoinbox=?,coinqty=?,coinbox=?,misip=?,misid=?,mispw=? where dataser=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("brano", brano.Text)
        RFConnCom.Parameters.AddWithValue("lang", If(langE.Checked, "E", If(langC.Checked, "C", "T")))
        RFConnCom.Parameters.AddWithValue("tncomport", Val(tncomport.Text))
        RFConnCom.Parameters.AddWithValue("tnbcomport", Val(tnbcomport.Text))
        RFConnCom.Parameters.AddWithValue("transtime", transtime.Text)
        RFConnCom.Parameters.AddWithValue("timehl", If(timehl.Checked, 1, 0))
        RFConnCom.Parameters.AddWithValue("machfl", machfl.Text)
        RFConnCom.Parameters.AddWithValue("usetime", usetime.Text)
        RFConnCom.Parameters.AddWithValue("unpri", Val(unpri.Text))
        RFConnCom.Parameters.AddWithValue("gcoinqty", Val(gcoinqty.Text))
        RFConnCom.Parameters.AddWithValue("gcoinbox", Val(gcoinbox.Text))
        RFConnCom.Parameters.AddWithValue("coinqty", Val(coinqty.Text))
        RFConnCom.Parameters.AddWithValue("coinbox", Val(coinbox.Text))
        RFConnCom.Parameters.AddWithValue("misip", misip.Text)
        RFConnCom.Parameters.AddWithValue("misid", misid.Text)
        RFConnCom.Parameters.AddWithValue("mispw", mispw.Text)
        RFConnCom.Parameters.AddWithValue("dataser", Dataser)
        RFConnCom.ExecuteNonQuery()
        RfConn.Close()
        MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), MsgBoxStyle.OkOnly, GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
        ShowData()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ShowData()
    End Sub
End Class
