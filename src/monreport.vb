' Reports token counts from the coinin table over an ODBC connection, filtered by a date range, a
' coin kind and, optionally, a machine number and serial. Load fills Grid1 with per-machine totals
' for today. The button rebuilds Grid1 for the entered range, then runs one more query per row to
' fill its third column. Double-clicking a Grid1 row lists that machine's single records in Grid2
' with a running total. The handlers share RfConn, whose Open state acts as a busy flag, and the
' KindCoin and date strings last set by load or the button.
Imports System
Imports System.Data
Imports System.Math
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Resources
Imports System.Data.Odbc
Imports System.Reflection
Imports Microsoft.VisualBasic

Public Class monreport
    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim MDBConn As New OleDbConnection
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL, LogTime, LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP, TransferMON As Integer
    Dim Kindno As Integer
    Dim WinGiftConn As New OdbcConnection()
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    ''' <summary>
    ''' Begin and end dates are set only by load and the button. The double-click reuses them
    ''' unchanged, so its detail list follows the last report run rather than what is now typed in
    ''' the date boxes.
    ''' </summary>
    Dim bYYMMDD As String
    Dim eYYMMDD As String
    ''' <summary>
    ''' Each query handler re-creates and opens this connection, then closes it at the end. The
    ''' button and the double-click return at once while it is still open, which blocks a second run
    ''' during Application.DoEvents.
    ''' </summary>
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port, KindCoin, Kind As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RM As ResourceManager
    Dim CI As CultureInfo
    Dim vbFP As Font
    Dim vbHead As Font
#Const Debug = 0
    Private Sub monreport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.Text = tnmenu.Button6.Text
        RM = New ResourceManager("RENVODOR.monreport", Assembly.GetExecutingAssembly())

        ' English also sets bold Arial fonts, code C leaves CI unchanged, and any other code falls
        ' back to zh-TW.
        Select Case tnmenu.Lang_X
            Case "T" ' Chinese local
                CI = New CultureInfo("zh-TW")
            Case "E" 'English (United States)
                CI = New CultureInfo("en")
                vbFP = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
                vbHead = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
            Case "C" 'Vietnam
            Case Else
                CI = New CultureInfo("zh-TW") 'Chinese
        End Select

        ' A checked scoin selects kindcoin "" and an unchecked one selects "*", which the read
        ' loop labels as gold token.
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        total.Text = 0
        eyy.Text = Trim(Str(Year(Today)))         'End of date Year
        ' Right of "00" plus the number keeps the last two characters, so month 7 becomes "07" and
        ' 12 stays "12".
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)          'End of date Month
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)          'End of dat Day

        byy.Text = Trim(Str(Year(Today)))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.Day(Today))), 2)

        ' Year, two-digit month and two-digit day joined by hyphens, compared with vdate by
        ' BETWEEN, so both end days are included.
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text  'begin of date (YY/MM/DD) 
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text  'End of date (YY/MM/DD) 

        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str

#If Debug <> 1 Then
        RfConn = New OdbcConnection(RFreaderStr)
#End If
        RfConn.Open()
        Try

#If Debug <> 1 Then
        ' Only the load query requires a non-empty overtime; the button's queries do not filter on
        ' it.
        SQL = "select machno,machine,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin " & _
           "from coinin " & _
           "where vdate between ? and ? and overtime<>'' and kindcoin=? and machno<>'' and kindno='3'" & _
          " group by kindcoin,machno"
#End If
        RFConnCom = New OdbcCommand(SQL, RfConn)
        AddParams(RFConnCom, New Object() {bYYMMDD, eYYMMDD, KindCoin})
        rs = RFConnCom.ExecuteReader
        While rs.Read

            If rs("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If
            ' Each box counts as 1000 tokens: qtytotal 250 with boxtotal 2 adds 2250. The text in
            ' total is converted to a number for the sum and stored back as text.
            total.Text = total.Text + (rs("qtytotal") + (rs("boxtotal") * 1000))
            ' The third column starts at 0 and only the button's second pass fills it.
            Grid1.Rows.Add(rs("machno"), rs("machine"), 0, rs("qtytotal") + (rs("boxtotal") * 1000), Kind)
        End While
        rs.Close()
        Finally
            RfConn.Close()
        End Try

        Panel1.Enabled = True
    End Sub

    ''' <summary>
    ''' ODBC matches the ? markers by position, not by the p0, p1 names, so the array must follow
    ''' the markers from left to right.
    ''' </summary>
    Private Sub AddParams(ByVal cmd As OdbcCommand, ByVal values() As Object)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("p" & i, values(i))
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Params() As Object
        ' An open connection means a report or detail query is still running inside a DoEvents
        ' call.
        If RfConn.State = ConnectionState.Open Then Exit Sub

        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        total.Text = 0
        ' Disabled while querying so the coin kind cannot change mid-report; enabled again only
        ' when the run ends.
        Panel1.Enabled = False
        Try

        ' Str converts the typed year to a number, so non-numeric text throws and the Finally
        ' re-enables Panel1. Trim drops the leading space that Str adds.
        byy.Text = Trim(Str(byy.Text))
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)

        eyy.Text = Trim(Str(eyy.Text))                                               'End of Date Year
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(emm.Text), 2)                 'End of Date Month
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(edd.Text), 2)                 'End of Date Day

        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text       'begin of Date (YY/MM/DD) 
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text       'End of Date (YY/MM/DD) 

        Grid1.Rows.Clear()
