' Saves the day's balance figures from the form into two tables over ODBC. The click handler first
' calls DownTransfer with Listcheck set to 1 and stops if both totals are zero. It then builds a
' yyyy-mm-dd date from the three date boxes, deletes any transfercoin row for that date and coin
' kind, and inserts one row each into transfercoin and checkbill. AddValues binds the values
' positionally. The shared RfConn doubles as a busy flag, and checklist runs after it closes.
Imports System.Data.Odbc

Partial Public Class checkbill
    Inherits System.Windows.Forms.Form

    '================================================================================
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' A click is ignored while the connection from an earlier save is still open.
        If RfConn.State = ConnectionState.Open Then Exit Sub


        Listcheck = 1
        DownTransfer()

        Panel1.Enabled = True
        ' Val returns 0 for blank or non-numeric text, so empty totals also count as nothing to
        ' transfer.
        If Val(btotal.Text) = 0 And Val(ctotal.Text) = 0 Then
            MsgBox(GetLang(tnmenu.Lang_X, "notransfer"), MsgBoxStyle.OkOnly, GetLang(tnmenu.Lang_X, "msgend"))
            Exit Sub
        End If
        ' Checked again after DownTransfer and the message box, before RfConn is replaced by a new
        ' connection.
        If RfConn.State = ConnectionState.Open Then Exit Sub

        Label16.Text = 0
        byy.Text = Trim(byy.Text)
        ' Left-pads to two digits: "3" becomes "003", then Right keeps "03". The year is only
        ' trimmed, so "2024", "3", "7" gives "2024-03-07".
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text

        ' IsDate rejects impossible dates such as month 13, so nothing is sent to the database.
        If Not IsDate(bYYMMDD) Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        ' Deleting first makes a repeat save for the same date and kind replace the transfercoin
        ' row. checkbill has no matching delete, so each save adds another row there.
        SQL = "delete from transfercoin where vdate=? and kindcoin=?"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        AddValues(RFConnCom, bYYMMDD, KindCoin)
        RFConnCom.ExecuteNonQuery()

        SQL = "insert into transfercoin (vdate,overtime,kindcoin,bcoinin,ccoinin,bboothin,cboothin,batmin,catmin,bmachin,cmachin,bboothout,cboothout,batmout,catmout,bmachout,cmachout,btotal,ctotal,btrueout,ctrueout,userid,bnewin,cnewin,bnewout,cnewout,bfreeout,cfreeout,bloss,closs) values (?,?,?,?,?"
        SQL = SQL & ",?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        ' Values bind in order to the 30 placeholders, so the argument order must match the column
        ' list exactly. Val then CStr turns blank text into "0".
        AddValues(RFConnCom, bYYMMDD, overtime.Text, KindCoin, CStr(Val(bcoinin.Text)), CStr(Val(ccoinin.Text)), _
            CStr(Val(bboothin.Text)), CStr(Val(cboothin.Text)), CStr(Val(batmin.Text)), CStr(Val(catmin.Text)), CStr(Val(bmachin.Text)), CStr(Val(cmachin.Text)), CStr(Val(bboothout.Text)), CStr(Val(cboothout.Text)), CStr(Val(batmout.Text)), CStr(Val(catmout.Text)), CStr(Val(bmachout.Text)), CStr(Val(cmachout.Text)), CStr(Val(btotal.Text)), CStr(Val(ctotal.Text)), CStr(Val(btrueout.Text)), CStr(Val(ctrueout.Text)), tTransfer(userid.Text), CStr(Val(bnewin.Text)), CStr(Val(cnewin.Text)), CStr(Val(bnewout.Text)), CStr(Val(cnewout.Text)), CStr(Val(bfreeout.Text)), CStr(Val(cfreeout.Text)), CStr(Val(bloss.Text)), CStr(Val(closs.Text)))
        RFConnCom.ExecuteNonQuery()

        SQL = "insert into checkbill (vdate,overtime,kindcoin,bcoinin,ccoinin,bboothin,cboothin,batmin,catmin,bmachin,cmachin,bboothout,cboothout,batmout,catmout,bmachout,cmachout,btotal,ctotal,btrueout,ctrueout,userid,bnewin,cnewin,bnewout,cnewout,bfreeout,cfreeout,bloss,closs) values (?,?,?,?,?"
        SQL = SQL & ",?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        AddValues(RFConnCom, bYYMMDD, overtime.Text, KindCoin, CStr(Val(bcoinin.Text)), CStr(Val(ccoinin.Text)), _
            CStr(Val(bboothin.Text)), CStr(Val(cboothin.Text)), CStr(Val(batmin.Text)), CStr(Val(catmin.Text)), CStr(Val(bmachin.Text)), CStr(Val(cmachin.Text)), CStr(Val(bboothout.Text)), CStr(Val(cboothout.Text)), CStr(Val(batmout.Text)), CStr(Val(catmout.Text)), CStr(Val(bmachout.Text)), CStr(Val(cmachout.Text)), CStr(Val(btotal.Text)), CStr(Val(ctotal.Text)), CStr(Val(btrueout.Text)), CStr(Val(ctrueout.Text)), tTransfer(userid.Text), CStr(Val(bnewin.Text)), CStr(Val(cnewin.Text)), CStr(Val(bnewout.Text)), CStr(Val(cnewout.Text)), CStr(Val(bfreeout.Text)), CStr(Val(cfreeout.Text)), CStr(Val(bloss.Text)), CStr(Val(closs.Text)))
        RFConnCom.ExecuteNonQuery()
        Finally
        ' Closing here even when a statement throws resets State, so the guard at the top accepts
        ' later clicks.
        RfConn.Close()
        End Try
        checklist()
    End Sub

    ''' <summary>
    ''' ODBC placeholders are positional, so parameters match by the order they are added; the "?"
    ''' name plays no part.
    ''' </summary>
    Private Sub AddValues(ByVal cmd As Odbc.OdbcCommand, ByVal ParamArray values() As Object)
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", value)
        Next
    End Sub
End Class
