' Builds an audit of token movements within one day for one token kind, filling the Paycoin grid
' with the change between successive checkbill records. The opening balance comes from the
' previous month's coinsave row. Each earlier transfercoin day of the same month then advances it,
' and finally each checkbill row of the chosen day does too. Amounts are held as boxes and single
' coins, combined as boxes × 1000 plus coins. tcol1 to tcol14, RfConn, rs and SQL are declared
' outside checklist and are reset or replaced on each run; Button4 starts it and Button5 hides the
' result panel.
Imports System.Data.Odbc
Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    Private Sub checklist()
        Dim bcoin As Long
        Dim bobox As String
        Dim ccoin As Long
        Dim loss As Long
        Dim qty As Long
        Dim bdate As Date
        Dim bdates As Date
        Dim bvmonth As String
        Dim bcoinday As Long
        Dim ccoinday As Long
        Dim bqty As Long
        Dim bbyqty As Long
        ' KindCoin "" selects silver rows and "*" selects gold rows in all three queries, while
        ' Kind is only the label shown.
        If scoin.Checked Then
            KindCoin = ""
            Kind = GetLang(tnmenu.Lang_X, "silvertoken")
        Else
            KindCoin = "*"
            Kind = GetLang(tnmenu.Lang_X, "goldtoken")
        End If

        byy.Text = Trim(byy.Text)
        ' Month and day are left-padded to two digits, so "3" becomes "03" and "12" stays "12",
        ' giving yyyy-mm-dd text that compares correctly in the vdate tests below.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        If Not IsDate(bYYMMDD) Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
            Exit Sub
        End If
        bobox = byy.Text & bmm.Text
        ' The first of the month is checked separately because bdate is built from it; stepping
        ' back one month gives bvmonth as yyyymm, and month 01 rolls back to month 12 of the year
        ' before.
        If Not IsDate(byy.Text & "-" & bmm.Text & "-01") Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
            Exit Sub
        End If
        bdate = byy.Text & "-" & bmm.Text & "-01"
        bdates = DateAdd("m", -1, bdate)
        bvmonth = Trim(Str(Year(bdates))) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(bdates))), 2)

        ' Returns silently when the shared connection is already open, so an open connection is
        ' never replaced by the New OdbcConnection below.
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        ' These hold the previous checkbill row's values; zero means the day's first row is
        ' compared against nothing.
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
        bcoinday = 0
        ccoinday = 0
        bcoin = 0
        ccoin = 0
        bqty = 0
        bbyqty = 0
        loss = 0
        dailylist.Visible = True
        Paycoin.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Label43.Text = bYYMMDD
        Label56.Text = Kind
        ' coinsave holds the previous month's closing stock keyed by yyyymm; with no row the
        ' opening is zero.
        SQL = "select * from coinsave where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@tdate", bvmonth)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            bsavetotal.Text = rs("coinbox")
            csavetotal.Text = rs("coinqty")
        Else
            bsavetotal.Text = 0
            csavetotal.Text = 0
        End If
        rs.Close()
        ' Combines boxes and coins into one count, e.g. 3 boxes and 250 coins give 3250.
        loss = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)

        SQL = "select * from transfercoin where vdate like ? and kindcoin=? order by vdate"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", byy.Text & "-" & bmm.Text & "%")
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader
        ' Rows come in vdate order. Days before the chosen day are added to the opening balance,
        ' and reading stops at the first row of the chosen day or a later one.
        Tday.Text = loss
        Do While rs.Read
            ' Text comparison, valid because both sides are yyyy-mm-dd.
            If rs("vdate") >= bYYMMDD Then
                ' A running total of zero at the chosen day is shown as the coinsave opening
                ' instead.
                If Val(Tday.Text) = 0 Then
                    Tday.Text = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)
                End If
                Exit Do
            End If
            ' A day's net: coinin, booth in, ATM in and new in, minus booth, ATM, machine, new and
            ' free outflows and loss; btrueout and bmachin are left out.
            tcol13 = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss") 'ยอดเหลือเบี้ย
            tcol14 = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs") 'ยอดเหลือเหรียญ
            loss = loss + (tcol13 * 1000) + tcol14
            Tday.Text = loss
        Loop
        rs.Close()
        tcol13 = 0
        tcol14 = 0
        SQL = "select * from checkbill where vdate=? and kindcoin=?  order  by kindcoin,vdate,overtime"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            If rs("kindcoin") = "*" Then
                Kind = GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLang(tnmenu.Lang_X, "silvertoken")
            End If
            ' checkbill rows within a day hold running totals, so subtracting the previous row's
            ' value leaves what changed since the last check.
            bcoin = rs("bcoinin") - tcol1 'เบี้ยในวันนี้
            ccoin = rs("ccoinin") - tcol2 'เหรียญวันนี้
            qty = bcoin * 1000 + ccoin
            ' Splits qty toward zero so boxes and coins share a sign: -1500 gives Int(-1.5)+1 = -1
            ' box and -500 coins, 2350 gives 2 and 350, -2000 gives -2 and 0.
            If qty < 0 And qty Mod 1000 <> 0 Then
                bcoin = Int(qty / 1000) + 1
            Else
                bcoin = Int(qty / 1000)
            End If
            ccoin = qty Mod 1000
            ' Subtracting the previous row's net leaves only this row's increment, so loss stays
            ' equal to the opening plus the latest row's net.
            tcol13 = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss") - bcoinday 'ยอดเหลือเบี้ย
            tcol14 = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs") - ccoinday 'ยอดเหลือเหรียญ
            loss = loss + (tcol13 * 1000) + tcol14
            ' Fix truncates toward zero like Mod, so 4250 gives 4 and 250, and -1250 gives -1 and
            ' -250.
            tcol13 = Fix(loss / 1000)
            tcol14 = loss Mod 1000
            nday.Text = (tcol13 * 1000) + tcol14
            ' A grid row is added only when some column changed since the previous check; skipped
            ' rows still advance the balance.
            If bcoin <> 0 Or ccoin <> 0 Or ((((rs("bnewin") * 1000) + rs("cnewin")) - (rs("bnewout") * 1000) - rs("cnewout") - tcol3) <> 0) Or ((((rs("bboothout") * 1000) + rs("cboothout")) - tcol4) <> 0) Or ((((rs("bboothin") * 1000) + rs("cboothin")) - tcol5) <> 0) Or ((((rs("btrueout") * 1000) + rs("ctrueout")) - tcol6) <> 0) Or ((((rs("batmout") * 1000) + rs("catmout")) - tcol7) <> 0) Or ((((rs("batmin") * 1000) + rs("catmin")) - tcol8) <> 0) Or ((((rs("bfreeout") * 1000) + rs("cfreeout")) - tcol9) <> 0) Or ((((rs("bmachout") * 1000) + rs("cmachout")) - tcol10) <> 0) Or ((((rs("bmachin") * 1000) + rs("cmachin")) - tcol11) <> 0) Or ((((rs("bloss") * 1000) + rs("closs")) - tcol12) <> 0) Then
                ' Mid takes up to 11 characters of overtime starting at position 6.
                Paycoin.Rows.Add(Mid(rs("overtime"), 6, 11), bcoin, ccoin, (((rs("bnewin") * 1000) + rs("cnewin")) - (rs("bnewout") * 1000) - rs("cnewout") - tcol3), ((rs("bboothout") * 1000) + rs("cboothout")) - tcol4, ((rs("bboothin") * 1000) + rs("cboothin")) - tcol5, ((rs("btrueout") * 1000) + rs("ctrueout")) - tcol6, ((rs("batmout") * 1000) + rs("catmout")) - tcol7, ((rs("batmin") * 1000) + rs("catmin")) - tcol8, ((rs("bfreeout") * 1000) + rs("cfreeout")) - tcol9, ((rs("bmachout") * 1000) + rs("cmachout")) - tcol10, ((rs("bmachin") * 1000) + rs("cmachin")) - tcol11, ((rs("bloss") * 1000) + rs("closs")) - tcol12, tcol13, tcol14, rs("userid"), Kind)
            End If
            ' Saved after the test so the next row is compared with this one.
            tcol1 = rs("bcoinin")
            tcol2 = rs("ccoinin")
            tcol3 = ((rs("bnewin") * 1000) + rs("cnewin")) - (rs("bnewout") * 1000) - rs("cnewout")
            tcol4 = ((rs("bboothout") * 1000) + rs("cboothout"))
            tcol5 = ((rs("bboothin") * 1000) + rs("cboothin"))
            tcol6 = ((rs("btrueout") * 1000) + rs("ctrueout"))
            tcol7 = ((rs("batmout") * 1000) + rs("catmout"))
            tcol8 = ((rs("batmin") * 1000) + rs("catmin"))
            tcol9 = ((rs("bfreeout") * 1000) + rs("cfreeout"))
            tcol10 = ((rs("bmachout") * 1000) + rs("cmachout"))
            tcol11 = ((rs("bmachin") * 1000) + rs("cmachin"))
            tcol12 = ((rs("bloss") * 1000) + rs("closs"))
            bcoinday = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss") 'ยอดเหลือเบี้ย
            ccoinday = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs") 'ยอดเหลือเหรียญ
        End While
        rs.Close()
        RfConn.Close()
        ' With more than one grid row, the current cell moves to the last row's box column, which
        ' scrolls it into view.
        If Paycoin.Rows.Count > 1 Then
            Paycoin.CurrentCell = Paycoin.Rows.Item(Paycoin.Rows.Count - 1).Cells(1)
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        dailylist.Visible = False
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' checklist itself does not read Listcheck.
        Listcheck = 1
        checklist()
    End Sub
End Class