#If Debug <> 1 Then
        RfConn = New OdbcConnection(RFreaderStr)
#End If
        RfConn.Open()
        ' An empty machno lists every machine. A machno alone gives one machine's total. A machno
        ' with machser gives totals per machine and serial.
        If Trim(machno.Text) = "" Then
#If Debug <> 1 Then
            SQL = "select machno,machine,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin " & _
            "from coinin " & _
            "where vdate between ? and ?   and kindcoin=? and machno<>'' and kindno='3'" & _
            " group by kindcoin,machno"
            Params = New Object() {bYYMMDD, eYYMMDD, KindCoin}
#End If

        Else
            If Trim(machser.Text) = "" Then

#If Debug <> 1 Then
                SQL = "select machno,machine,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin " & _
                "from coinin " & _
                "where vdate between ? and ?   and kindcoin=? and machno<>'' and kindno='3'  and machno=?" & _
                " group by kindcoin,machno"
                Params = New Object() {bYYMMDD, eYYMMDD, KindCoin, machno.Text}
#End If
            Else
#If Debug <> 1 Then
                SQL = "select machno,machine,machser,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin " & _
                "from coinin " & _
                "where vdate between ? and ?  and kindcoin=? and machno<>'' and kindno='3'  and machno=? and (machser=? or machser=?)" & _
                " group by kindcoin,machid"
                ' Right("0" & serial, 3) adds at most one leading zero: "5" gives "05" and "12"
                ' gives "012", so either stored form matches.
                Params = New Object() {bYYMMDD, eYYMMDD, KindCoin, machno.Text, machser.Text, Microsoft.VisualBasic.Right("0" & machser.Text, 3)}
