' Lists one day's coin movements for one coin kind and keeps a running stock total. The list
' button first reads the previous month's saved stock from coinsave. It then adds each earlier day
' of the month from transfercoin to get the opening stock for the chosen date. Finally it lists
' that date's dailytransfer rows, each shown as its change from the row before, alongside the
' running stock. Quantities are combined as boxes times 1000 plus loose coins, and the print
' button previews tPrintDoc once the grid holds rows.
Imports System.Data.Odbc
Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim loss, closs, bloss1, closs1, loss1, closs2, runTotal, day As Long
        Dim tlastday As Date, lastday As Date, Lmonth As String
        Listcheck = 0
        ' KindCoin filters all three queries below, with gold rows carrying "*"; Kind is only the
        ' localized label shown on screen and in each grid row.
        If scoin.Checked = True Then
            KindCoin = ""
            Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
        Else
            KindCoin = "*"
            Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
        End If
        Label56.Text = Kind
        Button6.Visible = True
        byy.Text = Trim(byy.Text)
        ' Month and day are left-padded to two digits, so "3" becomes "03", giving the yyyy-MM-dd
        ' text that vdate is compared against in the queries and loop below.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        If IsDate(bYYMMDD) = False Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            Return
        End If
        Dim Kdate As String
        Kdate = byy.Text & bmm.Text
        If IsDate(byy.Text & "-" & bmm.Text & "-" & "01") = False Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            Return
        End If
        tlastday = byy.Text & "-" & bmm.Text & "-" & "01"
        ' Lmonth keys coinsave by the month before the chosen one as yyyyMM, so choosing January
        ' yields December of the previous year.
        lastday = DateAdd("m", -1, tlastday)
        Lmonth = Trim(Str(Year(lastday))) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(lastday))), 2)
        ' Returning here happens before any total, label or grid is reset, so the screen keeps its
        ' current contents.
        If RfConn.State = ConnectionState.Open Then Exit Sub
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
        loss = 0
        closs2 = 0
        bloss1 = 0
        closs1 = 0
        closs = 0
        day = 0
        runTotal = 0
        dailylist.Visible = True
        Paycoin.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        Label43.Text = bYYMMDD
        SQL = "select * from coinsave where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@tdate", Lmonth)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        If rs.Read() Then
            ' coinbox and coinqty are the boxes and loose coins saved for the previous month; with
            ' no saved row the month starts from zero.
            bsavetotal.Text = rs("coinbox")
            csavetotal.Text = rs("coinqty")
        Else
            bsavetotal.Text = 0
            csavetotal.Text = 0
        End If
        rs.Close()
        ' Opening stock in loose units: for example, 3 boxes and 250 loose give 3250.
        runTotal = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)
        SQL = "select * from transfercoin where vdate like ? and kindcoin=? order by vdate"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", byy.Text & "-" & bmm.Text & "%")
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        Tday.Text = runTotal
        Do While rs.Read()
            ' Rows come in vdate order, so every earlier day of the month has been added by the
            ' time the chosen date or a later one is reached. Tday falls back to last month's
            ' saved stock only when it is still 0.
            If rs("vdate") >= bYYMMDD Then
                If Val(Tday.Text) = 0 Then
                    Tday.Text = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)
                End If
                Exit Do
            Else
                ' One earlier day's net: coin-in, booth-in, ATM-in and new-in add; booth-out,
                ' ATM-out, machine-out, new-out, free-out and loss subtract, for boxes and loose
                ' coins separately.
                tcol13 = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss")
                tcol14 = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs")
                runTotal = runTotal + (tcol13 * 1000) + tcol14
                Tday.Text = runTotal
            End If
        Loop
        rs.Close()
        ' Zeroed so the first dailytransfer row is compared against nothing and its values appear
        ' in full.
        tcol13 = 0 : tcol14 = 0
        SQL = "select * from dailytransfer where vdate=? and kindcoin=?  order  by kindcoin,vdate,overtime"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read
            If rs("kindcoin") = "*" Then Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken") Else Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            ' Coin-in change since the previous row, combined into loose units and then split back
            ' into boxes and loose coins.
            bloss1 = rs("bcoinin") - tcol1
            closs1 = rs("ccoinin") - tcol2
            loss1 = bloss1 * 1000 + closs1
            ' Int floors, so a negative total with a remainder gets 1 added to round toward zero:
            ' -1500 gives Int(-1.5)+1 = -1 box, and -1500 Mod 1000 = -500 loose, keeping both
            ' parts the same sign.
            If loss1 < 0 And loss1 Mod 1000 <> 0 Then
                bloss1 = Int(loss1 / 1000) + 1
            Else
                bloss1 = Int(loss1 / 1000)
            End If
            closs1 = loss1 Mod 1000
            ' Subtracting the previous row's net (loss, closs2) adds only this row's change to
            ' runTotal; with nets of 5 then 7 boxes, 5 and then 2 are added.
            tcol13 = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss") - loss
            tcol14 = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs") - closs2
            runTotal = runTotal + (tcol13 * 1000) + tcol14
            ' Splits the running stock back into parts: 4250 gives 4 boxes and 250 loose.
            tcol13 = Fix(runTotal / 1000)
            tcol14 = runTotal Mod 1000
            nday.Text = tcol13 * 1000 + tcol14

            ' Each movement column is this row's combined value less the previous row's, held in
            ' tcol3 to tcol12; the time column takes 11 characters starting at position 6 of
            ' overtime.
            Paycoin.Rows.Add(Mid(rs("overtime"), 6, 11), bloss1, closs1, rs("bnewin") * 1000 + rs("cnewin") - rs("bnewout") * 1000 - rs("cnewout") - tcol3, rs("bboothout") * 1000 + rs("cboothout") - tcol4, rs("bboothin") * 1000 + rs("cboothin") - tcol5, rs("btrueout") * 1000 + rs("ctrueout") - tcol6, rs("batmout") * 1000 + rs("catmout") - tcol7, rs("batmin") * 1000 + rs("catmin") - tcol8, rs("bfreeout") * 1000 + rs("cfreeout") - tcol9, rs("bmachout") * 1000 + rs("cmachout") - tcol10, rs("bmachin") * 1000 + rs("cmachin") - tcol11, rs("bloss") * 1000 + rs("closs") - tcol12, tcol13, tcol14, rs("userid"), Kind)

            ' Saved so the next row's columns show differences from this row.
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
            ' This row's full net, subtracted from the next row's net so runTotal grows only by
            ' the change.
            loss = rs("bcoinin") + rs("bboothin") - rs("bboothout") + rs("batmin") - rs("batmout") - rs("bmachout") + rs("bnewin") - rs("bnewout") - rs("bfreeout") - rs("bloss")
            closs2 = rs("ccoinin") + rs("cboothin") - rs("cboothout") + rs("catmin") - rs("catmout") - rs("cmachout") + rs("cnewin") - rs("cnewout") - rs("cfreeout") - rs("closs")
        Loop
        rs.Close()
        Finally
        ' Closing here, even after an error, lets the check at the top accept the next click.
        RfConn.Close()
        End Try
        ' Moves the current cell to the last row so the latest entry is in view.
        If Paycoin.Rows.Count > 1 Then Paycoin.CurrentCell = Paycoin.Rows(Paycoin.Rows.Count - 1).Cells(1)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        sPrintPre.Document = tPrintDoc
        ' The preview opens only when the grid holds at least one row.
        If Paycoin.Rows.Count = 0 Then
            Exit Sub
        Else
            sPrintPre.ShowDialog()
        End If
    End Sub
End Class
