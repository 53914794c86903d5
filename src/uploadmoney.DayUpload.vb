Imports System.Data.Odbc
Partial Public Class uploadmoney
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the shift totals shown on the form into the local transfercoin and dailytransfer
    ''' tables and stamps unstamped coinin and coinout rows. When the date test and silver kind
    ''' allow it, it also uploads per-record and summed rows to the intranet tables be1 or be3, sg7,
    ''' sg1s, sg1, sg2 and sg4. Local reads run on RfConn, be rows go through SQL2Conn, and sg rows
    ''' go through SQLConn, with SQLxConn used only for the sg7 write. bYYMMDD, CHYYMMDD, KindCoin,
    ''' the form's total fields and overtime must be set before the call. Any runtime error jumps to
    ''' UploadError, and writes already done are kept.
    ''' </summary>
    Private Sub Transday()
        ' From here on, any runtime error skips the rest of the routine and goes to UploadError.
        ' No transaction wraps the statements, so steps that already ran are not rolled back.
        On Error GoTo UploadError


        ' Returns at once if any of the three connections is already open. RfConn stays open for
        ' the whole run, so a call that arrives through DoEvents during a run stops here.
        If SQL2Conn.State = ConnectionState.Open Then Exit Sub
        If SQLConn.State = ConnectionState.Open Then Exit Sub
        If RfConn.State = ConnectionState.Open Then Exit Sub
        ' Label16 is a progress counter. It is set back to 0 before each upload section and
        ' increases by one per row written.
        Label16.Text = 0
        RfConn = New Odbc.OdbcConnection(RFreaderStr)
        RfConn.Open()

        ' Clears earlier transfercoin rows for this date and kind so that a rerun replaces them.
        ' dailytransfer below is not cleared, so each run adds one more row there.
        SQL = "delete from transfercoin where vdate='" & bYYMMDD & "' and kindcoin='" & KindCoin & "'"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' Each total goes through Val, so empty or non-numeric box text is stored as 0.
        SQL = "insert into transfercoin (vdate,overtime,kindcoin,bcoinin,ccoinin,bboothin,cboothin,batmin,catmin,bmachin,cmachin,bboothout,cboothout,batmout,catmout,bmachout,cmachout,btotal,ctotal,btrueout,ctrueout,userid,bnewin,cnewin,bnewout,cnewout,bfreeout,cfreeout,bloss,closs) values ('" & bYYMMDD & "','" & overtime.Text & "','" & KindCoin & "','" & Val(bcoinin.Text) & "','" & Val(ccoinin.Text) & "','" & Val(bboothin.Text) & "','" & Val(cboothin.Text) & "','" & Val(batmin.Text) & "','" & Val(catmin.Text) & "','" & Val(bmachin.Text) & "','" & Val(cmachin.Text) & "','" & Val(bboothout.Text) & "','" & Val(cboothout.Text) & "','" & Val(batmout.Text) & "','" & Val(catmout.Text) & "','" & Val(bmachout.Text) & "','" & Val(cmachout.Text) & "','" & Val(btotal.Text) & "','" & Val(ctotal.Text) & "','" & Val(btrueout.Text) & "','" & Val(ctrueout.Text) & "','" & tTransfer(userid.Text) & "','" & Val(bnewin.Text) & "','" & Val(cnewin.Text) & "','" & Val(bnewout.Text) & "','" & Val(cnewout.Text) & "','" & Val(bfreeout.Text) & "','" & Val(cfreeout.Text) & "','" & Val(bloss.Text) & "','" & Val(closs.Text) & "')"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "insert into dailytransfer (vdate,overtime,kindcoin,bcoinin,ccoinin,bboothin,cboothin,batmin,catmin,bmachin,cmachin,bboothout,cboothout,batmout,catmout,bmachout,cmachout,btotal,ctotal,btrueout,ctrueout,userid,bnewin,cnewin,bnewout,cnewout,bfreeout,cfreeout,bloss,closs) values ('" & bYYMMDD & "','" & overtime.Text & "','" & KindCoin & "','" & Val(bcoinin.Text) & "','" & Val(ccoinin.Text) & "','" & Val(bboothin.Text) & "','" & Val(cboothin.Text) & "','" & Val(batmin.Text) & "','" & Val(catmin.Text) & "','" & Val(bmachin.Text) & "','" & Val(cmachin.Text) & "','" & Val(bboothout.Text) & "','" & Val(cboothout.Text) & "','" & Val(batmout.Text) & "','" & Val(catmout.Text) & "','" & Val(bmachout.Text) & "','" & Val(cmachout.Text) & "','" & Val(btotal.Text) & "','" & Val(ctotal.Text) & "','" & Val(btrueout.Text) & "','" & Val(ctrueout.Text) & "','" & tTransfer(userid.Text) & "','" & Val(bnewin.Text) & "','" & Val(cnewin.Text) & "','" & Val(bnewout.Text) & "','" & Val(cnewout.Text) & "','" & Val(bfreeout.Text) & "','" & Val(cfreeout.Text) & "','" & Val(bloss.Text) & "','" & Val(closs.Text) & "')"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' Stamps every coinin row whose overtime is empty, with no date or kind filter, so rows
        ' from other dates and kinds are stamped too.
        SQL = "update coinin set overtime='" & overtime.Text & "' where overtime=''"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()


        ' Same stamping for coinout, also across all dates and kinds.
        SQL = "update coinout set overtime='" & overtime.Text & "' where overtime=''"
        RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' Compares strings, not numbers, and an empty KindCoin means silver. For example, CHYYMMDD
        ' "140305" gives "14030501", which is compared with LUseTime character by character. Gold
        ' runs, or earlier dates, skip the upload and only show the message in the Else branch.
        If CHYYMMDD & "01" >= LUseTime And KindCoin = "" Then
            '上傳內網
            SQL2Conn = New Odbc.OdbcConnection(INtranet2Str)
            SQL2Conn.Open()
            SQLConn = New Odbc.OdbcConnection(INtranetStr)
            SQLConn.Open()
            SQLxConn = New Odbc.OdbcConnection(INtranetStr)
            SQLxConn.Open()
            ' NewTable picks be3 or be1. Both tables get the same columns and filters.
            If NewTable = True Then
                ' Deletes this branch's rows whose bh1lst starts with the compact date, on floor
                ' '01' or FL_NO, before the rows are written again.
                SQL = "delete from be3  where pl1no='" & Branch_ID & "' and bh1lst like '" & CHYYMMDD & "%' and (be1fno='01' or be1fno='" & FL_NO & "')"
            Else
                SQL = "delete from be1  where pl1no='" & Branch_ID & "' and bh1lst like '" & CHYYMMDD & "%' and (be1fno='01' or be1fno='" & FL_NO & "')"
            End If

            SQL2ConnCom = New Odbc.OdbcCommand(SQL, SQL2Conn)
            SQL2ConnCom.ExecuteNonQuery()
            ' bh1lst counts batches and KNo numbers the records within the current batch.
            KNo = 0
            Dim bh1lst As Integer = 0
            Dim chk_bh1lst As String = ""
            Dim Kcash As Object

            ' Rows are read in dataser order, which fixes how the batches below are numbered.
            SQL = "select * from money where  kindcoin='" & KindCoin & "' and overtime<>'' and vdate='" & bYYMMDD & "' order by dataser"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read = True
                Application.DoEvents()

                ' A new overtime value starts a new batch. Overtimes T1, T1, T2 give bh1lst 1, 1,
                ' 2 and KNo 1, 2, 1. If the same overtime comes back after a different one, it
                ' starts another batch.
                If chk_bh1lst <> rs.Item("overtime") Then
                    chk_bh1lst = rs.Item("overtime")
                    KNo = 0
                    bh1lst = bh1lst + 1
                End If
                KNo = KNo + 1
                Kcash = rs.Item("cash")
                ' The cash value picks be1type: 0 gives "1", 1 gives "2" and 2 gives "C". Apart
                ' from that, the three inserts are the same.
                If Kcash = 0 Then
                    If NewTable = True Then
                        ' bh1lst is the compact date plus the two-digit batch, e.g. "140305" and
                        ' batch 2 give "14030502". bh1ym is the first four characters of that
                        ' date, bh1ym2 is byy followed by bmm, and coinqty goes into both bh1num
                        ' and be1qty.
                        SQL = "insert into be3 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(bh1lst), 2) & "','" & Branch_ID & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & rs.Item("machid") & "','" & rs.Item("machfl") & "','" & KNo & "','" & rs.Item("endmeter") & "','" & rs.Item("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "1" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs.Item("coinqty") & "','" & rs.Item("bi1range") & "','" & FL_NO & "')"
                    Else
                        SQL = "insert into be1 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(bh1lst), 2) & "','" & Branch_ID & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & rs.Item("machid") & "','" & rs.Item("machfl") & "','" & KNo & "','" & rs.Item("endmeter") & "','" & rs.Item("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "1" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs.Item("coinqty") & "','" & rs.Item("bi1range") & "','" & FL_NO & "')"
                    End If
                ElseIf Kcash = 1 Then
                    If NewTable = True Then
                        SQL = "insert into be3 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(bh1lst), 2) & "','" & Branch_ID & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & rs.Item("machid") & "','" & rs.Item("machfl") & "','" & KNo & "','" & rs.Item("endmeter") & "','" & rs.Item("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "2" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs.Item("coinqty") & "','" & rs.Item("bi1range") & "','" & FL_NO & "')"
                    Else
                        SQL = "insert into be1 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(bh1lst), 2) & "','" & Branch_ID & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & rs.Item("machid") & "','" & rs.Item("machfl") & "','" & KNo & "','" & rs.Item("endmeter") & "','" & rs.Item("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "2" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs.Item("coinqty") & "','" & rs.Item("bi1range") & "','" & FL_NO & "')"
                    End If
                ElseIf Kcash = 2 Then
                    If NewTable = True Then
                        SQL = "insert into be3 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(bh1lst), 2) & "','" & Branch_ID & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & rs.Item("machid") & "','" & rs.Item("machfl") & "','" & KNo & "','" & rs.Item("endmeter") & "','" & rs.Item("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "C" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs.Item("coinqty") & "','" & rs.Item("bi1range") & "','" & FL_NO & "')"
                    Else
                        SQL = "insert into be1 (bh1lst,pl1no,bb1no,bb1id2,bb1id,fe1no,bh1ser,bh1count,bh1num,bh1mac,bh1ym,be1type,bh1ym2,be1price,be1qty,bi1range,be1fno) values ('" & CHYYMMDD & Microsoft.VisualBasic.Right("00" & Trim(bh1lst), 2) & "','" & Branch_ID & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & rs.Item("machid") & "','" & rs.Item("machfl") & "','" & KNo & "','" & rs.Item("endmeter") & "','" & rs.Item("coinqty") & "','1','" & Mid(CHYYMMDD, 1, 4) & "','" & "C" & "','" & byy.Text & bmm.Text & "','" & Unpri & "','" & rs.Item("coinqty") & "','" & rs.Item("bi1range") & "','" & FL_NO & "')"
                    End If
                End If
                ' All be inserts run on SQL2Conn, the connection used for the delete above.
                SQL2ConnCom = New Odbc.OdbcCommand(SQL, SQL2Conn)
                SQL2ConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()

            '写SG7
            SQL = "select * from sg7 where pl1no='" & Branch_ID & "' and sg7month='" & byy.Text & bmm.Text & "'"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            rs = SQLConnCom.ExecuteReader()
            ' Marks this branch's month in sg7 with 'Y'. An existing row is updated and a missing
            ' one is inserted, so there is one row per branch and month.
            If rs.Read = True Then
                SQL = "update sg7 set sg7yn='Y' where pl1no='" & Branch_ID & "' and sg7month='" & byy.Text & bmm.Text & "'"
                SQLxConnCom = New Odbc.OdbcCommand(SQL, SQLxConn)
                SQLxConnCom.ExecuteNonQuery()
            Else
                SQL = "insert into sg7 (pl1no,sg7month,sg7yn) values ('" & Branch_ID & "','" & byy.Text & bmm.Text & "','Y')"
                SQLxConnCom = New Odbc.OdbcCommand(SQL, SQLxConn)
                SQLxConnCom.ExecuteNonQuery()
            End If
            rs.Close()
            ' SQLxConn is needed only for the sg7 write, so it is closed here. The sg7 reader on
            ' SQLConn is closed just before.
            SQLxConn.Close()

            ' Clears this date's sg1s, sg1, sg2 and sg4 rows for floor '01' or FL_NO so that the
            ' inserts below replace them on a rerun. CDate turns the text into a date, which
            ' concatenation then formats with the current culture.
            SQL = "delete from sg1s where pl1no='" & Branch_ID & "' and sg1date='" & CDate(bYYMMDD) & "' and (be1fno='01' or be1fno='" & FL_NO & "')"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.ExecuteNonQuery()
            SQL = "delete from sg1 where pl1no='" & Branch_ID & "' and sg1date='" & CDate(bYYMMDD) & "' and (be1fno='01' or be1fno='" & FL_NO & "')"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.ExecuteNonQuery()
            SQL = "delete from sg2 where pl1no='" & Branch_ID & "' and sg2date='" & CDate(bYYMMDD) & "' and (be1fno='01' or be1fno='" & FL_NO & "')"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.ExecuteNonQuery()
            SQL = "delete from sg4 where pl1no='" & Branch_ID & "' and sg4date='" & CDate(bYYMMDD) & "' and (be1fno='01' or be1fno='" & FL_NO & "')"
            SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
            SQLConnCom.ExecuteNonQuery()


            Label16.Text = 0
            '寫SG1S
            SQL = "select * from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and kindno='3' order by vdate"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read = True
                Application.DoEvents()
                ' Within the concatenation, + and * are evaluated before &, so the quantity is
                ' loose plus box times 1000. Box 2 and loose 350 give 2350.
                SQL = "insert into sg1s (sg1date,pl1no,bb1no,bb1id2,bb1id,fe1no,sg1qty,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & rs.Item("machid") & "','" & rs.Item("machfl") & "','" & rs.Item("coinqty") + rs.Item("coinbox") * 1000 & "','" & FL_NO & "')"
                SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1
            Loop
            rs.Close()
            Label16.Text = 0
            ' Writes one sg1 row per floor with the summed kindno 3 payout and st2no "O".
            SQL = "select vdate,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and kindno='3' group by vdate,machfl"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read = True
                Application.DoEvents()

                SQL = "insert into sg1 (sg1date,pl1no,fe1no,sg1qty2,st2no,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machfl") & "','" & rs.Item("qtytotal") + rs.Item("boxtotal") * 1000 & "','" & "O" & "','" & FL_NO & "')"
                SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1

            Loop
            rs.Close()
            Dim KindCoinN As String = ""
            Dim machnoC As Object
            Label16.Text = 0
            ' Only kindno 1, 2, 4, 6 and 8 are read, so every row gets a code from the Select
            ' below. The sums are grouped per machine number and serial.
            SQL = "select vdate,kindno,machfl,machno,machser,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinout where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and (kindno='1' or kindno='2'or kindno='4' or kindno='6' or kindno='8') group by vdate,kindno,machno,machser"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read = True
                Application.DoEvents()
                Select Case rs.Item("kindno")
                    Case "1"
                        KindCoinN = "M"
                    Case "2"
                        KindCoinN = "N"
                    Case "4"
                        KindCoinN = "P"
                    Case "6"
                        KindCoinN = "R"
                    ' For kindno 8 the code depends on machno: A to E each have their own code,
                    ' and any other value gets the same code as A.
                    Case "8"
                        machnoC = rs.Item("machno")
                        If machnoC = "A" Then
                            KindCoinN = "X"
                        ElseIf machnoC = "B" Then
                            KindCoinN = "K"
                        ElseIf machnoC = "C" Then
                            KindCoinN = "U"
                        ElseIf machnoC = "D" Then
                            KindCoinN = "Q"
                        ElseIf machnoC = "E" Then
                            KindCoinN = "S"
                        Else
                            KindCoinN = "X"
                        End If
                End Select
                SQL = "insert into sg1 (sg1date,pl1no,fe1no,sg1qty2,st2no,bb1no,bb1id2,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machfl") & "','" & rs.Item("qtytotal") + rs.Item("boxtotal") * 1000 & "','" & KindCoinN & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & FL_NO & "')"
                SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1

            Loop
            rs.Close()
            Label16.Text = 0
            ' Intake kinds 1, 3 and 4 with cash '0' only. The filter on coinqty and coinbox leaves
            ' out negative rows, such as the negated machine rows that DownTransfer inserts.
            SQL = "select vdate,kindno,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinin where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and (coinqty>='0' and coinbox>='0') and (kindno='1' or kindno='3' or kindno='4') and cash='0'  group by vdate,kindno,machfl"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read = True
                Application.DoEvents()
                ' Maps kindno 1, 3 and 4 to st2no D, A and B. The three inserts are the same
                ' except for that code.
                Select Case rs.Item("kindno")
                    Case "1"
                        KindCoinN = "D"
                        SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machfl") & "','" & rs.Item("qtytotal") + rs.Item("boxtotal") * 1000 & "','" & KindCoinN & "','" & FL_NO & "')"
                    Case "3"
                        KindCoinN = "A"
                        SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machfl") & "','" & rs.Item("qtytotal") + rs.Item("boxtotal") * 1000 & "','" & KindCoinN & "','" & FL_NO & "')"
                    Case "4"
                        KindCoinN = "B"
                        SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machfl") & "','" & rs.Item("qtytotal") + rs.Item("boxtotal") * 1000 & "','" & KindCoinN & "','" & FL_NO & "')"
                End Select
                SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1

            Loop
            rs.Close()
            Label16.Text = 0
            ' kindno 8 intake is grouped per machno, and the machno sets the sg2 code below.
            SQL = "select vdate,machno,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinin where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and (coinqty>='0' and coinbox>='0') and kindno='8' group by vdate,machno,machfl"
            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read = True
                Application.DoEvents()
                ' Each of machno A to E has its own code, and any other machno gets the same code
                ' as A.
                Select Case rs.Item("machno")
                    Case "A"
                        KindCoinN = "Y"
                    Case "B"
                        KindCoinN = "L"
                    Case "C"
                        KindCoinN = "H"
                    Case "D"
                        KindCoinN = "E"
                    Case "E"
                        KindCoinN = "G"
                    Case Else
                        KindCoinN = "Y"
                End Select
                SQL = "insert into sg2 (sg2date,pl1no,fe1no,sg2qty2,st2no,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machfl") & "','" & rs.Item("qtytotal") + rs.Item("boxtotal") * 1000 & "','" & KindCoinN & "','" & FL_NO & "')"
                SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1

            Loop
            rs.Close()
            Label16.Text = 0
            ' kindno 2 and 7 intake go into sg4 with no cash or sign filter. Each grouped row
            ' fills one quantity column and sets the other to "0".
            SQL = "select vdate,kindno,machfl,machno,machser,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinin where  kindcoin='" & KindCoin & "' and vdate='" & bYYMMDD & "' and  (kindno='2' or kindno='7') group by vdate,kindno,machno,machser"

            RFConnCom = New Odbc.OdbcCommand(SQL, RfConn)
            rs = RFConnCom.ExecuteReader()
            Do While rs.Read = True
                Application.DoEvents()
                Select Case rs.Item("kindno")
                    ' kindno 2 puts the total in sg4rqty, and kindno 7 puts it in sg4oqty.
                    Case "2"
                        SQL = "insert into sg4 (sg4date,pl1no,fe1no,sg4rqty,sg4oqty,bb1no,bb1id2,sg4month,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machfl") & "','" & rs.Item("qtytotal") + rs.Item("boxtotal") * 1000 & "','" & "0" & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & byy.Text & bmm.Text & "','" & FL_NO & "')"
                    Case "7"
                        SQL = "insert into sg4 (sg4date,pl1no,fe1no,sg4rqty,sg4oqty,bb1no,bb1id2,sg4month,be1fno) values ('" & CDate(rs.Item("vdate")) & "','" & Branch_ID & "','" & rs.Item("machfl") & "','" & "0" & "','" & rs.Item("qtytotal") + rs.Item("boxtotal") * 1000 & "','" & rs.Item("machno") & "','" & rs.Item("machser") & "','" & byy.Text & bmm.Text & "','" & FL_NO & "')"
                End Select
                SQLConnCom = New Odbc.OdbcCommand(SQL, SQLConn)
                SQLConnCom.ExecuteNonQuery()
                Label16.Text = Val(Label16.Text) + 1

            Loop
            rs.Close()

            ' Closes both intranet connections after the last upload section.
            SQL2Conn.Close()
            SQLConn.Close()
        Else
            ' Shown when the upload is skipped. The local transfercoin, dailytransfer and stamping
            ' steps above have already run.
            MsgBox("僅完成交班作業", MsgBoxStyle.OkOnly, "完成")
        End If
        ' Exit Sub keeps the normal path from falling into the error block below.
        RfConn.Close()
        Exit Sub
' Reached only through On Error. It closes all three connections and shows the error description,
' with the error number in the title.
UploadError:
        Select Case Err.Number
            Case 1
        End Select
        SQL2Conn.Close()
        SQLConn.Close()
        RfConn.Close()
        MsgBox(Err.Description & "(上傳有誤,僅完成交班作業)", MsgBoxStyle.OkOnly, "Error Code: " & Err.Number)
    End Sub
End Class
