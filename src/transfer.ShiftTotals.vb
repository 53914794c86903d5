' Rebuilds one day's kindno 3 rows in the coinin table for the chosen coin kind, then totals that
' day's token flows into the form's text boxes. On one ODBC connection it deletes the day's kindno
' 3 coinin rows and writes back the negated coinout sums per machine. It then stamps each
' machine's money rows with a month-specific bi1range from machcurr and copies the summed money
' quantities into coinin, split into thousands and remainder. Finally it reads coinout, coinin and
' money totals back, normalizes each box/coin pair and derives the net balance in btotal/ctotal
' and as a single count in bctotal.
Imports System.Data.Odbc
Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    Private Sub DownTransfer()
        Dim ColorIndex As Integer
        Dim Count1 As Integer
        Dim ColorText1(5000, 2) As Integer
        Dim bi1range As String
        ReDim ColorText1(5000, 2)

        ' Returns without doing anything while any of the three shared connections is open, so
        ' this run never reopens a connection that is already in use.
        If SQL2Conn.State = ConnectionState.Open Then Exit Sub
        If SQLConn.State = ConnectionState.Open Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ColorIndex = 0
        Count1 = 0
        credit.Text = 0
        bctotal.Text = 0
        Button2.Enabled = False
        ' KindCoin is the kindcoin filter in every query below: an empty string when scoin is
        ' checked, "*" otherwise; the summing loops label "*" rows with the gold-token text.
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If

        Panel1.Enabled = False

        ' LogTime and LogDay are zero-padded to HH:MM:SS and YYYY-MM-DD (9:05:07 becomes
        ' "09:05:07") and together form the vtime stamped on every inserted coinin row.
        LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        overtime.Text = LogDay & " " & LogTime
        byy.Text = Trim(byy.Text)
        ' Month and day are padded to two digits so bYYMMDD matches the vdate text, e.g. byy 2024,
        ' bmm "3", bdd "5" give "2024-03-05".
        bmm.Text = Microsoft.VisualBasic.Right("00" + Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" + Trim(bdd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        ' An invalid date stops the run before any database work is done.
        If IsDate(bYYMMDD) = False Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Everything from here to the Finally runs with RfConn open; the Finally closes it even if
        ' a query throws.
        Try
        btotal.Text = 0
        ctotal.Text = 0
        bboothout.Text = 0
        cboothout.Text = 0
        batmout.Text = 0
        catmout.Text = 0
        bmachout.Text = 0
        cmachout.Text = 0

        bmachin.Text = 0
        cmachin.Text = 0
        bnewout.Text = 0
        cnewout.Text = 0
        bnewin.Text = 0
        cnewin.Text = 0
        bfreeout.Text = 0
        cfreeout.Text = 0
        bloss.Text = 0
        closs.Text = 0


        ' CHYYMMDD takes the last two digits of the year minus 1911, then month and day:
        ' 2024-03-05 gives 113, Right("00113",2) is "13", so "130305".
        CHYYMMDD = Microsoft.VisualBasic.Right("00" + Trim(Str(Val(byy.Text) - 1911)), 2) & bmm.Text & bdd.Text
        ' Deleting the day's kindno 3 coinin rows first means a rerun for the same date and coin
        ' kind replaces these rows instead of adding duplicates.
        SQL = "delete from coinin where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and kindno='3'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' Each machine's coinout sums for the day are reinserted below as kindno 3 coinin rows
        ' with both box and quantity negated.
        SQL = "select machno,machine,machid,machser,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and kindno='3'   group by machno,machid"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read = True
            ' Only machno is bound as a parameter; the other values are written into the SQL text,
            ' with tTransfer applied to the text columns.
            SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl,unpri) values ('" & bYYMMDD & "',?,'" & tTransfer(rs.Item("machine")) & "','" & -1 * rs.Item("boxtotal") & "','" & -1 * rs.Item("qtytotal") & "','" & tTransfer(userid.Text) & "','" & LogDay & " " & LogTime & "','" & KindCoin & "','3','" & tTransfer(rs.Item("machid")) & "','" & tTransfer(rs.Item("machser")) & "','" & tTransfer(rs.Item("machfl")) & "','" & Unpri & "')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", rs.Item("machno").ToString())
            RFConnCom.ExecuteNonQuery()
            Count1 = Count1 + 1
        Loop
        rs.Close()


        ' First pass over money: one row per distinct machid for the day, used to fill bi1range on
        ' that machine's money rows before they are copied into coinin.
        SQL = "select  machid from money where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' group by machid"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs1 = RFConnCom.ExecuteReader
        Do While rs1.Read = True
            Application.DoEvents()
            ' A blank machid only raises a warning; the loop carries on with the blank ID.
            If Trim(rs1.Item("machid")) = "" Then MsgBox("開箱機台ID有誤,請檢查本日明細", MsgBoxStyle.OkOnly, "Error")
            bi1range = ""
            SQL = "Select * from machcurr where machid=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machid", rs1.Item("machid"))
            rs = RFConnCom.ExecuteReader
            If rs.Read = True Then
                ' The machcurr column is picked by the entered month, so bmm "03" selects bd1m3;
                ' with no machcurr row, bi1range stays empty and falls through to the default
                ' below.
                Select Case Val(bmm.Text)
                    Case 1
                        bi1range = rs.Item("bd1m1")
                    Case 2
                        bi1range = rs.Item("bd1m2")
                    Case 3
                        bi1range = rs.Item("bd1m3")
                    Case 4
                        bi1range = rs.Item("bd1m4")
                    Case 5
                        bi1range = rs.Item("bd1m5")
                    Case 6
                        bi1range = rs.Item("bd1m6")
                    Case 7
                        bi1range = rs.Item("bd1m7")
                    Case 8
                        bi1range = rs.Item("bd1m8")
                    Case 9
                        bi1range = rs.Item("bd1m9")
                    Case 10
                        bi1range = rs.Item("bd1m10")
                    Case 11
                        bi1range = rs.Item("bd1m11")
                    Case 12
                        bi1range = rs.Item("bd1m12")
                End Select
            End If
            rs.Close()
            If Trim(bi1range) = "" Then
                ' Default range is "01" followed by the last two characters of Last_Date for the
                ' date, zero-padded when shorter.
                bi1range = "01" & Microsoft.VisualBasic.Right("00" & Trim(Last_Date(bYYMMDD)), 2)
            End If
            ' The update is limited to the current coin kind and date, so money rows of other days
            ' keep their bi1range.
            SQL = "update money set bi1range=? where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and  machid=?"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("bi1range", bi1range)
            RFConnCom.Parameters.AddWithValue("machid", rs1.Item("machid"))
            RFConnCom.ExecuteNonQuery()

        Loop
        rs1.Close()

        ' Second pass sums money quantities per cash, machno and machid, using only rows with a
        ' non-empty overtime, and writes each group as a kindno 3 coinin row.
        SQL = "select  machno,machine,machid,machser,machfl,sum(coinqty) qtytotal,unpri,cash,bi1range from money where  kindcoin='" & KindCoin & "' and overtime<>'' and vdate='" & bYYMMDD & "' group by cash,machno,machid"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read = True
            Application.DoEvents()
            ' The summed quantity is split into thousands and remainder: qtytotal 2345 stores
            ' coinbox 2 and coinqty 345. Unpri is the shared variable, not the row's unpri column.
            SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl,unpri,cash,bi1range) values ('" & bYYMMDD & "',?,'" & tTransfer(rs.Item("machine")) & "','" & Int(rs.Item("qtytotal") / 1000) & "','" & (rs.Item("qtytotal") Mod 1000) & "','" & tTransfer(userid.Text) & "','" & LogDay & " " & LogTime & "','" & KindCoin & "','3','" & tTransfer(rs.Item("machid")) & "','" & tTransfer(rs.Item("machser")) & "','" & tTransfer(rs.Item("machfl")) & "','" & Unpri & "',?,?)"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.Parameters.AddWithValue("machno", rs.Item("machno").ToString())
            RFConnCom.Parameters.AddWithValue("cash", rs.Item("cash").ToString())
            RFConnCom.Parameters.AddWithValue("bi1range", rs.Item("bi1range").ToString())
            RFConnCom.ExecuteNonQuery()
            ColorIndex = ColorIndex + 1
        Loop
        rs.Close()


        ' coinout totals for the day are added per kindno into the out boxes; kindno 4 and 8 both
        ' go to the new-token pair, and kinds with no case are ignored.
        SQL = "select vdate, sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "'  group by kindno"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read = True
            Application.DoEvents()
            ' Kind is overwritten on each row from that row's kindcoin.
            If rs.Item("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If
            Select Case rs.Item("kindno")
                Case "1"
                    bboothout.Text = Val(bboothout.Text) + rs.Item("boxtotal")
                    cboothout.Text = Val(cboothout.Text) + rs.Item("qtytotal")
                Case "2"
                    batmout.Text = Val(batmout.Text) + rs.Item("boxtotal")
                    catmout.Text = Val(catmout.Text) + rs.Item("qtytotal")
                Case "3"
                    bmachout.Text = Val(bmachout.Text) + rs.Item("boxtotal")
                    cmachout.Text = Val(cmachout.Text) + rs.Item("qtytotal")
                Case "4"
                    bnewout.Text = Val(bnewout.Text) + rs.Item("boxtotal")
                    cnewout.Text = Val(cnewout.Text) + rs.Item("qtytotal")
                Case "8"
                    bnewout.Text = Val(bnewout.Text) + rs.Item("boxtotal")
                    cnewout.Text = Val(cnewout.Text) + rs.Item("qtytotal")
                Case "5"
                    bfreeout.Text = Val(bfreeout.Text) + rs.Item("boxtotal")
                    cfreeout.Text = Val(cfreeout.Text) + rs.Item("qtytotal")
                Case "6"
                    bloss.Text = Val(bloss.Text) + rs.Item("boxtotal")
                    closs.Text = Val(closs.Text) + rs.Item("qtytotal")
            End Select
        Loop
        rs.Close()
        Dim totalcount As Long
        ' Box and coin parts are recombined as box*1000+coins and split again, so 1 box and 1500
        ' coins become 2 and 500.
        totalcount = (Val(bmachout.Text) * (1000) + Val(cmachout.Text))
        ' For a negative total that is not a multiple of 1000, Int rounds down, so 1 is added to
        ' truncate toward zero; VB's Mod keeps the dividend's sign, so -2345 becomes box -2 and
        ' coins -345.
        If totalcount < 0 And totalcount Mod 1000 <> 0 Then
            bmachout.Text = Int(totalcount / 1000) + 1
        Else
            bmachout.Text = Int(totalcount / 1000)
        End If
        cmachout.Text = (totalcount Mod 1000)

        ' The in-side pairs are reset before coinin is summed; bmachin was already zeroed at the
        ' start.
        bboothin.Text = 0
        cboothin.Text = 0
        batmin.Text = 0
        catmin.Text = 0
        bmachin.Text = 0
        cmachin.Text = 0

        ' Only coinin rows with cash '0' count here; kindno 5 and 6 have no in-side boxes, so they
        ' have no case.
        SQL = "select vdate, sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinin where  kindcoin='" & KindCoin & "' and  vdate='" & bYYMMDD & "' and cash='0' group by kindno"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read = True
            Application.DoEvents()
            If rs.Item("kindcoin") = "*" Then
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "goldtoken")
            Else
                Kind = GetLanguage.GetLang(tnmenu.Lang_X, "silvertoken")
            End If
            Select Case rs.Item("kindno")
                Case "1"
                    bboothin.Text = Val(bboothin.Text) + rs.Item("boxtotal")
                    cboothin.Text = Val(cboothin.Text) + rs.Item("qtytotal")
                Case "2"
                    batmin.Text = Val(batmin.Text) + rs.Item("boxtotal")
                    catmin.Text = Val(catmin.Text) + rs.Item("qtytotal")
                Case "3"
                    bmachin.Text = Val(bmachin.Text) + rs.Item("boxtotal")
                    cmachin.Text = Val(cmachin.Text) + rs.Item("qtytotal")
                Case "4"
                    bnewin.Text = Val(bnewin.Text) + rs.Item("boxtotal")
                    cnewin.Text = Val(cnewin.Text) + rs.Item("qtytotal")
                Case "8"
                    bnewin.Text = Val(bnewin.Text) + rs.Item("boxtotal")
                    cnewin.Text = Val(cnewin.Text) + rs.Item("qtytotal")
            End Select
        Loop
        rs.Close()
        ' Booth-in and machine-in are normalized the same way as machine-out.
        totalcount = (Val(bboothin.Text) * (1000) + Val(cboothin.Text))
        If totalcount < 0 And totalcount Mod 1000 <> 0 Then
            bboothin.Text = Int(totalcount / 1000) + 1
        Else
            bboothin.Text = Int(totalcount / 1000)
        End If
        cboothin.Text = (totalcount Mod 1000)

        totalcount = (Val(bmachin.Text) * (1000) + Val(cmachin.Text))
        If totalcount < 0 And totalcount Mod 1000 <> 0 Then
            bmachin.Text = Int(totalcount / 1000) + 1
        Else
            bmachin.Text = Int(totalcount / 1000)
        End If
        cmachin.Text = (totalcount Mod 1000)

        totalcount = 0

        bcoinin.Text = 0
        ccoinin.Text = 0
        ' money rows with cash 0 add to the coin-in count, while cash 2 rows whose ban is 0 add to
        ' credit instead; rows with an empty overtime are left out of both.
        SQL = "select * from money where  kindcoin='" & KindCoin & "' and overtime<>'' and vdate='" & bYYMMDD & "' and (cash='0' or cash='2')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        Do While rs.Read = True
            Application.DoEvents()
            If rs.Item("cash") = 0 Then totalcount = totalcount + rs.Item("coinqty")
            If rs.Item("cash") = 2 And rs.Item("ban") = 0 Then
                credit.Text = Val(credit.Text) + rs.Item("coinqty")
            End If
        Loop
        ' The running count is split the same way, e.g. 12345 gives bcoinin 12 and ccoinin 345.
        bcoinin.Text = Int(totalcount / 1000)
        ccoinin.Text = (totalcount Mod 1000)
        rs.Close()
        ' The connection is closed here because the arithmetic below reads only the text boxes.
        RfConn.Close()

        ' True out is booth out minus booth in, taken part by part and then rebalanced; Fix
        ' truncates toward zero so both parts share a sign: 1 box and -200 coins give 800, so 0
        ' and 800.
        btrueout.Text = Val(bboothout.Text) - Val(bboothin.Text)
        ctrueout.Text = Val(cboothout.Text) - Val(cboothin.Text)
        Dim total As Long
        total = Val(btrueout.Text) * 1000 + Val(ctrueout.Text)
        btrueout.Text = Fix(total / 1000)
        ctrueout.Text = total Mod 1000
        ' Net balance is coin-in minus true out and machine out, plus ATM-in and new-in minus
        ' their outs, less free-out and loss, computed separately for boxes and coins.
        btotal.Text = Val(bcoinin.Text) - Val(btrueout.Text) + Val(batmin.Text) - Val(batmout.Text) - Val(bmachout.Text) + Val(bnewin.Text) - Val(bnewout.Text) - Val(bfreeout.Text) - Val(bloss.Text)
        ctotal.Text = Val(ccoinin.Text) - Val(ctrueout.Text) + Val(catmin.Text) - Val(catmout.Text) - Val(cmachout.Text) + Val(cnewin.Text) - Val(cnewout.Text) - Val(cfreeout.Text) - Val(closs.Text)

        ' bctotal gives the same balance as one count: btotal 3 and ctotal -20 give 2980.
        total = Val(btotal.Text) * 1000 + Val(ctotal.Text)
        bctotal.Text = total
        Finally
            ' rs and rs1 are shared fields, so each is checked for Nothing and for being closed
            ' before closing; on the normal path RfConn is already closed.
            If rs IsNot Nothing AndAlso Not rs.IsClosed Then rs.Close()
            If rs1 IsNot Nothing AndAlso Not rs1.IsClosed Then rs1.Close()
            If RfConn.State = ConnectionState.Open Then RfConn.Close()
        End Try

    End Sub

End Class
