' Records a shift handover for one date and coin kind over an ODBC connection. Button2 checks the
' totals and the date typed on the form and asks for confirmation. It then replaces the
' transfercoin row, appends a dailytransfer row and stamps the handover time onto the open coinin
' and coinout rows. The statements share the form fields SQL, RFConnCom, bYYMMDD and KindCoin, and
' any runtime error jumps to one handler that closes all three connections.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports rfCSUpdate.RFcardSoft
Imports rfpcb_lib.Tport
Imports System.Drawing.Printing
Imports rfpcb_lib.GetLanguage

Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub gcoin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gcoin.CheckedChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error GoTo L0
        ' Val returns 0 for blank or non-numeric text, so empty total boxes also trigger this
        ' extra zero-balance confirmation.
        If Val(btotal.Text) = 0 And Val(ctotal.Text) = 0 Then
            Result = MsgBox(" 結存數為0,請確認資料無誤?", vbYesNo + MsgBoxStyle.DefaultButton2, "交班")
            If Result = vbNo Then
                Exit Sub
            End If
        End If


        ' The click returns with no message while any of the three connections is already open, so
        ' nothing is written in that state.
        If SQL2Conn.State = ConnectionState.Open Then
            Exit Sub
        End If

        If SQLConn.State = ConnectionState.Open Then
            Exit Sub
        End If

        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If


        Label16.Text = 0
        ' Only the outer spaces are trimmed from the year; it is not padded, so a short year goes
        ' into the date string as typed.
        byy.Text = Trim(Str(byy.Text))
        ' Left-pads to two digits by taking the last two characters: "3" becomes "03", while "123"
        ' becomes "23".
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        ' The yyyy-mm-dd text built here is the vdate key for every statement below, and IsDate
        ' rejects impossible values such as month 13.
        Me.bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        If Not IsDate(Me.bYYMMDD) Then
            MsgBox("日期有誤", , "Error")
            Exit Sub
        End If

        Result = MsgBox("是否確認交班結?", vbYesNo + MsgBoxStyle.DefaultButton2, "交班")
        If Result = vbNo Then
            Exit Sub
        End If
        ' A new connection object replaces RfConn on every confirmed click, and it is opened only
        ' after both confirmations pass.
        RfConn = New OdbcConnection(RFreaderStr)

        '舊的交班資料如果有則刪除
        RfConn.Open()
        ' Removing any earlier row for the same vdate and kindcoin first means a repeated handover
        ' replaces the transfercoin row instead of duplicating it.
        Me.SQL = "delete from transfercoin where vdate=? and kindcoin=?"
        Me.RFConnCom = New OdbcCommand(SQL, RfConn)
        Me.RFConnCom.Parameters.AddWithValue("@vdate", Me.bYYMMDD)
        Me.RFConnCom.Parameters.AddWithValue("@kindcoin", Me.KindCoin)
        Me.RFConnCom.ExecuteNonQuery()

        '加入本次資料
        Me.SQL = "insert into transfercoin (" _
                        & "vdate,overtime,kindcoin,bcoinin,ccoinin,bboothin,cboothin,batmin,catmin,bmachin,cmachin,bboothout,cboothout,batmout,catmout,bmachout,cmachout,btotal,ctotal,btrueout,ctrueout,userid,bnewin,cnewin,bnewout,cnewout,bfreeout,cfreeout,bloss,closs" _
                        & ") values (" _
                        & "?,?,?,'" & Val(bcoinin.Text) _
                        & "','" & Val(ccoinin.Text) _
                        & "','" & Val(bboothin.Text) _
                        & "','" & Val(cboothin.Text) _
                        & "','" & Val(batmin.Text) _
                        & "','" & Val(catmin.Text) _
                        & "','" & Val(bmachin.Text) _
                        & "','" & Val(cmachin.Text) _
                        & "','" & Val(bboothout.Text) _
                        & "','" & Val(cboothout.Text) _
                        & "','" & Val(batmout.Text) _
                        & "','" & Val(catmout.Text) _
                        & "','" & Val(bmachout.Text) _
                        & "','" & Val(cmachout.Text) _
                        & "','" & Val(btotal.Text) _
                        & "','" & Val(ctotal.Text) _
                        & "','" & Val(btrueout.Text) _
                        & "','" & Val(ctrueout.Text) _
                        & "',?,'" & Val(Me.bnewin.Text) _
                        & "','" & Val(Me.cnewin.Text) _
                        & "','" & Val(Me.bnewout.Text) _
                        & "','" & Val(Me.cnewout.Text) _
                        & "','" & Val(Me.bfreeout.Text) _
                        & "','" & Val(Me.cfreeout.Text) _
                        & "','" & Val(Me.bloss.Text) _
                        & "','" & Val(Me.closs.Text) _
                        & "')"

        ' OdbcCommand binds "?" markers by position and ignores the parameter names. The four
        ' AddWithValue calls must therefore follow the order vdate, overtime, kindcoin, userid.
        ' The other columns are inlined as quoted Val results, so a box holding "12abc" stores 12.
        Me.RFConnCom = New OdbcCommand(SQL, RfConn)
        Me.RFConnCom.Parameters.AddWithValue("@vdate", Me.bYYMMDD)
        Me.RFConnCom.Parameters.AddWithValue("@overtime", overtime.Text)
        Me.RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        Me.RFConnCom.Parameters.AddWithValue("@userid", tTransfer(Me.userid.Text))
        Me.RFConnCom.ExecuteNonQuery()

        '加入分帳記錄
        Me.SQL = "insert into dailytransfer (" _
                        & "vdate,overtime,kindcoin,bcoinin,ccoinin,bboothin,cboothin,batmin,catmin,bmachin,cmachin,bboothout,cboothout,batmout,catmout,bmachout,cmachout,btotal,ctotal,btrueout,ctrueout,userid,bnewin,cnewin,bnewout,cnewout,bfreeout,cfreeout,bloss,closs" _
                        & ") values (" _
                        & "?,?,?,'" & Val(bcoinin.Text) _
                        & "','" & Val(ccoinin.Text) _
                        & "','" & Val(bboothin.Text) _
                        & "','" & Val(cboothin.Text) _
                        & "','" & Val(batmin.Text) _
                        & "','" & Val(catmin.Text) _
                        & "','" & Val(bmachin.Text) _
                        & "','" & Val(cmachin.Text) _
                        & "','" & Val(bboothout.Text) _
                        & "','" & Val(cboothout.Text) _
                        & "','" & Val(batmout.Text) _
                        & "','" & Val(catmout.Text) _
                        & "','" & Val(bmachout.Text) _
                        & "','" & Val(cmachout.Text) _
                        & "','" & Val(btotal.Text) _
                        & "','" & Val(ctotal.Text) _
                        & "','" & Val(btrueout.Text) _
                        & "','" & Val(ctrueout.Text) _
                        & "',?,'" & Val(Me.bnewin.Text) _
                        & "','" & Val(Me.cnewin.Text) _
                        & "','" & Val(Me.bnewout.Text) _
                        & "','" & Val(Me.cnewout.Text) _
                        & "','" & Val(Me.bfreeout.Text) _
                        & "','" & Val(Me.cfreeout.Text) _
                        & "','" & Val(Me.bloss.Text) _
                        & "','" & Val(Me.closs.Text) _
                        & "')"

        ' dailytransfer gets the same values, but no earlier row is deleted, so every successful
        ' run adds another row here.
        Me.RFConnCom = New OdbcCommand(SQL, RfConn)
        Me.RFConnCom.Parameters.AddWithValue("@vdate", Me.bYYMMDD)
        Me.RFConnCom.Parameters.AddWithValue("@overtime", overtime.Text)
        Me.RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        Me.RFConnCom.Parameters.AddWithValue("@userid", tTransfer(Me.userid.Text))
        Me.RFConnCom.ExecuteNonQuery()

        ' Only rows whose overtime is still the empty string are stamped, so rows already tagged
        ' by an earlier handover keep their time. Parameter order here is overtime, vdate,
        ' kindcoin.
        Me.SQL = "update coinin set overtime=? where overtime='' and vdate=? and kindcoin=?"
        Me.RFConnCom = New OdbcCommand(SQL, RfConn)
        Me.RFConnCom.Parameters.AddWithValue("@overtime", Me.overtime.Text)
        Me.RFConnCom.Parameters.AddWithValue("@vdate", Me.bYYMMDD)
        Me.RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        Me.RFConnCom.ExecuteNonQuery()

        ' Stamps the coinout rows the same way as coinin, with the same positional parameter
        ' order.
        Me.SQL = "update coinout set overtime=? where overtime='' and vdate=? and kindcoin=?"
        Me.RFConnCom = New OdbcCommand(SQL, RfConn)
        Me.RFConnCom.Parameters.AddWithValue("@overtime", Me.overtime.Text)
        Me.RFConnCom.Parameters.AddWithValue("@vdate", Me.bYYMMDD)
        Me.RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        Me.RFConnCom.ExecuteNonQuery()

        MsgBox(GetLang(tnmenu.Lang_X, "msgdone"), , GetLang(tnmenu.Lang_X, "msgend"))
        ' The connection is closed only after the success message. Button2 is then disabled, so
        ' the same form cannot submit the handover twice.
        RfConn.Close()
        Me.Button2.Enabled = False

        Exit Sub

L0:
        Select Case Err.Number
            Case 1
            Case Else           '其它各種可能的錯誤
        End Select
        ' The handler closes all three connections whatever their state, so the open-connection
        ' checks at the top pass on the next attempt.
        SQL2Conn.Close()
        SQLConn.Close()
        RfConn.Close()
        ' SQL still holds the last statement assigned before the failure, so the message shows
        ' which step failed. Earlier statements have already run and are not rolled back.
        MsgBox(Err.Description & vbCr & vbCr & SQL & vbCr & vbCr & "(僅完成交班作業,資料未完全成功上傳請重新交班上傳)", , "Error Code: " & Err.Number)
        Me.Button2.Enabled = False
        ' After a failure Button2 stays disabled and Button4 is enabled instead.
        Me.Button4.Enabled = True

    End Sub

End Class
