' Builds a one-day audit of token stock for the silver or gold kind. The previous month's saved
' balance from coinsave is rolled forward through this month's transfercoin rows up to the
' selected day. Each checkbill row of that day then appears in the Paycoin grid as the change
' since the row before it, with the running stock. Amounts are kept as box and loose counts and
' merged as boxes times 1000 plus loose. The form-level tcol fields carry the previous row between
' loop passes, so each run resets them first, and Button5 hides the dailylist panel that checklist
' shows.
Imports System.Data.Odbc
Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form

    Private Sub checklist()
        Dim xbcoinin As Long
        Dim xccoinin As Long
        Dim xbnewin As Long
        Dim xcnewin As Long
        Dim swovercoin As Long
        Dim swsumtokin As Long
        Dim swsumday As Long
        Dim smtime As Long
        Dim esdate As Date
        Dim bmmyy As String
        Dim ymmyy As DateTime
        Dim renewcoin As String
        ' Silver maps to an empty kindcoin value and gold to "*", and every query below filters on
        ' KindCoin.
        If scoin.Checked Then
            KindCoin = ""
            Kind = GetLang(tnmenu.Lang_X, "silvertoken")
        Else
            KindCoin = "*"
            Kind = GetLang(tnmenu.Lang_X, "goldtoken")
        End If

        byy.Text = Trim(byy.Text)
        ' Month and day are padded to two digits, so "3" becomes "03" and bYYMMDD has the
        ' zero-padded yyyy-mm-dd form that the vdate string comparisons below depend on.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        If Not IsDate(bYYMMDD) Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
            Exit Sub
        End If
        bmmyy = byy.Text & bmm.Text
        If Not IsDate(byy.Text & "-" & bmm.Text & "-01") Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
            Exit Sub
        End If
        esdate = CDate(byy.Text & "-" & bmm.Text & "-01")
        ymmyy = DateAdd("m", -1, esdate)
        ' renewcoin is the previous month as yyyymm: selecting 2024-01-15 gives esdate 2024-01-01,
        ' ymmyy 2023-12-01 and renewcoin "202312", the key for that month's saved balance.
        renewcoin = Trim(Str(Year(ymmyy))) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(ymmyy))), 2)

        ' Returns at once if the shared connection is still open, so a run cannot start on a
        ' connection another read is using; the Finally block closes it after each run.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' tcol1 to tcol12 hold the previous checkbill row's values, so starting at zero makes the
        ' day's first row show its full values.
        tcol1 = 0
        tcol2 = 0
        tcol3 = 0
        tcol4 = 0
        tcol5 = 0
        tcol6 = 0
        tcol7 = 0
        tcol8 = 0
        tcol9 = 0
        tcol10 = 0
        tcol11 = 0
        tcol12 = 0
        tcol13 = 0
        tcol14 = 0
        swovercoin = 0
        swsumday = 0
        xbcoinin = 0
        xccoinin = 0
        xbnewin = 0
        xcnewin = 0
        swsumtokin = 0

        dailylist.Visible = True

        Paycoin.Rows.Clear()

        RfConn = New OdbcConnection(RFreaderStr)
        ' The open happens before the Try, so if it fails the Finally block is skipped and there
        ' is nothing to close.
        RfConn.Open()
        Try
        Label43.Text = bYYMMDD
        Label56.Text = Kind
        SQL = "select * from coinsave where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("tdate", renewcoin)
        RFConnCom.Parameters.AddWithValue("kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        ' With no saved row for the previous month, the opening stock is zero.
        If rs.Read Then
            bsavetotal.Text = rs("coinbox")
            csavetotal.Text = rs("coinqty")
        Else
            bsavetotal.Text = 0
            csavetotal.Text = 0
        End If
        rs.Close()
        ' For example, 3 boxes and 250 loose give 3250.
        swsumtokin = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)
        Tday.Text = swsumtokin
        SQL = "select * from transfercoin where vdate like ? and kindcoin=? order by vdate"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        ' The pattern matches every vdate that starts with the selected year and month.
        RFConnCom.Parameters.AddWithValue("vdate", byy.Text & "-" & bmm.Text & "%")
        RFConnCom.Parameters.AddWithValue("kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        'During This Month
        While rs.Read
            ' Rows are ordered by vdate, so only days before the selected one add to the stock.
            ' The loop stops at the selected day or any later day.
            If rs("vdate") >= bYYMMDD Then
                If Val(Tday.Text) = 0 Then
                    Tday.Text = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)
                End If
                Exit While
            Else
                ' The in columns (coinin, boothin, atmin, newin) are added and the out, machout,
                ' freeout and loss columns subtracted; bmachin is not part of the sum, and tcol14
                ' applies the same rule to loose counts.
                tcol13 = ((rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss")))
                tcol14 = ((rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs")))
                swsumtokin = swsumtokin + tcol13 * 1000 + tcol14
                Tday.Text = swsumtokin
            End If
        End While
        rs.Close()
        tcol13 = 0
        tcol14 = 0

        ' Each row is compared with the one before it, so the rows must be sorted by overtime for
        ' the differences to mean anything.
        SQL = "select * from checkbill where vdate=? and kindcoin=?  order  by kindcoin,vdate,overtime"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("vdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        While rs.Read
            If rs("kindcoin") = "*" Then
                Kind = GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLang(tnmenu.Lang_X, "silvertoken")
            End If

            xbcoinin = rs("bcoinin") - tcol1
            xccoinin = rs("ccoinin") - tcol2
            smtime = xbcoinin * 1000 + xccoinin
            ' Int rounds down, so a negative merged value with a remainder is moved one box toward
            ' zero to agree with Mod, whose sign follows the dividend: -1250 gives -1 box and -250
            ' loose, and 2300 gives 2 and 300.
            If smtime < 0 And smtime Mod 1000 <> 0 Then
                xbcoinin = Int(smtime / 1000) + 1
            Else
                xbcoinin = Int(smtime / 1000)
            End If
            xccoinin = smtime Mod 1000

            ' Subtracting the previous row's net, held in swovercoin and swsumday, leaves only the
            ' increase since that row, which is then added to the running stock.
            tcol13 = ((rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss")) - swovercoin)
            tcol14 = ((rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs")) - swsumday)
            swsumtokin = swsumtokin + tcol13 * 1000 + tcol14
            ' Fix and Mod both cut toward zero, so -1250 splits into -1 and -250 and recombines to
            ' -1250 for nday.
            tcol13 = Fix(swsumtokin / 1000)
            tcol14 = swsumtokin Mod 1000
            nday.Text = tcol13 * 1000 + tcol14

            ' A row is listed only if some column differs from the previous row, so identical
            ' repeats are skipped, yet their values still become the new baseline below.
            If xbcoinin <> 0 Or xccoinin <> 0 Or
                rs("bnewin") * 1000 + rs("cnewin") - rs("bnewout") * 1000 - rs("cnewout") - tcol3 <> 0 Or
                rs("bboothout") * 1000 + rs("cboothout") - tcol4 <> 0 Or
                rs("bboothin") * 1000 + rs("cboothin") - tcol5 <> 0 Or
                rs("btrueout") * 1000 + rs("ctrueout") - tcol6 <> 0 Or
                rs("batmout") * 1000 + rs("catmout") - tcol7 <> 0 Or
                rs("batmin") * 1000 + rs("catmin") - tcol8 <> 0 Or
                rs("bfreeout") * 1000 + rs("cfreeout") - tcol9 <> 0 Or
                rs("bmachout") * 1000 + rs("cmachout") - tcol10 <> 0 Or
                rs("bmachin") * 1000 + rs("cmachin") - tcol11 <> 0 Or
                rs("bloss") * 1000 + rs("closs") - tcol12 <> 0 Then
                ' The first column takes 11 characters of overtime, starting at the sixth.
                Paycoin.Rows.Add(Mid(rs("overtime"), 6, 11), xbcoinin, xccoinin,
                 rs("bnewin") * 1000 + rs("cnewin") - rs("bnewout") * 1000 - rs("cnewout") - tcol3,
                 rs("bboothout") * 1000 + rs("cboothout") - tcol4,
                 rs("bboothin") * 1000 + rs("cboothin") - tcol5,
                 rs("btrueout") * 1000 + rs("ctrueout") - tcol6,
                 rs("batmout") * 1000 + rs("catmout") - tcol7,
                 rs("batmin") * 1000 + rs("catmin") - tcol8,
                 rs("bfreeout") * 1000 + rs("cfreeout") - tcol9,
                 rs("bmachout") * 1000 + rs("cmachout") - tcol10,
                 rs("bmachin") * 1000 + rs("cmachin") - tcol11,
                 rs("bloss") * 1000 + rs("closs") - tcol12,
                 tcol13,
                 tcol14,
                 rs("userid"), Kind)

            End If
            ' These are saved after the optional grid row, so the next row is compared with this
            ' one whether or not this one was shown.
            tcol1 = rs("bcoinin")
            tcol2 = rs("ccoinin")
            tcol3 = rs("bnewin") * 1000 + rs("cnewin") - rs("bnewout") * 1000 - rs("cnewout")
            tcol4 = rs("bboothout") * 1000 + rs("cboothout")
            tcol5 = rs("bboothin") * 1000 + rs("cboothin")
            tcol6 = rs("btrueout") * 1000 + rs("ctrueout")
            tcol7 = rs("batmout") * 1000 + rs("catmout")
            tcol8 = rs("batmin") * 1000 + rs("catmin")
            tcol9 = rs("bfreeout") * 1000 + rs("cfreeout")
            tcol10 = rs("bmachout") * 1000 + rs("cmachout")
            tcol11 = rs("bmachin") * 1000 + rs("cmachin")
            tcol12 = rs("bloss") * 1000 + rs("closs")
            ' This row's whole-day net is subtracted from the next row's net inside the loop.
            swovercoin = ((rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss")))
            swsumday = ((rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs")))
        End While
        rs.Close()
        Finally
            ' A reader left open by an exception is closed before the connection.
            If rs IsNot Nothing AndAlso Not rs.IsClosed Then rs.Close()
            RfConn.Close()
        End Try
        ' Making a cell in the last row current scrolls the grid to the latest entry.
        If Paycoin.Rows.Count > 1 Then
            Paycoin.CurrentCell = Paycoin.Rows(Paycoin.Rows.Count - 1).Cells(1)
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The grid keeps its rows until the next checklist run clears them.
        dailylist.Visible = False
    End Sub
End Class
