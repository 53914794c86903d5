Imports System.Data.Odbc
Imports System.Math

Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the handover when Button2 is clicked, after one or two confirmations. It first rewrites
    ''' the day's transfercoin row and appends a dailytransfer row in the RF reader database, then
    ''' stamps open coinin and coinout rows with the overtime value. Only when the upload condition
    ''' holds does it rebuild the be1 or be3 rows and the sg1s, sg1, sg2, sg4 and sg7 rows on the
    ''' intranet connections from that day's RF data.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Any runtime error from here on jumps to chkerr. Statements already executed stay
        ' committed, so the RF handover rows can be saved while the intranet upload is only partly
        ' written.
        On Error GoTo chkerr
        ' Val returns 0 for empty or non-numeric text, so blank totals also trigger this prompt.
        ' DefaultButton2 makes No the default, and No cancels before anything is written.
        If Val(btotal.Text) = 0 And Val(ctotal.Text) = 0 Then
            Result = MsgBox(" 結存數為0,請確認資料無誤?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "交班")
            If Result = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' While any of the three shared connections is still open, the click returns without a
        ' message. This is what stops a second run, for example one started during an
        ' Application.DoEvents call in the loops below. Each path closes these connections at its
        ' end.
        If SQL2Conn.State = ConnectionState.Open Then Exit Sub
        If SQLConn.State = ConnectionState.Open Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' Label16 is the progress counter. It is reset to 0 before each copy loop and incremented
        ' once per row written.
        Label16.Text = 0
        ' Str turns numeric text into a number string with a leading space, and Trim removes it.
        ' Non-numeric year text raises an error and goes to chkerr.
        byy.Text = Trim(Str(byy.Text))
        ' Left-pads the month to two digits, so "3" becomes "03" and "12" stays "12". Input longer
        ' than two characters keeps only its last two, so "123" becomes "23".
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        ' bYYMMDD has the form year-MM-DD. It is the exact string matched against vdate in every
        ' RF query below, so its padding must match how vdate is stored.
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        ' IsDate rejects impossible combinations, such as month 13 or day 31 in a 30-day month,
        ' before any connection is opened.
        If IsDate(bYYMMDD) = False Then
            MsgBox("日期有誤", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        ' This second confirmation also defaults to No. Nothing has been written yet when it is
        ' shown.
        Result = MsgBox("是否確認交班結?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "交班")
        If Result = MsgBoxResult.No Then
            Exit Sub
        End If

        ' A new RF connection is created on every run. It stays open through both branches and is
        ' closed at the end or in chkerr.
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        ' Deleting before inserting lets a rerun for the same vdate and KindCoin replace the
        ' transfercoin row instead of adding a second one.
        SQL = "delete from transfercoin where vdate='" & bYYMMDD & "' and kindcoin='" & KindCoin & "'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' Str(Val(x)) stores numbers with Str's leading space for non-negative values, so "150" is
        ' stored as " 150". The last eight columns use Val alone, so "150" concatenates as "150".
        ' Empty boxes become 0 in both styles.
        SQL = "insert into transfercoin (vdate,overtime,kindcoin,bcoinin,ccoinin,bboothin,cboothin,batmin,catmin,bmachin,cmachin,bboothout,cboothout,batmout,catmout,bmachout,cmachout,btotal,ctotal,btrueout,ctrueout,userid,bnewin,cnewin,bnewout,cnewout,bfreeout,cfreeout,bloss,closs) values ('" & bYYMMDD & "','" & overtime.Text & "','" & KindCoin & "','" & Str(Val(bcoinin.Text)) & "','" & Str(Val(ccoinin.Text)) & "','" & Str(Val(bboothin.Text)) & "','" & Str(Val(cboothin.Text)) & "','" & Str(Val(batmin.Text)) & "','" & Str(Val(catmin.Text)) & "','" & Str(Val(bmachin.Text)) & "','" & Str(Val(cmachin.Text)) & "','" & Str(Val(bboothout.Text)) & "','" & Str(Val(cboothout.Text)) & "','" & Str(Val(batmout.Text)) & "','" & Str(Val(catmout.Text)) & "','" & Str(Val(bmachout.Text)) & "','" & Str(Val(cmachout.Text)) & "','" & Str(Val(btotal.Text)) & "','" & Str(Val(ctotal.Text)) & "','" & Str(Val(btrueout.Text)) & "','" & Str(Val(ctrueout.Text)) & "','" & tTransfer(userid.Text) & "','" & Val(bnewin.Text) & "','" & Val(cnewin.Text) & "','" & Val(bnewout.Text) & "','" & Val(cnewout.Text) & "','" & Val(bfreeout.Text) & "','" & Val(cfreeout.Text) & "','" & Val(bloss.Text) & "','" & Val(closs.Text) & "')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' The values are the same as the transfercoin insert, but no delete precedes this one.
        ' Each run, reruns included, appends another dailytransfer row.
        SQL = "insert into dailytransfer (vdate,overtime,kindcoin,bcoinin,ccoinin,bboothin,cboothin,batmin,catmin,bmachin,cmachin,bboothout,cboothout,batmout,catmout,bmachout,cmachout,btotal,ctotal,btrueout,ctrueout,userid,bnewin,cnewin,bnewout,cnewout,bfreeout,cfreeout,bloss,closs) values ('" & bYYMMDD & "','" & overtime.Text & "','" & KindCoin & "','" & Str(Val(bcoinin.Text)) & "','" & Str(Val(ccoinin.Text)) & "','" & Str(Val(bboothin.Text)) & "','" & Str(Val(cboothin.Text)) & "','" & Str(Val(batmin.Text)) & "','" & Str(Val(catmin.Text)) & "','" & Str(Val(bmachin.Text)) & "','" & Str(Val(cmachin.Text)) & "','" & Str(Val(bboothout.Text)) & "','" & Str(Val(cboothout.Text)) & "','" & Str(Val(batmout.Text)) & "','" & Str(Val(catmout.Text)) & "','" & Str(Val(bmachout.Text)) & "','" & Str(Val(cmachout.Text)) & "','" & Str(Val(btotal.Text)) & "','" & Str(Val(ctotal.Text)) & "','" & Str(Val(btrueout.Text)) & "','" & Str(Val(ctrueout.Text)) & "','" & tTransfer(userid.Text) & "','" & Val(bnewin.Text) & "','" & Val(cnewin.Text) & "','" & Val(bnewout.Text) & "','" & Val(cnewout.Text) & "','" & Val(bfreeout.Text) & "','" & Val(cfreeout.Text) & "','" & Val(bloss.Text) & "','" & Val(closs.Text) & "')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' Only rows whose overtime is still empty are stamped. Rows closed by an earlier handover
        ' on the same day keep their own overtime value.
        SQL = "update coinin set overtime='" & overtime.Text & "' where overtime='' and vdate='" & bYYMMDD & "' and kindcoin='" & KindCoin & "'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' coinout gets the same stamping rule as coinin, for the same vdate and KindCoin.
        SQL = "update coinout set overtime='" & overtime.Text & "' where overtime='' and vdate='" & bYYMMDD & "' and kindcoin='" & KindCoin & "'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' CHYYMMDD & "01" is compared with LUseTime as a string, so the comparison is lexical. The
        ' upload runs only when that check passes and KindCoin is empty. Otherwise only the RF
        ' work above is kept and the message in the Else branch is shown.
        If CHYYMMDD & "01" >= LUseTime And KindCoin = "" Then
            ' Three intranet connections are opened. SQL2Conn takes the be1 or be3 writes, and
            ' SQLConn runs the sg7 read and the sg deletes and inserts. SQLxConn exists so the sg7
            ' update or insert can run while a data reader is still open on SQLConn.
            SQL2Conn = New OdbcConnection(INtranet2Str)
            SQL2Conn.Open()
            SQLConn = New OdbcConnection(INtranetStr)
            SQLConn.Open()
            SQLxConn = New OdbcConnection(INtranetStr)
            SQLxConn.Open()
            ' NewTable chooses be3 or be1. Both statements and all the inserts below use identical
            ' columns.
            If NewTable = True Then
                ' Removes this branch's rows whose bh1lst starts with CHYYMMDD and whose be1fno is
                ' '01' or FL_NO. This lets the loop below write a complete replacement set.
                SQL = "delete from be3  where pl1no='" & Branch_ID & "' and bh1lst like '" & CHYYMMDD & "%' and (be1fno='01' or be1fno='" & FL_NO & "')"
            Else
                SQL = "delete from be1  where pl1no='" & Branch_ID & "' and bh1lst like '" & CHYYMMDD & "%' and (be1fno='01' or be1fno='" & FL_NO & "')"
            End If
            SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
            SQL2ConnCom.ExecuteNonQuery()

            ' K numbers the overtime groups and KNo numbers rows within the current group. Both
            ' start fresh on each run, so rerunning regenerates the same bh1lst and bh1ser values.
            KNo = 0
            Dim K As Integer = 0
            Dim BoxRed$ = ""
            ' Rows with an empty overtime are excluded. The order by dataser fixes the order in
            ' which group numbers are assigned.
            SQL = "select * from money where  kindcoin='" & KindCoin & "' and overtime<>'' and vdate='" & bYYMMDD & "' order by dataser"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                ' DoEvents repaints Label16 and lets other events run during the loop. A new
                ' Button2 click returns at the connection-state checks.
                Application.DoEvents()
                ' A new group starts only when overtime differs from the previous row. For
                ' example, overtime values X, X, Y give (K,KNo) = (1,1), (1,2), (2,1). If X
                ' appeared again after Y, it would start group 3.
                If BoxRed <> rs("overtime") Then
                    BoxRed = rs("overtime")
                    KNo = 0
                    K = K + 1
                End If
                KNo = KNo + 1
                ' The cash value picks be1type: 0 gives "1", 1 gives "2", and 2 gives "C". The
                ' statements are otherwise identical.
                Select Case rs("cash")
                    Case 0
                        If NewTable = True Then
                            ' bh1lst is CHYYMMDD followed by K as two digits, so K=3 adds "03",
                            ' and a K above 99 keeps only its last two digits. bh1ym is the first
                            ' four characters of CHYYMMDD, and bh1ym2 is the year text followed by
                            ' the two-digit month. coinqty fills both bh1num and be1qty.
                            SQL = "insert into be3 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(K), 2) & "','" & Branch_ID & "','" & rs("machno") & "','" & rs("machser") & "','" & rs("machid") & "','" & rs("machfl") & "','" & KNo & "','" & rs("endmeter") & "','" & rs("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "1" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs("coinqty") & "','" & rs("bi1range") & "','" & FL_NO & "')"
                        Else
                            SQL = "insert into be1 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(K), 2) & "','" & Branch_ID & "','" & rs("machno") & "','" & rs("machser") & "','" & rs("machid") & "','" & rs("machfl") & "','" & KNo & "','" & rs("endmeter") & "','" & rs("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "1" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs("coinqty") & "','" & rs("bi1range") & "','" & FL_NO & "')"
                        End If
                    Case 1 '測試金
                        If NewTable = True Then
                            SQL = "insert into be3 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(K), 2) & "','" & Branch_ID & "','" & rs("machno") & "','" & rs("machser") & "','" & rs("machid") & "','" & rs("machfl") & "','" & KNo & "','" & rs("endmeter") & "','" & rs("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "2" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs("coinqty") & "','" & rs("bi1range") & "','" & FL_NO & "')"
                        Else
                            SQL = "insert into be1 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(K), 2) & "','" & Branch_ID & "','" & rs("machno") & "','" & rs("machser") & "','" & rs("machid") & "','" & rs("machfl") & "','" & KNo & "','" & rs("endmeter") & "','" & rs("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "2" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs("coinqty") & "','" & rs("bi1range") & "','" & FL_NO & "')"
                        End If

                    Case 2 ' 取消代幣
                        If NewTable = True Then
                            SQL = "insert into be3 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(K), 2) & "','" & Branch_ID & "','" & rs("machno") & "','" & rs("machser") & "','" & rs("machid") & "','" & rs("machfl") & "','" & KNo & "','" & rs("endmeter") & "','" & rs("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "C" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs("coinqty") & "','" & rs("bi1range") & "','" & FL_NO & "')"
                        Else
                            SQL = "insert into be1 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(K), 2) & "','" & Branch_ID & "','" & rs("machno") & "','" & rs("machser") & "','" & rs("machid") & "','" & rs("machfl") & "','" & KNo & "','" & rs("endmeter") & "','" & rs("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "C" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs("coinqty") & "','" & rs("bi1range") & "','" & FL_NO & "')"
                        End If

                    Case Else
                End Select
                ' Each row's statement runs on SQL2Conn while the RF reader stays open on its own
                ' connection.
                SQL2ConnCom = New OdbcCommand(SQL, SQL2Conn)
                SQL2ConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()

            ' Looks for this branch's sg7 row for the year-and-month key, such as year text
            ' followed by "03". The month is then flagged Y by an update if the row exists, or by
            ' an insert if it does not.
            SQL = "select * from sg7 where pl1no='" & Branch_ID & "' and sg7month='" & byy.Text & bmm.Text & "'"
            SQLConnCom = New OdbcCommand(SQL, SQLConn)
            rs = SQLConnCom.ExecuteReader
            If rs.Read = True Then
                SQL = "update sg7 set sg7yn='Y' where pl1no='" & Branch_ID & "' and sg7month='" & byy.Text & bmm.Text & "'"
                ' The update goes through SQLxConn because SQLConn is still busy with the open
                ' reader.
                SQLxConnCom = New OdbcCommand(SQL, SQLxConn)
                SQLxConnCom.ExecuteNonQuery()
            Else
                SQL = "insert into sg7 (pl1no,sg7month,sg7yn) values ('" & Branch_ID & "','" & byy.Text & bmm.Text & "','Y')"
                SQLxConnCom = New OdbcCommand(SQL, SQLxConn)
                SQLxConnCom.ExecuteNonQuery()
            End If
            rs.Close()
            ' SQLxConn is needed only for sg7, so it is closed here, while SQL2Conn and SQLConn
            ' remain open.
            SQLxConn.Close()

            ' CDate(bYYMMDD) is concatenated using the Date-to-string conversion of the current
            ' culture. The sg1 and sg2 inserts below use the same conversion, so deletes and
            ' inserts build the date text in the same way.
            SQL = "delete from sg1s where pl1no='" & Branch_ID & "' and sg1date='" & CDate(bYYMMDD) & "' and (be1fno='01' or be1fno='" & FL_NO & "')"
            SQLConnCom = New OdbcCommand(SQL, SQLConn)
            SQLConnCom.ExecuteNonQuery()
            ' Clearing sg1s, sg1, sg2 and sg4 for this date, branch and be1fno makes the four copy
            ' loops below a full replacement rather than an addition.
            SQL = "delete from sg1 where pl1no='" & Branch_ID & "' and sg1date='" & CDate(bYYMMDD) & "' and (be1fno='01' or be1fno='" & FL_NO & "')"
            SQLConnCom = New OdbcCommand(SQL, SQLConn)
            SQLConnCom.ExecuteNonQuery()
            SQL = "delete from sg2 where pl1no='" & Branch_ID & "' and sg2date='" & CDate(bYYMMDD) & "' and (be1fno='01' or be1fno='" & FL_NO & "')"
            SQLConnCom = New OdbcCommand(SQL, SQLConn)
            SQLConnCom.ExecuteNonQuery()
            SQL = "delete from sg4 where pl1no='" & Branch_ID & "' and sg4date='" & CDate(bYYMMDD) & "' and (be1fno='01' or be1fno='" & FL_NO & "')"
            SQLConnCom = New OdbcCommand(SQL, SQLConn)
            SQLConnCom.ExecuteNonQuery()
            Label16.Text = 0
            ' Copies each kindno '3' coinout row of the day into sg1s, one row per RF row, in
            ' vdate order.
            SQL = "select * from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and kindno='3' order by vdate"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                Application.DoEvents()
                ' VB evaluates + and * before &, so the quantity is summed before it is
                ' concatenated. It is coinqty + coinbox * 1000, so coinqty 250 with coinbox 2
                ' gives 2250. The same formula is used in every insert below.
                SQL = "insert into sg1s (sg1date,pl1no,bb1no,bb1id2,bb1id,fe1no,sg1qty,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machno") & "','" & rs("machser") & "','" & rs("machid") & "','" & rs("machfl") & "','" & rs("coinqty") + rs("coinbox") * 1000 & "','" & FL_NO & "')"
                SQLConnCom = New OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()

            Label16.Text = 0
            ' The same kindno '3' rows are summed per vdate and machfl. Each result becomes one
            ' sg1 row with st2no "O" and no machine columns.
            SQL = "select vdate,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and kindno='3' group by vdate,machfl"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                Application.DoEvents()
                SQL = "insert into sg1 (sg1date,pl1no,fe1no,sg1qty2,st2no,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & "O" & "','" & FL_NO & "')"
                SQLConnCom = New OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()
            ' kindCode is declared outside the loops and is never reset. Each row's code comes
            ' from the Select that runs just before its insert.
            Dim kindCode As String = ""
            Label16.Text = 0
            ' Covers kindno 1, 2, 4, 6 and 8, summed per vdate, kindno, machno and machser. Each
            ' group becomes one sg1 row carrying the machine number and serial.
            SQL = "select vdate,kindno,machfl,machno,machser,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and (kindno='1' or kindno='2'or kindno='4' or kindno='6' or kindno='8') group by vdate,kindno,machno,machser"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                Application.DoEvents()
                ' The mapping is 1 to M, 2 to N, 4 to P and 6 to R. For kindno 8, machno selects
                ' the code instead, and an unlisted machno gets X, the same as "A".
                Select Case rs("kindno")
                    Case "1"
                        kindCode = "M"
                    Case "2"
                        kindCode = "N"
                    Case "4"
                        kindCode = "P"
                    Case "6"
                        kindCode = "R"
                    Case "8"
                        Select Case rs("machno")
                            Case "A"
                                'CHR Write
                                kindCode = "X"
                            Case "B"
                                'ACR
                                kindCode = "K"
                            Case "C"
                                'CHR --3
                                kindCode = "U"
                            Case "D"
                                '五福
                                kindCode = "Q"
                            Case "E"
                                'CHR
                                kindCode = "S"
                            Case "T"
                                '萬象響樂
                                kindCode = "F"
                            Case Else
                                kindCode = "X"
                        End Select
                    Case Else
                End Select
                ' Unlike the kindno '3' totals above, these sg1 rows include bb1no and bb1id2,
                ' taken from machno and machser.
                SQL = "insert into sg1 (sg1date,pl1no,fe1no,sg1qty2,st2no,bb1no,bb1id2,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & kindCode & "','" & rs("machno") & "','" & rs("machser") & "','" & FL_NO & "')"
                SQLConnCom = New OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()

            Label16.Text = 0
            ' Takes coinin rows with cash '0', coinqty and coinbox compared with '0', and kindno 1
            ' to 4. They are summed per vdate, kindno and machfl into sg2, with 1 giving D, 2
            ' giving G, 3 giving A and 4 giving B.
            SQL = "select vdate,kindno,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinin where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and (coinqty>='0' and coinbox>='0') and (kindno='1' or kindno='2' or kindno='3' or kindno='4') and cash='0'  group by vdate,kindno,machfl"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                Application.DoEvents()
                Select Case rs("kindno")
                    Case "1"
                        kindCode = "D"
                        SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & kindCode & "','" & FL_NO & "')"
                    Case "2"
                        kindCode = "G"
                        SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & kindCode & "','" & FL_NO & "')"
                    Case "3"
                        kindCode = "A"
                        SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & kindCode & "','" & FL_NO & "')"
                    Case "4"
                        kindCode = "B"
                        SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & kindCode & "','" & FL_NO & "')"
                    Case Else
                End Select
                SQLConnCom = New OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()
            Label16.Text = 0
            ' Takes kindno '8' coinin rows grouped by machno. Codes are A or unlisted to Y, B to
            ' L, C to H, D to E, E to G and F to F. Note that E shares G with kindno '2' above.
            SQL = "select vdate,machno,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinin where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and (coinqty>='0' and coinbox>='0') and kindno='8' group by vdate,machno,machfl"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                Application.DoEvents()
                Select Case rs("machno")
                    Case "A"
                        kindCode = "Y"
                    Case "B"
                        kindCode = "L"
                    Case "C"
                        kindCode = "H"
                    Case "D"
                        kindCode = "E"
                    Case "E"
                        kindCode = "G"
                    Case "F"
                        kindCode = "F"
                    Case Else
                        kindCode = "Y"
                End Select
                ' sg2 rows carry only the floor-level fe1no from machfl and no machine number, so
                ' groups with the same machfl and code produce separate rows.
                SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & kindCode & "','" & FL_NO & "')"
                SQLConnCom = New OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()

            Label16.Text = 0
            ' Takes coinin kindno '2' and '7' per machine for sg4. This query has no cash or
            ' non-negative filter, unlike the sg2 queries.
            SQL = "select vdate,kindno,machfl,machno,machser,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinin where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and  (kindno='2' or kindno='7') group by vdate,kindno,machno,machser"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader
            Do While rs.Read
                Application.DoEvents()
                ' kindno '2' fills sg4rqty and writes 0 to sg4oqty, while '7' does the reverse.
                ' sg4month uses the same year-and-month text as sg7.
                Select Case rs("kindno")
                    Case "2"
                        SQL = "insert into sg4 (sg4date,pl1no,fe1no,sg4rqty,sg4oqty,bb1no,bb1id2,sg4month,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & "0" & "','" & rs("machno") & "','" & rs("machser") & "','" & byy.Text & bmm.Text & "','" & FL_NO & "')"
                    Case "7"
                        SQL = "insert into sg4 (sg4date,pl1no,fe1no,sg4rqty,sg4oqty,bb1no,bb1id2,sg4month,be1fno) values ('" & CDate(rs("vdate")) & "','" & Branch_ID & "','" & rs("machfl") & "','" & "0" & "','" & rs("qtytotal") + rs("boxtotal") * 1000 & "','" & rs("machno") & "','" & rs("machser") & "','" & byy.Text & bmm.Text & "','" & FL_NO & "')"
                    Case Else
                End Select
                SQLConnCom = New OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()
            ' Both intranet connections are closed before the message. The RF connection stays
            ' open until after the If block.
            SQL2Conn.Close()
            SQLConn.Close()
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdone"), , GetLanguage.GetLang(tnmenu.Lang_X, "msgend"))
        Else
            ' This path is taken when KindCoin is not empty or the LUseTime check fails. The RF
            ' handover rows and overtime stamps are already saved, and no intranet table is
            ' touched.
            MsgBox("活動金代幣不需上傳開箱(或上傳開始日期有誤),僅完成交班作業", , "完成")
        End If

        RfConn.Close()
        ' Disabling Button2 after success prevents a second handover from this form until
        ' something re-enables it.
        Button2.Enabled = False
        Exit Sub

chkerr:
        ' Every error number falls through to the same cleanup, because neither Case branch does
        ' anything.
        Select Case Err.Number
            Case 1
            Case Else
        End Select
        ' Closes the connections so the open-state checks at the top allow another attempt.
        ' SQLxConn is not closed here.
        SQL2Conn.Close()
        SQLConn.Close()
        RfConn.Close()
        ' The message shows the error text together with the last value of SQL, which is the
        ' statement that failed or the last one built. It also tells the user to run the handover
        ' again, since the handover rows are complete but the upload may not be.
        MsgBox(Err.Description & Chr(13) & Chr(13) & SQL & Chr(13) & Chr(13) & "(僅完成交班作業,資料未完全成功上傳請重新交班上傳)", , "Error Code: " & Err.Number)
        Button2.Enabled = False
        ' After a failure, Button4 is enabled while Button2 stays disabled.
        Button4.Enabled = True
    End Sub
End Class
