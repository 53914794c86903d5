' Runs a month-long posting for one branch: when the form loads it sets language, fonts and
' connection strings from tnmenu, reads the branch code from the RF reader database, and closes
' itself if that code is blank. Button1 turns the year and month boxes into a first-day date, a
' last-day date and a two-digit-year month prefix. It can first clear that month's rows from the
' be, sg1s, sg1, sg2 and sg4 tables, then deletes this machine's rows and calls DownTransfer and
' Transday once for each day. The newsec check box picks the be3 or be1 tables through the shared
' NewTable flag.
Partial Public Class uploadmoney
    Inherits System.Windows.Forms.Form

    '語系設定

    '中文字型設定
    ''' <summary>
    ''' Only direct children are visited, and only Label, CheckBox and Button get tnmenu.vbFP. The
    ''' index counter tracks the same position as the For Each.
    ''' </summary>
    Sub Clearall(ByVal px As Windows.Forms.Control)
        Dim index As Integer
        For Each ctl As Object In px.Controls
            ' The For Each variable ctl is not read; each control is fetched again through index.
            If TypeOf px.Controls(index) Is Windows.Forms.Label Then
                px.Controls(index).Font = tnmenu.vbFP
            End If
            If TypeOf px.Controls(index) Is Windows.Forms.CheckBox Then
                px.Controls(index).Font = tnmenu.vbFP
            End If
            If TypeOf px.Controls(index) Is Windows.Forms.Button Then
                px.Controls(index).Font = tnmenu.vbFP
            End If
            index += 1
        Next
    End Sub

    Private Sub uploadmoney_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button39.Text
        RM = New Resources.ResourceManager("RENVODOR.uploadmoney", System.Reflection.Assembly.GetExecutingAssembly())

        '語系設定
        Select Case tnmenu.Lang_X
            Case "T"
                ' The "C" case sets nothing, so CI keeps whatever value it held before.
                CI = New Globalization.CultureInfo("zh-TW")
            Case "C"
            Case "E"
                CI = New Globalization.CultureInfo("en")
                ' Only the English setting replaces vbFP and vbHead, but the loops below assign
                ' tnmenu.vbFP, not these fields.
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
            Case Else
                CI = New Globalization.CultureInfo("zh-TW")
        End Select

        '語系設定
        If tnmenu.Lang_X = "E" Then
            Dim index As Integer
            ' Only the form's direct children are restyled here; controls inside the group boxes
            ' are handled by the Clearall calls that follow.
            For index = 0 To Me.Controls.Count - 1
                If TypeOf Me.Controls(index) Is Windows.Forms.Label Then
                    Me.Controls(index).Font = tnmenu.vbFP
                End If
                If TypeOf Me.Controls(index) Is Windows.Forms.Button Then
                    Me.Controls(index).Font = tnmenu.vbFP
                End If
                If TypeOf Me.Controls(index) Is Windows.Forms.GroupBox Then
                    Me.Controls(index).Font = tnmenu.vbFP
                    Dim GB As New Windows.Forms.Control(Me.Controls(index).Name)
                End If
            Next
            Clearall(GroupBox1)
            Clearall(GroupBox2)
            Clearall(GroupBox3)
            Clearall(GroupBox4)
            Clearall(GroupBox5)
            Clearall(GroupBox6)
            Clearall(group1)
        End If

        NewTable = False
        If tnmenu.Edit_USER <> "User" Then
            Panel2.Visible = True
        End If
        ' The check box is preset from tnmenu.New_Table, but Button1 reads NewTable back from the
        ' check box, so the user's choice wins.
        NewTable = tnmenu.New_Table
        If NewTable = True Then
            newsec.Checked = True

        Else
            newsec.Checked = False

        End If
        ' Each part is left-padded to two digits, so 9:05:03 becomes "09:05:03"; LogDay pads month
        ' and day the same way, giving for example "2024-03-07".
        LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today()))) & "-" & Strings.Right("00" & Trim(Str(Month(Today()))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today()))), 2)
        overtime.Text = LogDay & " " & LogTime
        INtranet2Str = tnmenu.INtraNet2_Str
        INtranetStr = tnmenu.INtraNet_Str
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
        FL_NO = tnmenu.MACH_FL
        Label26.Text = FL_NO

        byy.Text = Trim(Str(Year(Today())))
        bmm.Text = Strings.Right("00" & Trim(Str(Month(Today()))), 2)
        bdd.Text = Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today()))), 2)
        ' This overwrites the day set just above, so the form always opens on the first day of the
        ' current month.
        bdd.Text = "01"
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        userid.Text = Wordback.WordShow.Text
        Branch_ID = ""
        RFreaderStr = tnmenu.RFreader_Str
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' LUseTime keeps this default unless the system row holds a valid usetime date.
        LUseTime = "06033101"
        SQL = "select * from system"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        ' Only the first row of the system table is read.
        If rs.Read Then
            Unpri = rs.Item("unpri")
            Branch_ID = rs.Item("brano")

            If IsDate(rs.Item("usetime")) = True Then
                ' The year is shifted by 1911 and cut to its last two digits, then month, day and
                ' "01" are appended, so 2017-03-05 gives 106, then "06", then "06030501".
                LUseTime = Strings.Right("00" & Trim(Str(Year(rs.Item("usetime")) - 1911)), 2) & Strings.Right("00" & Trim(Str(Month(rs.Item("usetime")))), 2) & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs.Item("usetime")))), 2) & "01"

            End If
        End If
        rs.Close()
        RfConn.Close()
        ' The form closes when no branch code was found, because every delete in Button1 filters
        ' on pl1no = Branch_ID.
        If Trim(Branch_ID) = "" Then
            MsgBox("店碼未設", MsgBoxStyle.OkOnly, "Error")
            Me.Close()
            Exit Sub
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If newsec.Checked = True Then
            NewTable = True
        Else
            NewTable = False
        End If

        byy.Text = Trim(byy.Text)
        bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)
        ' The month is padded before it is checked, so a month of "3" becomes "2024-03-01"; a bad
        ' year or month stops here before any connection opens.
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & "01"
        If IsDate(bYYMMDD) = False Then
            MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        ' Last_Date gives the day count of the month, so February 2024 yields "2024-02-29".
        eYYMMDD = byy.Text & "-" & bmm.Text & "-" & Strings.Right("00" & Trim(Str(Last_Date(CDate(bYYMMDD)))), 2)
        ' Two-digit year after subtracting 1911, plus the month, so 2024 and "03" give "1303"; the
        ' deletes match it as a bh1lst prefix.
        CHYYMMDD = Strings.Right("00" & Trim(Str(Val(byy.Text) - 1911)), 2) & bmm.Text

        SQL2Conn = New Odbc.OdbcConnection(INtranet2Str)
        SQL2Conn.Open()

        ' The caption ends with the NewTable value, so it shows True or False.
        Result = MsgBox(" 是否需先清除整月資料,注意兩台POS時只能做一次?", vbYesNo + vbDefaultButton2, "交班:" & NewTable)

        If Result = vbYes Then
            SQLConn = New Odbc.OdbcConnection(INtranetStr)
            SQLConn.Open()
            If NewTable = True Then
                SQL = "delete from be3  where pl1no=? and bh1lst like ?"
            Else
                SQL = "delete from be1  where pl1no=? and bh1lst like ?"
            End If
            SQL2ConnCom = New Odbc.OdbcCommand(SQL, SQL2Conn)
            ' ODBC binds "?" markers by position, so the AddWithValue calls must keep the order of
            ' the markers; the names are not matched.
            SQL2ConnCom.Parameters.AddWithValue("@pl1no", If(Branch_ID, ""))
            SQL2ConnCom.Parameters.AddWithValue("@bh1lst", CHYYMMDD & "%")
            SQL2ConnCom.ExecuteNonQuery()
            '含換月資料時, 另砍yn table
            If NewTable = True Then
                ' be3month is matched against year and month run together, e.g. "202403", not
                ' against the CHYYMMDD prefix.
                SQL = "delete from be3yn  where pl1no=? and be3month=?"
                SQL2ConnCom = New Odbc.OdbcCommand(SQL, SQL2Conn)
                SQL2ConnCom.Parameters.AddWithValue("@pl1no", If(Branch_ID, ""))
                SQL2ConnCom.Parameters.AddWithValue("@be3month", byy.Text & bmm.Text)
                SQL2ConnCom.ExecuteNonQuery()
                SQL = "delete from be1  where pl1no=? and bh1lst like ?"
                SQL2ConnCom = New Odbc.OdbcCommand(SQL, SQL2Conn)
                SQL2ConnCom.Parameters.AddWithValue("@pl1no", If(Branch_ID, ""))
                SQL2ConnCom.Parameters.AddWithValue("@bh1lst", CHYYMMDD & "%")
                SQL2ConnCom.ExecuteNonQuery()

            End If
            ' The sg tables use the INtranetStr connection, opened only when the user said yes;
            ' the dates are passed as CStr of a Date, so their text follows the current culture.
            SQL = "delete from sg1s where " & "pl1no=? and sg1date>=? and sg1date<=?"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.Parameters.AddWithValue("@pl1no", If(Branch_ID, ""))
            SQLConnCom.Parameters.AddWithValue("@bdate", CStr(CDate(bYYMMDD)))
            SQLConnCom.Parameters.AddWithValue("@edate", CStr(CDate(eYYMMDD)))
            SQLConnCom.ExecuteNonQuery()
            SQL = "delete from sg1 where " & "pl1no=? and sg1date>=? and sg1date<=?"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.Parameters.AddWithValue("@pl1no", If(Branch_ID, ""))
            SQLConnCom.Parameters.AddWithValue("@bdate", CStr(CDate(bYYMMDD)))
            SQLConnCom.Parameters.AddWithValue("@edate", CStr(CDate(eYYMMDD)))
            SQLConnCom.ExecuteNonQuery()

            SQL = "delete from sg2 where " & "pl1no=? and sg2date>=? and sg2date<=?"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.Parameters.AddWithValue("@pl1no", If(Branch_ID, ""))
            SQLConnCom.Parameters.AddWithValue("@bdate", CStr(CDate(bYYMMDD)))
            SQLConnCom.Parameters.AddWithValue("@edate", CStr(CDate(eYYMMDD)))
            SQLConnCom.ExecuteNonQuery()
            SQL = "delete from sg4 where " & "pl1no=? and sg4date>=? and sg4date<=?"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.Parameters.AddWithValue("@pl1no", If(Branch_ID, ""))
            SQLConnCom.Parameters.AddWithValue("@bdate", CStr(CDate(bYYMMDD)))
            SQLConnCom.Parameters.AddWithValue("@edate", CStr(CDate(eYYMMDD)))
            SQLConnCom.ExecuteNonQuery()
            SQLConn.Close()
        End If

        Result = MsgBox("是否開始全月過帳?", vbYesNo + vbDefaultButton2, "過帳" & NewTable)
        ' Choosing No at this point closes SQL2Conn and the form; any clearing already done above
        ' stays in place.
        If Result = vbNo Then
            SQL2Conn.Close()
            Me.Close()
            Exit Sub
        End If
        '全月過帳  非空白欄位 
        If NewTable = True Then
            ' Unlike the optional clear, this delete always runs and removes only rows whose
            ' be1fno is "01" or this machine's FL_NO.
            SQL = "delete from be3  where pl1no=? and bh1lst like ? and (be1fno='01' or be1fno=?)"
        Else
            SQL = "delete from be1  where pl1no=? and bh1lst like ? and (be1fno='01' or be1fno=?)"
        End If
        SQL2ConnCom = New Odbc.OdbcCommand(SQL, SQL2Conn)
        SQL2ConnCom.Parameters.AddWithValue("@pl1no", If(Branch_ID, ""))
        SQL2ConnCom.Parameters.AddWithValue("@bh1lst", CHYYMMDD & "%")
        SQL2ConnCom.Parameters.AddWithValue("@be1fno", If(FL_NO, ""))
        SQL2ConnCom.ExecuteNonQuery()
        SQL2Conn.Close()
        ' Runs once for each day of the month, 1 through Last_Date.
        For i = 1 To Val(Last_Date(CDate(bYYMMDD)))
            ' DoEvents lets the form repaint and take input between days of a long run.
            Application.DoEvents()
            bdd.Text = Strings.Right("00" & Trim(Str(i)), 2)
            byy.Text = Trim(Str(byy.Text))
            bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)

            ' The date is rebuilt each pass, so bYYMMDD and the date boxes hold day i whenever
            ' DownTransfer and Transday are called.
            bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
            DownTransfer()
            Transday()

        Next
        MsgBox("結束", MsgBoxStyle.OkOnly, "END")
    End Sub
End Class
