Imports System.Data.Odbc
Partial Public Class checkbill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the day's coin-in rows for kindno 3, then fills the pack (b...) and piece (c...)
    ''' boxes and the btotal/ctotal balance that Button4_Click saves. It does nothing unless
    ''' SQL2Conn, SQLConn and RfConn are all closed: an open SQL2Conn falls through its empty
    ''' branch, and the other two exit.
    ''' </summary>
    Private Sub DownTransfer()
        Dim i, j As Integer
        Dim btransfer(5000, 2), ctransfer(5000, 2) As Integer
        Dim Ftransfer As Long
        Dim Total As Long
        If SQL2Conn.State = ConnectionState.Open Then
        ElseIf SQLConn.State = ConnectionState.Open Then
            Exit Sub
        ElseIf RfConn.State = ConnectionState.Open Then
            Exit Sub
        Else
            j = 0
            i = 0
            ' KindCoin is "" when scoin is checked and "*" otherwise. Every query below filters on
            ' it, so only one token kind is totalled per run.
            If scoin.Checked = True Then KindCoin = "" Else KindCoin = "*"
            ' The panel stays disabled on every exit from here, including the date error;
            ' Button4_Click enables it again after this returns.
            Panel1.Enabled = False
            ' Each part is padded to two digits, so 9:05:03 becomes "09:05:03". The same stamp
            ' goes into overtime.Text, and Button4_Click saves that text as the overtime column.
            LogTime = Strings.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Strings.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
            LogDay = Trim(Str(Year(Today))) & "-" & Strings.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Strings.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
            overtime.Text = LogDay & " " & LogTime
            '資料檢查
            byy.Text = Trim(byy.Text)
            bmm.Text = Strings.Right("00" & Trim(bmm.Text), 2)
            bdd.Text = Strings.Right("00" & Trim(bdd.Text), 2)
            ' bYYMMDD is shared with Button4_Click, which rebuilds it the same way before writing.
            bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
            ' The check runs before the connection opens, so a bad date touches no table.
            If Not IsDate(bYYMMDD) Then
                MsgBox("日期有誤", , "Error")
                Exit Sub
            End If

            ' The connection opens outside the Try, but once it is open the Finally always closes
            ' it. Button4_Click refuses to start while RfConn is open, so that close is what lets
            ' a later click run.
            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()
            Try
            '===============================================================================
            'RF 系統檔基本設定
            '===============================================================================
            If False Then
                SQL = "select * from system"
                RFConnCom = New OdbcCommand(SQL, RfConn)
                rs = RFConnCom.ExecuteReader()


                If rs.Read() Then
                    If KindCoin = "*" Then
                        If (rs.Item("gcoinqty") = 0) And (rs.Item("gcoinbox") = 0) Then
                            rs.Close()
                            RfConn.Close()
                            MsgBox("金幣初始值未設定", , "End")
                            Me.Close()
                            Exit Sub
                        End If
                    Else
                        If rs.Item("coinqty") = 0 And rs.Item("coinbox") = 0 Then
                            rs.Close()
                            RfConn.Close()
                            MsgBox("銀幣初始值未設定", , "End")
                            Me.Close()
                            Exit Sub
                        End If
                    End If
                    rs.Close()
                End If
            End If

            '清出資料
            '===============================================================================
            btotal.Text = 0
            ctotal.Text = 0


            ' These fields start at zero because the loops below add each row onto the current Val
            ' of the text.
            bboothout.Text = 0
            cboothout.Text = 0
            batmout.Text = 0
            catmout.Text = 0
            bmachout.Text = 0
            cmachout.Text = 0
            bnewout.Text = 0
            cnewout.Text = 0
            bnewin.Text = 0
            cnewin.Text = 0
            bfreeout.Text = 0
            cfreeout.Text = 0
            bloss.Text = 0
            closs.Text = 0

            ' Two digits of the year less 1911, then month and day: 2024-03-07 gives 113, trimmed
            ' to "13", and the result is "130307".
            CHYYMMDD = Strings.Right("00" & Trim(Str(Val(byy.Text) - 1911)), 2) & bmm.Text & bdd.Text
            ' The kindno 3 rows for this day and kind are cleared before being rebuilt, so running
            ' it twice does not double the machine figures.
            SQL = "delete from coinin where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and kindno='3'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()

            '機台回收帳處理coinout to coinin
            SQL = "select machno,machine,machid,machser,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and kindno='3'   group by machno,machid"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            While rs.Read()
                SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl) values ('" & bYYMMDD & "','" & rs.Item("machno") & "','" & rfpcb_lib.tTransfer(rs.Item("machine")) & "','" & -1 * rs.Item("boxtotal") & "','" & -1 * rs.Item("qtytotal") & "','" & rfpcb_lib.tTransfer(userid.Text) & "','" & LogDay & " " & LogTime & "','" & KindCoin & "','3','" & rfpcb_lib.tTransfer(rs.Item("machid")) & "','" & rfpcb_lib.tTransfer(rs.Item("machser")) & "','" & rfpcb_lib.tTransfer(rs.Item("machfl")) & "')"
                RFConnCom = New OdbcCommand(SQL, RfConn)
                RFConnCom.ExecuteNonQuery()
                i = i + 1
            End While
            rs.Close()
            ' Closed money rows (overtime not blank) are summed per cash value, machno and machid.
            ' Each sum is split at 1000 pieces per pack: 2350 is stored as coinbox 2 and coinqty
            ' 350.
            SQL = "select  machno,machine,machid,machser,machfl,sum(coinqty) qtytotal,unpri,cash from money where  kindcoin='" & KindCoin & "' and overtime<>'' and vdate='" & bYYMMDD & "' group by cash,machno,machid"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            While rs.Read()
                SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl,unpri,cash) values ('" & bYYMMDD & "','" & rs.Item("machno") & "','" & rfpcb_lib.tTransfer(rs.Item("machine")) & "','" & Int(rs.Item("qtytotal") / 1000) & "','" & rs.Item("qtytotal") Mod 1000 & "','" & rfpcb_lib.tTransfer(userid.Text) & "','" & LogDay & " " & LogTime & "','" & KindCoin & "','3','" & rfpcb_lib.tTransfer(rs.Item("machid")) & "','" & rfpcb_lib.tTransfer(rs.Item("machser")) & "','" & rfpcb_lib.tTransfer(rs.Item("machfl")) & "','" & rs.Item("unpri") & "','" & rs.Item("cash") & "')"
                RFConnCom = New OdbcCommand(SQL, RfConn)
                RFConnCom.ExecuteNonQuery()
                j = j + 1
            End While
            rs.Close()
            ' Day totals of coinout per kindno are added to the out boxes. Kindno 4 and 8 both
            ' count as new-out, and any other kindno is ignored.
            SQL = "select vdate, sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "'  group by kindno"

            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            While rs.Read()
                If rs.Item("kindcoin") = "*" Then
                    Kind = "活動"
                Else
                    Kind = "營業"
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
            End While
            rs.Close()

            ' This normalises packs and pieces through a single piece count. Int rounds down, so a
            ' negative remainder needs +1 to truncate toward zero, and VB Mod keeps the sign. For
            ' -2350, Int(-2.35) is -3, plus 1 gives -2 packs, and the Mod gives -350 pieces; 2350
            ' gives 2 and 350.
            Total = Val(bmachout.Text) * 1000 + Val(cmachout.Text)
            If (Total < 0) And (Total Mod 1000 <> 0) Then
                bmachout.Text = Int(Total / 1000) + 1
            Else
                bmachout.Text = Int(Total / 1000)
            End If
            cmachout.Text = Total Mod 1000

            bboothin.Text = 0
            cboothin.Text = 0
            batmin.Text = 0
            catmin.Text = 0
            bmachin.Text = 0
            cmachin.Text = 0

            ' Only coinin rows with cash '0' are counted. The money-based rows inserted above with
            ' other cash values are left out. Kindno 5 and 6 have no in-field and are ignored.
            SQL = "select vdate, sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinin where  kindcoin='" & KindCoin & "' and  vdate='" & bYYMMDD & "' and cash='0' group by kindno"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            While rs.Read()
                If rs.Item("kindcoin") = "*" Then
                    Kind = "活動"
                Else
                    Kind = "營業"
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
            End While
            rs.Close()

            ' Booth-in and machine-in are normalised in the same way as machine-out. ATM-in and
            ' new-in keep their raw sums.
            Total = Val(bboothin.Text) * 1000 + Val(cboothin.Text)
            If (Total < 0) And (Total Mod 1000 <> 0) Then
                bboothin.Text = Int(Total / 1000) + 1
            Else
                bboothin.Text = Int(Total / 1000)
            End If
            cboothin.Text = Total Mod 1000
            Total = Val(bmachin.Text) * 1000 + Val(cmachin.Text)
            If (Total < 0) And (Total Mod 1000 <> 0) Then
                bmachin.Text = Int(Total / 1000) + 1
            Else
                bmachin.Text = Int(Total / 1000)
            End If
            cmachin.Text = Total Mod 1000

            Total = 0
            bcoinin.Text = 0
            ccoinin.Text = 0
            ' The coin-in figure comes straight from money, summing coinqty of closed rows with
            ' cash '0'; for example, 12345 pieces gives 12 packs and 345 pieces.
            SQL = "select * from money where  kindcoin='" & KindCoin & "' and overtime<>'' and vdate='" & bYYMMDD & "'  and  cash='0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            While rs.Read()
                Total = Total + rs.Item("coinqty")
            End While
            bcoinin.Text = Int(Total / 1000)
            ccoinin.Text = Total Mod 1000
            rs.Close()
            Finally
                ' This runs even when a query throws, so the form is never left with RfConn open.
                RfConn.Close()
            End Try
            ' Net booth-out is booth-out minus booth-in, taken for packs and pieces separately and
            ' then recombined. Out 5/100 and in 2/300 give 3 and -200, which is 2800 pieces, or 2
            ' packs and 800 pieces. Fix and Mod both truncate toward zero.
            btrueout.Text = Val(bboothout.Text) - Val(bboothin.Text)
            ctrueout.Text = Val(cboothout.Text) - Val(cboothin.Text)
            Ftransfer = Val(btrueout.Text) * 1000 + Val(ctrueout.Text)

            btrueout.Text = Fix(Ftransfer / 1000)
            ctrueout.Text = Ftransfer Mod 1000

            ' The balance is coin-in minus net booth-out, plus ATM-in minus ATM-out, minus
            ' machine-out, plus new-in minus new-out, minus free-out and loss. Packs and pieces
            ' are computed apart and not normalised, so ctotal can be negative or above 999.
            ' Button4_Click treats both totals at zero as no transfer.
            btotal.Text = (Val(bcoinin.Text) - Val(btrueout.Text)) + Val(batmin.Text) - Val(batmout.Text) - Val(bmachout.Text) + Val(bnewin.Text) - Val(bnewout.Text) - (Val(bfreeout.Text)) - Val(bloss.Text)
            ctotal.Text = (Val(ccoinin.Text) - Val(ctrueout.Text)) + Val(catmin.Text) - Val(catmout.Text) - Val(cmachout.Text) + Val(cnewin.Text) - Val(cnewout.Text) - Val(cfreeout.Text) - Val(closs.Text)
            Ftransfer = Val(btotal.Text) * 1000 + Val(ctotal.Text)
        End If
    End Sub
End Class
