Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Math
Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the shift totals for the date in byy, bmm and bdd and the coin kind picked by scoin.
    ''' It rebuilds this day's machine rows (kindno '3') in coinin from coinout and money, then adds
    ''' up coinout, coinin and money into the packs/pieces label pairs and combines them into
    ''' btotal, ctotal and bctotal. All queries go through RfConn, which is opened once and closed
    ''' in the Finally block.
    ''' </summary>
    Private Sub DownTransfer()
        Dim bctot As Long
        Dim b1range As String
        Dim coin(5000, 2), coinbox(5000, 2), ii, macht As Integer
        Dim temp As Long
        Dim data As Double
        If SQL2Conn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If SQLConn.State = ConnectionState.Open Then
            Exit Sub
        End If
        If RfConn.State = ConnectionState.Open Then
            Exit Sub
        End If


        macht = 0
        ii = 0
        credit.Text = 0
        bctotal.Text = 0
        Button2.Enabled = False
        ' KindCoin is the kindcoin value that every query below filters on. The totals loops treat
        ' "*" as the gold token and any other value as silver.
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        Panel1.Enabled = False
        ' The time is taken again at run time because LogDay and LogTime become the vtime of every
        ' coinin row inserted below.
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        overtime.Text = LogDay & " " & LogTime
        ' The date parts are zero-padded before the check, so byy "2015", bmm "3" and bdd "7" give
        ' bYYMMDD "2015-03-07".
        byy.Text = Trim(byy.Text)
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2)
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        If IsDate(bYYMMDD) = False Then
            MsgBox(GetLanguage.GetLang(tnmenu.Lang_X, "msgdateerror"), , "Error")
            Exit Sub
        End If

        ' Every NewRfCommand call binds to this connection, so it must be open before the first
        ' command is built. The Finally block closes it on success or on any exception.
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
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
        ' The year is shifted by 1911 and kept to two digits, followed by month and day. For
        ' example, 2015-03-07 gives 104, so CHYYMMDD is "040307".
        CHYYMMDD = Microsoft.VisualBasic.Right("00" & Trim(Str(Val(byy.Text) - 1911)), 2) & bmm.Text & bdd.Text
        ' Both inserts below write kindno '3' rows for this date and kind. Deleting them first
        ' makes a rerun replace those rows rather than add to them.
        SQL = "delete from coinin where  kindcoin=? and vdate=? and kindno='3'"
        RFConnCom = NewRfCommand(SQL, KindCoin, bYYMMDD)
        RFConnCom.ExecuteNonQuery()
        '回收量

        SQL = "select machno,machine,machid,machser,machfl,sum(coinqty) qtytotal,sum(coinbox) boxtotal from coinout where  kindcoin=? and vdate=? and kindno='3'   group by machno,machid"
        RFConnCom = NewRfCommand(SQL, KindCoin, bYYMMDD)
        rs = RFConnCom.ExecuteReader

        While rs.Read
            ' Each machine's coinout totals go back into coinin as negative values. For example,
            ' boxtotal 2 and qtytotal 350 become coinbox -2 and coinqty -350.
            SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl,unpri) values (?,?,'" & tTransfer(rs.Item("machine")) & "','" & -1 * rs.Item("boxtotal") & "','" & -1 * rs.Item("qtytotal") & "','" & tTransfer(userid.Text) & "','" & LogDay & " " & LogTime & "',?,'3','" & tTransfer(rs.Item("machid")) & "','" & tTransfer(rs.Item("machser")) & "','" & tTransfer(rs.Item("machfl")) & "','" & Unpri & "')"
            ' ODBC binds "?" by position, so the arguments must follow the placeholder order:
            ' vdate, machno, kindcoin.
            RFConnCom = NewRfCommand(SQL, bYYMMDD, rs.Item("machno"), KindCoin)
            RFConnCom.ExecuteNonQuery()
            ii = ii + 1
        End While
        rs.Close()

        '找出所有開箱機台id

        SQL = "select  machid from money where  kindcoin=? and vdate=? group by machid"
        RFConnCom = NewRfCommand(SQL, KindCoin, bYYMMDD)
        rs1 = RFConnCom.ExecuteReader

        While rs1.Read
            System.Windows.Forms.Application.DoEvents()
            ' A blank machid only shows a message. The loop still looks it up and updates money
            ' for it.
            If Trim(rs1.Item("machid")) = "" Then
                MsgBox("開箱機台ID有誤,請檢查本日明細", , "Error")
            End If
            b1range = ""
            SQL = "Select * from machcurr where machid=?"

            RFConnCom = NewRfCommand(SQL, rs1.Item("machid"))
            rs = RFConnCom.ExecuteReader
            If rs.Read Then
                ' The month of the chosen date picks the machcurr column, so bmm "03" reads bd1m3.
                ' With no machcurr row, or a month outside 1–12, b1range stays empty and the
                ' default below applies.
                data = Val(bmm.Text)
                If data = 1 Then
                    b1range = rs.Item("bd1m1")
                ElseIf data = 2 Then
                    b1range = rs.Item("bd1m2")
                ElseIf data = 3 Then
                    b1range = rs.Item("bd1m3")
                ElseIf data = 4 Then
                    b1range = rs.Item("bd1m4")
                ElseIf data = 5 Then
                    b1range = rs.Item("bd1m5")
                ElseIf data = 6 Then
                    b1range = rs.Item("bd1m6")
                ElseIf data = 7 Then
                    b1range = rs.Item("bd1m7")
                ElseIf data = 8 Then
                    b1range = rs.Item("bd1m8")
                ElseIf data = 9 Then
                    b1range = rs.Item("bd1m9")
                ElseIf data = 10 Then
                    b1range = rs.Item("bd1m10")
                ElseIf data = 11 Then
                    b1range = rs.Item("bd1m11")
                ElseIf data = 12 Then
                    b1range = rs.Item("bd1m12")
                End If

            End If
            rs.Close()

            If Trim(b1range) = "" Then
                ' The default is "01" followed by Last_Date of the chosen date, padded to two
                ' digits. If it returns 28, b1range is "0128".
                b1range = "01" & Microsoft.VisualBasic.Right("00" & Trim(CStr(Last_Date(CDate(bYYMMDD)))), 2)
            End If
            ' Storing bi1range on the money rows lets the grouped query below read it back for
            ' each machine.
            SQL = "update money set bi1range=? where  kindcoin=? and vdate=? and  machid=?"
            RFConnCom = NewRfCommand(SQL, b1range, KindCoin, bYYMMDD, rs1.Item("machid"))
            RFConnCom.ExecuteNonQuery()
        End While
        rs1.Close()

        '開箱  未溢幣桶
        SQL = "select  machno,machine,machid,machser,machfl,sum(coinqty) qtytotal,unpri,cash,bi1range from money where  kindcoin=? and overtime<>'' and vdate=? group by cash,machno,machid"
        RFConnCom = NewRfCommand(SQL, KindCoin, bYYMMDD)
        rs = RFConnCom.ExecuteReader

        While rs.Read
            System.Windows.Forms.Application.DoEvents()
            ' The summed pieces are split at 1000 per box. For example, qtytotal 12345 is stored
            ' as coinbox 12 and coinqty 345.
            SQL = "insert into coinin (vdate,machno,machine,coinbox,coinqty,userid,vtime,kindcoin,kindno,machid,machser,machfl,unpri,cash,bi1range) values (?,?,'" & tTransfer(rs.Item("machine")) & "','" & Int(rs.Item("qtytotal") / 1000) & "','" & rs.Item("qtytotal") Mod 1000 & "','" & tTransfer(userid.Text) & "','" & LogDay & " " & LogTime & "',?,'3','" & tTransfer(rs.Item("machid")) & "','" & tTransfer(rs.Item("machser")) & "','" & tTransfer(rs.Item("machfl")) & "','" & Unpri & "',?,?)"
            ' The parameter order follows the placeholders: vdate, machno, kindcoin, cash,
            ' bi1range.
            RFConnCom = NewRfCommand(SQL, bYYMMDD, rs.Item("machno"), KindCoin, rs.Item("cash"), rs.Item("bi1range"))
            RFConnCom.ExecuteNonQuery()
            macht = macht + 1
        End While
        rs.Close()

        SQL = "select vdate, sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinout where  kindcoin=? and vdate=?  group by kindno"
        RFConnCom = NewRfCommand(SQL, KindCoin, bYYMMDD)
        rs = RFConnCom.ExecuteReader

        While rs.Read
            System.Windows.Forms.Application.DoEvents()
            If rs.Item("kindcoin") = "*" Then
                ' Kind keeps the value from the last row read. The print page prints it as the
                ' token name.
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
                ' kindno "8" adds into the same labels as "4". Any kindno not listed here is left
                ' out of the totals.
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
        ' Machine out is recombined into pieces and split again with Int, which floors. For
        ' negative totals the +1 moves the boxes toward zero. For example, temp -1500 gives
        ' bmachout -1 and cmachout -500, so both parts keep the same sign.
        temp = Val(bmachout.Text) * 1000 + Val(cmachout.Text)
        If temp < 0 And temp Mod 1000 <> 0 Then
            bmachout.Text = Int(temp / 1000) + 1
        Else
            bmachout.Text = Int(temp / 1000)
        End If
        cmachout.Text = temp Mod 1000
        bboothin.Text = 0
        cboothin.Text = 0
        batmin.Text = 0
        catmin.Text = 0
        bmachin.Text = 0
        cmachin.Text = 0
        ' Only cash '0' coinin rows count here. The machine rows inserted above with other cash
        ' values stay out of these in-totals.
        SQL = "select vdate, sum(coinqty) qtytotal,sum(coinbox) boxtotal,kindno,kindcoin from coinin where  kindcoin=? and  vdate=? and cash='0' group by kindno"
        RFConnCom = NewRfCommand(SQL, KindCoin, bYYMMDD)
        rs = RFConnCom.ExecuteReader

        While rs.Read
            System.Windows.Forms.Application.DoEvents()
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
        End While
        rs.Close()
        temp = Val(bboothin.Text) * 1000 + Val(cboothin.Text)
        If temp < 0 And temp Mod 1000 <> 0 Then
            bboothin.Text = Int(temp / 1000) + 1
        Else
            bboothin.Text = Int(temp / 1000)
        End If
        cboothin.Text = temp Mod 1000
        temp = Val(bmachin.Text) * 1000 + Val(cmachin.Text)
        If temp < 0 And temp Mod 1000 <> 0 Then
            bmachin.Text = Int(temp / 1000) + 1
        Else
            bmachin.Text = Int(temp / 1000)
        End If
        cmachin.Text = temp Mod 1000
        ' temp still holds the machine-in total, so it is reset before it collects money pieces.
        temp = 0
        bcoinin.Text = 0
        ccoinin.Text = 0
        SQL = "select * from money where  kindcoin=? and overtime<>'' and vdate=? and (cash='0' or cash='2')"
        RFConnCom = NewRfCommand(SQL, KindCoin, bYYMMDD)
        rs = RFConnCom.ExecuteReader
        While rs.Read
            System.Windows.Forms.Application.DoEvents()
            If rs.Item("cash") = 0 Then
                temp = temp + rs.Item("coinqty")
            End If
            ' Rows with cash 2 and ban 0 go to credit instead of the coin-in total.
            If rs.Item("cash") = 2 And rs.Item("ban") = 0 Then
                credit.Text = Val(credit.Text) + rs.Item("coinqty")
            End If
        End While
        ' bcoinin and ccoinin use the same 1000-per-box split as the coinin inserts.
        bcoinin.Text = Int(temp / 1000)
        ccoinin.Text = temp Mod 1000
        rs.Close()

        Finally
            RfConn.Close()
        End Try
        ' These sums run after the Finally block, so they run only when every query succeeded.
        btrueout.Text = Val(bboothout.Text) - Val(bboothin.Text)
        ctrueout.Text = Val(cboothout.Text) - Val(cboothin.Text)
        bctot = Val(btrueout.Text) * 1000 + Val(ctrueout.Text)
        ' Fix truncates toward zero. btrueout 3 with ctrueout -200 gives 2800, which becomes 2 and
        ' 800. A total of -1200 gives -1 and -200.
        btrueout.Text = Fix(bctot / 1000)
        ctrueout.Text = bctot Mod 1000
        ' Packs and pieces are totalled separately and are not renormalised. bctotal then joins
        ' them, so btotal 5 and ctotal -20 give 4980.
        btotal.Text = Val(bcoinin.Text) - Val(btrueout.Text) + Val(batmin.Text) - Val(batmout.Text) - Val(bmachout.Text) + Val(bnewin.Text) - Val(bnewout.Text) - Val(bfreeout.Text) - Val(bloss.Text)
        ctotal.Text = Val(ccoinin.Text) - Val(ctrueout.Text) + Val(catmin.Text) - Val(catmout.Text) - Val(cmachout.Text) + Val(cnewin.Text) - Val(cnewout.Text) - Val(cfreeout.Text) - Val(closs.Text)
        bctot = Val(btotal.Text) * 1000 + Val(ctotal.Text)
        bctotal.Text = bctot

    End Sub

    ''' <summary>
    ''' Builds a command on the current RfConn and adds each value, converted to a string, as a
    ''' positional "?" parameter. The caller must pass values in the same order as the placeholders
    ''' in text.
    ''' </summary>
    Private Function NewRfCommand(ByVal text As String, ByVal ParamArray values() As Object) As OdbcCommand
        Dim cmd As New OdbcCommand(text, RfConn)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", Convert.ToString(v))
        Next
        Return cmd
    End Function

End Class
