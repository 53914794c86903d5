' Rebuilds one day's machine entries in the coinin table and shows that day's coin totals on the
' form. Every amount is a box part and a loose-coin part, and a box counts as 1000 coins.
' DownTransfer takes the date from bYYMMDD and the coin kind from the scoin checkbox, and opens an
' ODBC connection from RFreaderStr. It rewrites the kindno '3' coinin rows from coinout and money,
' then sums coinout, coinin and money by category into paired b/c text boxes. Form-level fields
' such as RfConn, rs, SQL, KindCoin, LogDay and Unpri carry values between the steps.
Imports RENVODOR.rfpcb_lib
Imports System.Data.SqlClient
Imports System.Data.Odbc
Partial Public Class uploadmoney
    Inherits Form

    ''' <summary>
    ''' Whenever a box part and a coin part are merged, the code uses boxes*1000+coins and splits
    ''' the result back with integer division and Mod.
    ''' </summary>
    Private Sub DownTransfer()
        Dim bdate As String
        Dim i As Integer, j As Integer, k As Long, Kq(,) As Integer, Kb(,) As Integer
        Dim iTotal As Long
        ReDim Kq(5000, 2)
        ReDim Kb(5000, 2)
        ' Nothing happens while SQL2Conn is open, and the method returns early if SQLConn or
        ' RfConn is open. So the work runs only when none of these connections is in use.
        If SQL2Conn.State = ConnectionState.Open Then

        Else
            If SQLConn.State = ConnectionState.Open Then Exit Sub
            If RfConn.State = ConnectionState.Open Then Exit Sub
            j = 0
            i = 0
            ' Every query below filters on KindCoin. Checking scoin selects the "" kind, and
            ' leaving it unchecked selects "*".
            If scoin.Checked = True Then
                KindCoin = ""
            Else
                KindCoin = "*"
            End If

            Panel1.Enabled = False
            ' Each field is padded to two digits, so a time of 9:05:03 becomes "09:05:03". LogDay
            ' uses a four-digit year, then a two-digit month and day. The two are joined into the
            ' vtime written on every inserted row.
            LogTime = Microsoft.VisualBasic.Right("00" + Trim(Str(Hour(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Minute(TimeOfDay))), 2) + ":" + Microsoft.VisualBasic.Right("00" + Trim(Str(Second(TimeOfDay))), 2)
            LogDay = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" + Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
            overtime.Text = LogDay + " " + LogTime

            RfConn = New OdbcConnection(RFreaderStr)
            RfConn.Open()

            ' These boxes must start at zero because the loops below add to Val of their current
            ' text rather than overwriting it.
            btotal.Text = 0
            ctotal.Text = 0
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


            CHYYMMDD = Microsoft.VisualBasic.Right("00" + Trim(Str(Val(byy.Text) - 1911)), 2) + bmm.Text + bdd.Text
            ' The old kindno '3' rows for this date and kind are removed first. Without this step,
            ' running again for the same day would add duplicate machine rows instead of replacing
            ' them.
            SQL = "delete from coinin where  kindcoin=? and vdate=? and kindno='3'"
            RFConnCom = New OdbcCommand(SQL, RFConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
            RFConnCom.ExecuteNonQuery()
            ' Sums coinout for each machine. Each group is written back into coinin with negated
            ' amounts, so the outflow offsets the inflow for that machine.
            SQL = "select machno,machine,machid,machser,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinout where  kindcoin=? and vdate=? and kindno='3'   group by machno,machid"
            RFConnCom = New OdbcCommand(SQL, RFConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
            rs = RFConnCom.ExecuteReader
            While rs.Read
                SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl,unpri) values (?,?,?,?,?,?,?,?,'3',?,?,?,?)"
                RFConnCom = New OdbcCommand(SQL, RFConn)
                RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
                RFConnCom.Parameters.AddWithValue("@machno", Convert.ToString(rs.Item("machno")))
                RFConnCom.Parameters.AddWithValue("@machine", Convert.ToString(rs.Item("machine")))
                ' The signs are flipped, so a group with boxtotal 3 and qtytotal 250 is stored as
                ' coinbox -3 and coinqty -250.
                RFConnCom.Parameters.AddWithValue("@coinbox", Convert.ToString((-1) * rs.Item("boxtotal")))
                RFConnCom.Parameters.AddWithValue("@coinqty", Convert.ToString((-1) * rs.Item("qtytotal")))
                RFConnCom.Parameters.AddWithValue("@userid", userid.Text)
                RFConnCom.Parameters.AddWithValue("@vtime", LogDay & " " & LogTime)
                RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
                RFConnCom.Parameters.AddWithValue("@machid", Convert.ToString(rs.Item("machid")))
                RFConnCom.Parameters.AddWithValue("@machser", Convert.ToString(rs.Item("machser")))
                RFConnCom.Parameters.AddWithValue("@machfl", Convert.ToString(rs.Item("machfl")))
                RFConnCom.Parameters.AddWithValue("@unpri", Convert.ToString(Unpri))
                RFConnCom.ExecuteNonQuery()
                i = i + 1
            End While
            rs.Close()
            ' Only money rows with a non-empty overtime are read. Grouping also by cash gives each
            ' cash value of a machine its own coinin row, which keeps its cash and bi1range.
            SQL = "select  machno,machine,machid,machser,machfl,sum(coinqty) qtytotal,unpri,cash,bi1range from money where  kindcoin=? and overtime<>'' and vdate=? group by cash,machno,machid"
            RFConnCom = New OdbcCommand(SQL, RFConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
            rs = RFConnCom.ExecuteReader
            While rs.Read
                SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl,unpri,cash,bi1range) values (?,?,?,?,?,?,?,?,'3',?,?,?,?,?,?)"
                RFConnCom = New OdbcCommand(SQL, RFConn)
                RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
                RFConnCom.Parameters.AddWithValue("@machno", Convert.ToString(rs.Item("machno")))
                RFConnCom.Parameters.AddWithValue("@machine", Convert.ToString(rs.Item("machine")))
                ' Money holds only a coin count, so it is split into boxes and remainder. A
                ' qtytotal of 2350 becomes coinbox 2 and coinqty 350.
                RFConnCom.Parameters.AddWithValue("@coinbox", Convert.ToString(Int(rs.Item("qtytotal") / 1000)))
                RFConnCom.Parameters.AddWithValue("@coinqty", Convert.ToString(rs.Item("qtytotal") Mod 1000))
                RFConnCom.Parameters.AddWithValue("@userid", userid.Text)
                RFConnCom.Parameters.AddWithValue("@vtime", LogDay & " " & LogTime)
                RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
                RFConnCom.Parameters.AddWithValue("@machid", Convert.ToString(rs.Item("machid")))
                RFConnCom.Parameters.AddWithValue("@machser", Convert.ToString(rs.Item("machser")))
                RFConnCom.Parameters.AddWithValue("@machfl", Convert.ToString(rs.Item("machfl")))
                RFConnCom.Parameters.AddWithValue("@unpri", Convert.ToString(Unpri))
                RFConnCom.Parameters.AddWithValue("@cash", Convert.ToString(rs.Item("cash")))
                RFConnCom.Parameters.AddWithValue("@bi1range", Convert.ToString(rs.Item("bi1range")))
                RFConnCom.ExecuteNonQuery()
                j = j + 1
            End While
            rs.Close()

            ' Totals all coinout rows for the date by kindno and adds them into the out boxes.
            ' Kinds 4 and 8 both go to the new-out pair. Kindno values not listed in the Select
            ' Case are ignored.
            SQL = "select vdate, sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinout where  kindcoin=? and vdate=?  group by kindno"
            RFConnCom = New OdbcCommand(SQL, RFConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
            rs = RFConnCom.ExecuteReader
            While rs.Read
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
            ' Merges machine-out into coins and splits it so both parts share one sign. Int rounds
            ' down, so for negative k that is not a multiple of 1000 the box part gets 1 added.
            ' For k = -2350, Int(-2.35) = -3, plus 1 gives -2 boxes, and -2350 Mod 1000 gives -350
            ' coins. For k = 2350 the result is 2 boxes and 350 coins.
            k = Val(bmachout.Text) * 1000 + Val(cmachout.Text)
            If k < 0 And (k Mod 1000) <> 0 Then
                bmachout.Text = Int(k / 1000) + 1
            Else
                bmachout.Text = Int(k / 1000)
            End If
            cmachout.Text = k Mod 1000
            bboothin.Text = 0
            cboothin.Text = 0
            batmin.Text = 0
            catmin.Text = 0
            bmachin.Text = 0
            cmachin.Text = 0
            ' Only coinin rows with cash '0' are counted. This includes any kindno '3' rows
            ' written above that carry cash '0', so the machine-in pair reflects the rebuilt rows.
            SQL = "select vdate, sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinin where  kindcoin=? and  vdate=? and cash='0' group by kindno"
            RFConnCom = New OdbcCommand(SQL, RFConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
            rs = RFConnCom.ExecuteReader
            While rs.Read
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

            ' Booth-in and machine-in get the same sign-consistent split as machine-out. For
            ' example, 1 box and -200 coins gives k = 800, which becomes 0 boxes and 800 coins.
            k = Val(bboothin.Text) * 1000 + Val(cboothin.Text)

            If k < 0 And (k Mod 1000) <> 0 Then
                bboothin.Text = Int(k / 1000) + 1
            Else
                bboothin.Text = Int(k / 1000)
            End If
            cboothin.Text = k Mod 1000
            k = Val(bmachin.Text) * 1000 + Val(cmachin.Text)
            If k < 0 And (k Mod 1000) <> 0 Then
                bmachin.Text = Int(k / 1000) + 1
            Else
                bmachin.Text = Int(k / 1000)
            End If
            cmachin.Text = k Mod 1000
            k = 0
            bcoinin.Text = 0
            ccoinin.Text = 0
            ' Adds up coinqty over every finished money row with cash '0'. The sum is then split
            ' into boxes and coins, so 4120 gives 4 boxes and 120 coins.
            SQL = "select * from money where  kindcoin=? and overtime<>'' and vdate=?  and  cash='0'"
            RFConnCom = New OdbcCommand(SQL, RFConn)
            RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
            RFConnCom.Parameters.AddWithValue("@vdate", bYYMMDD)
            rs = RFConnCom.ExecuteReader
            While rs.Read
                k = k + rs.Item("coinqty")
            End While
            bcoinin.Text = Int(k / 1000)

            ccoinin.Text = k Mod 1000
            rs.Close()

            ' The connection is closed once all reads are done. The remaining arithmetic uses only
            ' the text boxes.
            RfConn.Close()
            ' Net booth outflow is booth-out minus booth-in, taken separately for boxes and coins
            ' and then merged. Fix truncates toward zero, so the box part and the Mod remainder
            ' keep the same sign. Box difference 1 with coin difference -200 gives iTotal 800,
            ' which becomes 0 boxes and 800 coins.
            btrueout.Text = Val(bboothout.Text) - Val(bboothin.Text)
            ctrueout.Text = Val(cboothout.Text) - Val(cboothin.Text)
            iTotal = Val(btrueout.Text) * 1000 + Val(ctrueout.Text)
            btrueout.Text = Fix(iTotal / 1000)
            ctrueout.Text = iTotal Mod 1000
            ' The box total and the coin total use the same signed formula, applied to each part
            ' on its own. Coin-in, ATM-in and new-in add. Net booth out, ATM-out, machine-out,
            ' new-out, free-out and loss subtract.
            btotal.Text = Val(bcoinin.Text) - Val(btrueout.Text) + Val(batmin.Text) - Val(batmout.Text) - Val(bmachout.Text) + Val(bnewin.Text) - Val(bnewout.Text) - Val(bfreeout.Text) - Val(bloss.Text)
            ctotal.Text = Val(ccoinin.Text) - Val(ctrueout.Text) + Val(catmin.Text) - Val(catmout.Text) - Val(cmachout.Text) + Val(cnewin.Text) - Val(cnewout.Text) - Val(cfreeout.Text) - Val(closs.Text)
            iTotal = Val(btotal.Text) * 1000 + Val(ctotal.Text)
        End If
    End Sub

End Class