#End If
            End If
        End If

        RFConnCom = New OdbcCommand(SQL, RfConn)
        AddParams(RFConnCom, Params)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            Application.DoEvents()
            If rs("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If
            total.Text = total.Text + (rs("qtytotal") + (rs("boxtotal") * 1000))
            ' With both boxes filled, the first column holds "machno-machser", which the second
            ' pass and the double-click split again at the dash.
            If Trim(machser.Text) = "" Or Trim(machno.Text) = "" Then
                Grid1.Rows.Add(rs("machno"), rs("machine"), 0, rs("qtytotal") + (rs("boxtotal") * 1000), Kind)
            Else
                Grid1.Rows.Add(rs("machno") & "-" & rs("machser"), rs("machine"), 0, rs("qtytotal") + (rs("boxtotal") * 1000), Kind)
            End If
        End While
        rs.Close()

        ' Second pass: each row is queried again with the coinqty and coinbox >= '0' condition.
        ' Column 2 gets that sum, or keeps 0 when no record matches.
        Dim kt As Integer
        For kt = 0 To Grid1.Rows.Count - 1
            Application.DoEvents()
            If Trim(machno.Text) = "" Then
                SQL = "select machno,machine,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin " & _
                "from coinin " & _
                "where vdate between ? and ?   and kindcoin=? and machno<>'' and kindno='3' and (coinqty>='0' and coinbox>='0') and machno=?" & _
                " group by kindcoin,machno"
                ' Only in the all-machines case does each row bind its own machine number; the
                ' machno-only case binds machno.Text for every row.
                Params = New Object() {bYYMMDD, eYYMMDD, KindCoin, Grid1.Rows(kt).Cells(0).Value & ""}

            Else
                If Trim(machser.Text) = "" Then
#If Debug <> 1 Then
                    SQL = "select machno,machine,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin " & _
                    "from coinin " & _
                    "where vdate between ? and ?   and kindcoin=? and machno<>'' and kindno='3'  and machno=? and (coinqty>='0' and coinbox>='0')" & _
                    " group by kindcoin,machno"
                    Params = New Object() {bYYMMDD, eYYMMDD, KindCoin, machno.Text}
#End If

                Else
#If Debug <> 1 Then
                    SQL = "select machno,machine,machser,sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin " & _
                    "from coinin " & _
                    "where vdate between ? and ?  and kindcoin=? and machno<>'' and kindno='3'  and machno=? and (machser=? or machser=?) and (coinqty>='0' and coinbox>='0')" & _
                    " group by kindcoin,machno,machser"
                    Dim rowkey As String = Grid1.Rows(kt).Cells(0).Value & ""
                    ' The text after the first dash fills both serial markers: "12-05" binds "05"
                    ' twice. A key without a dash makes InStr return 0, so Mid returns the whole
                    ' key.
                    Params = New Object() {bYYMMDD, eYYMMDD, KindCoin, machno.Text, Mid(rowkey, InStr(rowkey, "-") + 1), Mid(rowkey, InStr(rowkey, "-") + 1)}
#End If
                End If
            End If
            RFConnCom = New OdbcCommand(SQL, RfConn)
            AddParams(RFConnCom, Params)
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                Grid1.Rows(kt).Cells(2).Value = rs("qtytotal") + (rs("boxtotal") * 1000)
            End If
            rs.Close()
        Next
        ' The Finally closes it again, which OdbcConnection allows on an already closed
        ' connection.
        RfConn.Close()

        ' Clears the detail rows of an earlier double-click so they don't appear beside a new
        ' report.
        Grid2.Rows.Clear()

        Finally
            RfConn.Close()
            Panel1.Enabled = True
        End Try

    End Sub

    Private Sub machno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles machno.Click
        machno.Text = ""
    End Sub

    Private Sub machno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles machno.TextChanged

    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click

    End Sub

    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        Dim machser As String = ""
        Dim machnon As String = ""
        Dim mpos As Integer = 0
        Dim Params() As Object

        Dim mac As String

        ' Same busy check as the button, so a double-click during a report run does nothing.
        If RfConn.State = ConnectionState.Open Then Exit Sub

        Grid2.Rows.Clear()
        Dim totalc As Long = 0

        ' Checked before the connection opens, so an empty grid returns without touching the
        ' database.
        If Grid1.CurrentCell Is Nothing Then Exit Sub

#If Debug <> 1 Then
        RfConn = New OdbcConnection(RFreaderStr)
#End If
        RfConn.Open()
        mac = Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(0).Value
        ' Only a dash after the first character splits the key: "A12-7" gives machine "A12" and
        ' serial "7". Any other key is used whole as the machine number.
        mpos = mac.IndexOf("-")
        If mpos > 0 Then
            machnon = Mid(mac, 1, mpos)
            machser = Microsoft.VisualBasic.Right(mac, Len(mac) - mpos - 1)

        Else
            machnon = mac
            machser = ""
        End If

        If machser = "" Then
#If Debug <> 1 Then
            SQL = "select * from coinin " & _
            "where vdate between ? and ?  and kindcoin=? and machno<>'' and kindno='3'  and machno=? order by vdate"
            ' Uses the dates and coin kind of the last report run, as stored in the shared fields.
            Params = New Object() {bYYMMDD, eYYMMDD, KindCoin, machnon}
#End If
        Else
#If Debug <> 1 Then
            SQL = "select * from coinin " & _
            "where vdate between ? and ?  and kindcoin=? and machno<>'' and kindno='3'  and machno=? and (machser=? or machser=?) order by vdate"
            ' Matches the serial as shown or with one leading zero, the same as the button's
            ' serial query.
            Params = New Object() {bYYMMDD, eYYMMDD, KindCoin, machnon, machser, Microsoft.VisualBasic.Right("0" & machser, 3)}
#End If
        End If
        RFConnCom = New OdbcCommand(SQL, RfConn)
        AddParams(RFConnCom, Params)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            ' Running total over records in vdate order: coinqty 300 then coinqty 50 with one box
            ' gives 300, then 1350.
            totalc = totalc + (rs("coinqty") + (rs("coinbox") * 1000))
            ' Columns are date, "machno-machser" key, bi1range, the record's count, the running
            ' total and machid.
            Grid2.Rows.Add(rs("vdate"), rs("machno") & "-" & rs("machser"), rs("bi1range"), rs("coinqty") + (rs("coinbox") * 1000), totalc, rs("machid"))
        End While
        rs.Close()
        RfConn.Close()
    End Sub

End Class
