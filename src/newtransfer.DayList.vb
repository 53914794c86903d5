' Builds a day's token ledger on the form. It reads the stock saved for the previous month, rolls
' it forward through the earlier days of the chosen month to get the day's opening stock, then
' lists each of that day's dailytransfer rows in the Paycoin grid as the change since the row
' before, with a running stock. Quantities come in pairs of fields: the b-field counts 1000 of the
' c-field unit, so values are combined as b*1000+c and split again for display. The click handler
' keeps its running totals and the connection in fields of the form's class, and the print button
' previews only once the grid holds rows.
Imports System.Data.Odbc

Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole report for the date typed into byy, bmm and bdd and the token kind chosen by
    ''' scoin; an invalid date stops it before the database is touched.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim mTmpDate As Date

        Dim bTotal, cTotal As Long

        Dim tmpStr As String
        Dim mTmpDate2 As Date

        Dim Tcoin As Long
        Dim tcol13_1, tcol14_1 As Long
        Dim bTotal2, cTotal2, nmn As Long

        Listcheck = 0

        ' KindCoin is the filter value passed to all three queries below, with "*" marking the
        ' gold kind.
        If scoin.Checked = True Then
            KindCoin = ""
            Kind = GetLanguage.GetLang(My.Forms.tnmenu.Lang_X, "silvertoken")
        Else
            KindCoin = "*"
            Kind = GetLanguage.GetLang(My.Forms.tnmenu.Lang_X, "goldtoken")
        End If
        Label56.Text = Kind


        Button6.Visible = True
        byy.Text = Trim(byy.Text)
        ' Month and day are left-padded to two digits so bYYMMDD and the LIKE prefix are in
        ' yyyy-MM-dd form, e.g. 3 becomes 03.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)

        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text


        If IsDate(bYYMMDD) = False Then
            MsgBox(GetLanguage.GetLang(My.Forms.tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        tmpStr = byy.Text & bmm.Text

        If IsDate(byy.Text & "-" & bmm.Text & "-01") = False Then
            MsgBox(GetLanguage.GetLang(My.Forms.tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        mTmpDate = byy.Text & "-" & bmm.Text & "-01"
        ' The key for the saved stock is the previous month as yyyyMM, so a January date looks up
        ' December of the year before.
        mTmpDate2 = DateAdd("m", -1, mTmpDate)
        tmpStr = Trim(Str(Year(mTmpDate2))) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(mTmpDate2))), 2)

        ' If the shared connection is already open, the click returns at once and leaves RfConn as
        ' it is.
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If

        ' The tcol fields carry the previous row's values between passes of the third loop;
        ' zeroing them makes the day's first row show its full values.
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

        tcol13_1 = 0
        tcol14_1 = 0
        bTotal = 0
        cTotal = 0
        bTotal2 = 0
        cTotal2 = 0
        Tcoin = 0

        dailylist.Visible = True
        Paycoin.Rows.Clear()
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()

        Label43.Text = bYYMMDD


        SQL = "select * from coinsave where tdate=?" _
                & " and kindcoin=?"

        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@tdate", tmpStr)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader
        ' Only the first matching saved row is used; with none, the opening stock starts at zero.
        If rs.Read Then
            bsavetotal.Text = rs!coinbox
            csavetotal.Text = rs!coinqty
        Else
            bsavetotal.Text = 0
            csavetotal.Text = 0
        End If

        rs.Close()


        ' Opening stock in c units, e.g. coinbox 12 and coinqty 345 give 12345.
        Tcoin = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)


        SQL = "select * from transfercoin where vdate like ? and kindcoin=? order by vdate"

        RFConnCom = New OdbcCommand(SQL, RfConn)
        ' The LIKE pattern matches every vdate that begins with the chosen year and month.
        RFConnCom.Parameters.AddWithValue("@vdate", byy.Text & "-" & bmm.Text & "%")
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader

        Tday.Text = Tcoin
        While rs.Read

            ' The loop stops at the first row of the chosen day or any later day, so only earlier
            ' days of the month are added to the opening stock.
            If rs!vdate >= bYYMMDD Then
                ' Tday is reset to the saved month total only when the value reached so far reads
                ' as zero.
                If Val(Tday.Text) = 0 Then
                    Tday.Text = Val(bsavetotal.Text) * 1000 + Val(csavetotal.Text)
                End If
                Exit While
            End If

            ' Net movement of one earlier row: the inflow columns minus the outflow and loss
            ' columns, with the b and c parts kept apart until they are joined below.
            tcol13 = rs!bcoinin + rs!bboothin - rs!bboothout + rs!batmin - rs!batmout - rs!bmachout + rs!bnewin - rs!bnewout - rs!bfreeout - rs!bloss
            tcol14 = rs!ccoinin + rs!cboothin - rs!cboothout + rs!catmin - rs!catmout - rs!cmachout + rs!cnewin - rs!cnewout - rs!cfreeout - rs!closs

            Tcoin = Tcoin + (tcol13 * 1000) + tcol14

            Tday.Text = Tcoin

        End While
        rs.Close()

        tcol13 = 0
        tcol14 = 0

        SQL = "select * from dailytransfer where vdate=?" _
        & " and kindcoin=?  order  by kindcoin,vdate,overtime"

        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader

        ' Each grid row shows the difference between this row and the previous one, whose values
        ' sit in tcol1 to tcol12 and are refreshed at the end of the pass.
        While rs.Read

            If rs!kindcoin = "*" Then
                Kind = GetLanguage.GetLang(My.Forms.tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(My.Forms.tnmenu.Lang_X, "silvertoken")
            End If

            bTotal = rs!bcoinin - tcol1
            cTotal = rs!ccoinin - tcol2
            nmn = bTotal * 1000 + cTotal

            ' Int floors, so for a negative total with a remainder one is added to round toward
            ' zero and match the sign of Mod: -1500 gives -1 and -500, while 2300 gives 2 and 300.
            If nmn < 0 And (nmn Mod 1000) <> 0 Then
                bTotal = Int(nmn / 1000) + 1
            Else
                bTotal = Int(nmn / 1000)
            End If

            cTotal = nmn Mod 1000


            ' Subtracting tcol13_1, the previous row's net movement, leaves only what changed
            ' since that row, so Tcoin does not count the same movement twice.
            tcol13 = rs!bcoinin + rs!bboothin - rs!bboothout + rs!batmin - rs!batmout - rs!bmachout + rs!bnewin - rs!bnewout - rs!bfreeout - rs!bloss - tcol13_1
            tcol14 = rs!ccoinin + rs!cboothin - rs!cboothout + rs!catmin - rs!catmout - rs!cmachout + rs!cnewin - rs!cnewout - rs!cfreeout - rs!closs - tcol14_1

            Tcoin = Tcoin + (tcol13 * 1000) + tcol14

            ' Fix and Mod both truncate toward zero, so both parts keep one sign, e.g. Tcoin 5200
            ' gives 5 and 200, and nday shows Tcoin rebuilt.
            tcol13 = Fix(Tcoin / 1000)
            tcol14 = Tcoin Mod 1000

            nday.Text = tcol13 * 1000 + tcol14


            ' The time column skips the first five characters of overtime and keeps the next
            ' eleven; values are placed by position, so their order must follow the grid's
            ' columns.
            Paycoin.Rows.Add(Mid(rs!overtime, 6, 11), _
                                                                bTotal, _
                                                                cTotal, _
                                                                rs!bnewin * 1000 + rs!cnewin - rs!bnewout * 1000 - _
                                                                rs!cnewout - tcol3, _
                                                                (rs!bboothout * 1000 + rs!cboothout) - tcol4, _
                                                                (rs!bboothin * 1000 + rs!cboothin) - tcol5, _
                                                                (rs!btrueout * 1000 + rs!ctrueout) - tcol6, _
                                                                (rs!batmout * 1000 + rs!catmout) - tcol7, _
                                                                (rs!batmin * 1000 + rs!catmin) - tcol8, _
                                                                (rs!bfreeout * 1000 + _
                                                                rs!cfreeout) - tcol9, _
                                                                (rs!bmachout * 1000 + _
                                                                rs!cmachout) - tcol10, _
                                                                (rs!bmachin * 1000 + _
                                                                rs!cmachin) - tcol11, _
                                                                (rs!bloss * 1000 + _
                                                                rs!closs) - tcol12, _
                                                                tcol13, _
                                                                tcol14, _
                                                                rs!userid, _
                                                                Kind)


            ' These assignments must come after the grid row is added, since that row subtracts
            ' the previous row's values held here.
            tcol1 = rs!bcoinin
            tcol2 = rs!ccoinin

            tcol3 = rs!bnewin * 1000 + rs!cnewin - rs!bnewout * 1000 - rs!cnewout

            tcol4 = rs!bboothout * 1000 + rs!cboothout
            tcol5 = rs!bboothin * 1000 + rs!cboothin
            tcol6 = rs!btrueout * 1000 + rs!ctrueout
            tcol7 = rs!batmout * 1000 + rs!catmout
            tcol8 = rs!batmin * 1000 + rs!catmin
            tcol9 = rs!bfreeout * 1000 + rs!cfreeout
            tcol10 = rs!bmachout * 1000 + rs!cmachout
            tcol11 = rs!bmachin * 1000 + rs!cmachin
            tcol12 = rs!bloss * 1000 + rs!closs

            tcol13_1 = rs!bcoinin + rs!bboothin - rs!bboothout + rs!batmin - rs!batmout - rs!bmachout + rs!bnewin - rs!bnewout - rs!bfreeout - rs!bloss
            tcol14_1 = rs!ccoinin + rs!cboothin - rs!cboothout + rs!catmin - rs!catmout - rs!cmachout + rs!cnewin - rs!cnewout - rs!cfreeout - rs!closs

        End While

        rs.Close()
        RfConn.Close()

        ' Moving the current cell to the last row brings the newest row into view.
        If Paycoin.Rows.Count > 1 Then
            Paycoin.CurrentCell = Paycoin.Rows(Paycoin.Rows.Count - 1).Cells(1)
        End If

    End Sub


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        sPrintPre.Document = tPrintDoc
        ' The preview opens only when the grid has rows; with an empty grid the click has no
        ' effect.
        If Paycoin.Rows.Count = 0 Then
        Else
            sPrintPre.ShowDialog()
        End If
    End Sub

End Class
