' Builds an audit view of one day's token counts for the kind chosen on the form, and the button
' handler hides that view again. checklist takes the opening stock from the previous month's
' coinsave record. It adds each earlier transfercoin movement of the chosen month to reach the
' stock at the start of the day, then walks that day's checkbill records in overtime order. Each
' record is treated as running totals, so every grid row shows the change since the previous
' record, carried in the tcol fields, coinmm and coinss. Counts are combined as boxes times 1000
' plus loose coins.
Imports System.Data.Odbc

Partial Public Class checkbill
    Inherits System.Windows.Forms.Form

    Private Sub checklist()
        Dim coinboin, coinbout, coincoin, coinmm, coinss, coinTotal As Long
        Dim bDate As Date, bTDate1 As String
        Dim coinTT As Long
        Dim sYYMM As String
        ' The empty KindCoin selects one token kind and "*" the other; every query below filters
        ' on it.
        If scoin.Checked = True Then
            KindCoin = ""
            Kind = scoin.Text
        Else
            KindCoin = "*"
            Kind = gcoin.Text
        End If
        byy.Text = Trim(byy.Text)
        ' Pads to two digits so the date text sorts correctly as a string, e.g. "5" becomes "005"
        ' and then "05".
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text

        If Not IsDate(bYYMMDD) Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), vbOKOnly, "Error")
            Exit Sub
        End If
        sYYMM = byy.Text & bmm.Text

        If Not IsDate(byy.Text & "-" & bmm.Text & "-01") Then
            MsgBox(GetLang(tnmenu.Lang_X, "msgdateerror"), vbOKOnly, "Error")
            Exit Sub
        End If
        bDate = byy.Text & "-" & bmm.Text & "-01"
        ' Steps back one month from the first of the chosen month, e.g. chosen 2024-01-07 gives
        ' 2023-12-01 and bTDate1 "202312". Str puts a leading space before positive numbers, hence
        ' the Trim.
        bDate = DateAdd("m", -1, bDate)
        bTDate1 = Trim(Str(Year(bDate))) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(bDate))), 2)

        ' The connection is a class-level field, so the report is not built while it is already
        ' open.
        If RfConn.State = ConnectionState.Open Then Exit Sub
        '計算前天前結餘
        tcol1 = 0 : tcol2 = 0 : tcol3 = 0 : tcol4 = 0 : tcol5 = 0 : tcol6 = 0 : tcol7 = 0 : tcol8 = 0
        tcol9 = 0 : tcol10 = 0 : tcol11 = 0 : tcol12 = 0 : tcol13 = 0 : tcol14 = 0

        coinboin = 0 : coinbout = 0 : coincoin = 0 : coinss = 0 : coinmm = 0 : coinTotal = 0
        dailylist.Visible = True
        Paycoin.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Label43.Text = bYYMMDD
        Label56.Text = Kind
        SQL = "select * from coinsave where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@tdate", bTDate1)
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
        ' One box counts as 1000 coins, e.g. 3 boxes and 250 coins give 3250.
        coinTotal = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)
        SQL = "select * from transfercoin where vdate like ? and kindcoin=? order by vdate"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", byy.Text & "-" & bmm.Text & "%")
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader
        ' Transfers come in date order. The days before the chosen day are added to the saved
        ' stock, and reading stops at the chosen day or a later one.
        Tday.Text = coinTotal
        Do While rs.Read
            If rs("vdate") >= bYYMMDD Then
                ' When the running total is zero at this point, the saved month-opening stock is
                ' shown instead.
                If Val(Tday.Text) = 0 Then Tday.Text = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)
                Exit Do
            End If
            ' Net movement of the row: inflows added, outflows and losses subtracted, boxes and
            ' coins kept apart and then merged at 1000 per box.
            tcol13 = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + _
                rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss")
            tcol14 = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + _
                rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs")
            coinTotal = coinTotal + tcol13 * 1000 + tcol14
            Tday.Text = coinTotal
        Loop
        rs.Close()
        tcol13 = 0 : tcol14 = 0
        SQL = "select * from checkbill where vdate=? and kindcoin=?  order  by kindcoin,vdate,overtime"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read
            If rs("kindcoin") = "*" Then
                Kind = GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLang(tnmenu.Lang_X, "silvertoken")
            End If
            ' Difference in collected boxes and coins since the previous record, merged so a
            ' negative coin part can borrow from the boxes.
            coinboin = rs("bcoinin") - tcol1
            coincoin = rs("ccoinin") - tcol2
            coinTT = coinboin * 1000 + coincoin
            ' Int rounds down, so negative totals are pulled back toward zero: -1500 gives
            ' Int(-1.5) = -2, +1 = -1 box, and Mod gives -500 coins, keeping both parts the same
            ' sign.
            If coinTT < 0 And ((coinTT Mod 1000) <> 0) Then
                coinboin = Int(coinTT / 1000) + 1
            Else
                coinboin = Int(coinTT / 1000)
            End If
            coincoin = coinTT Mod 1000
            ' This record's net minus the previous record's net (coinmm, coinss) gives only the
            ' movement since the previous record, which is added to the running stock.
            tcol13 = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + _
               rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss") - coinmm
            tcol14 = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + _
               rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs") - coinss
            coinTotal = coinTotal + tcol13 * 1000 + tcol14
            ' Splits the running stock back into boxes and loose coins. Fix and Mod both truncate
            ' toward zero, so a negative stock keeps both parts negative.
            tcol13 = Fix(coinTotal / 1000)
            tcol14 = coinTotal Mod 1000
            nday.Text = tcol13 * 1000 + tcol14
            ' A row is added only when at least one column changed since the previous record.
            If coinboin <> 0 Or coincoin <> 0 Or _
                (rs("bnewin") * 1000 + rs("cnewin") - rs("bnewout") * 1000 - rs("cnewout") - tcol3 <> 0) Or _
              (rs("bboothout") * 1000 + rs("cboothout") - tcol4 <> 0) Or (rs("bboothin") * 1000 + rs("cboothin") - tcol5 <> 0) Or _
                (rs("btrueout") * 1000 + rs("ctrueout") - tcol6 <> 0) Or _
                (rs("batmout") * 1000 + rs("catmout") - tcol7 <> 0) Or (rs("batmin") * 1000 + rs("catmin") - tcol8 <> 0) Or _
                (rs("bfreeout") * 1000 + rs("cfreeout") - tcol9 <> 0) Or _
                (rs("bmachout") * 1000 + rs("cmachout") - tcol10 <> 0) Or (rs("bmachin") * 1000 + rs("cmachin") - tcol11 <> 0) Or _
                (rs("bloss") * 1000 + rs("closs") - tcol12 <> 0) Then
                ' Mid takes characters 6 to 16 of overtime, e.g. "01-07 08:30" if overtime is
                ' "2024-01-07 08:30:00".
                Paycoin.Rows.Add(Mid(rs("overtime"), 6, 11), coinboin, coincoin, rs("bnewin") * 1000 + rs("cnewin") - rs("bnewout") * 1000 - rs("cnewout") - tcol3, _
                rs("bboothout") * 1000 + rs("cboothout") - tcol4, rs("bboothin") * 1000 + rs("cboothin") - tcol5, rs("btrueout") * 1000 + rs("ctrueout") - tcol6, _
                rs("batmout") * 1000 + rs("catmout") - tcol7, rs("batmin") * 1000 + rs("catmin") - tcol8, rs("bfreeout") * 1000 + rs("cfreeout") - tcol9, _
                rs("bmachout") * 1000 + rs("cmachout") - tcol10, rs("bmachin") * 1000 + rs("cmachin") - tcol11, rs("bloss") * 1000 + rs("closs") - tcol12, _
                tcol13, tcol14, rs("userid"), Kind)
            End If
            ' Stores this record's values so that the next record is shown as a difference from
            ' them.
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
            ' coinmm and coinss keep the net movement in boxes and coins separately; they are
            ' subtracted from the next record's net.
            coinmm = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + _
               rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss")
            coinss = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + _
               rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs")
        Loop
        rs.Close()
        RfConn.Close()
        ' Selects a cell in the last grid row so the latest entry is in view.
        If Paycoin.Rows.Count > 1 Then Paycoin.CurrentCell = Paycoin.Rows(Paycoin.Rows.Count - 1).Cells(1)
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Only hides the panel; the grid keeps its rows until checklist clears them.
        dailylist.Visible = False
    End Sub

End Class
