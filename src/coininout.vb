' Builds a coin ledger for a chosen date range and coin kind. The load handler fills the start and
' end date boxes with today and takes the culture and connection strings from tnmenu; Button1 then
' rebuilds Grid1 from the RF reader database over ODBC. The opening balance is the previous
' month's coinsave row plus the transfercoin rows of the start month dated before the start day.
' Outflow rows from coinout, inflow rows from coinin and grouped machine-opening subtotals are
' added, sorted by date, and given a running balance in column 5, with boxes and loose coins
' combined as boxes times 1000 plus coins.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.IO.Ports

Public Class coininout

    Dim bDataOut(4) As Byte
    Dim Chksum As Integer
    Dim Buf As String
    Dim i As Integer
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim Branch_ID As String
    'Access資料庫
    Dim MDBConn As New OleDbConnection()
    Dim MDBCom As OleDbCommand
    Dim Mrs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim FL_NO As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    '-----------------------------
    'RFReader資料庫
    Dim Kindno As String
    Dim WinGiftConn As New OdbcConnection()
    Dim WinGiftConnCom As OdbcCommand
    Dim WinGiftStr As String
    Dim rs As OdbcDataReader
    ''' <summary>
    ''' bYYMMDD and eYYMMDD hold the start and end dates as yyyy-mm-dd text; Button1 passes them to
    ''' every query and uses bYYMMDD to split transfers into those before the range and those inside
    ''' it.
    ''' </summary>
    Dim bYYMMDD, eYYMMDD, CHYYMMDD As String
    ''' <summary>
    ''' Replaced by a new connection on each Button1 click; its Open state is the flag that makes a
    ''' click return at once while a previous build is still running.
    ''' </summary>
    Dim RfConn As New OdbcConnection
    Dim RFConnCom As OdbcCommand
    Dim RFreaderStr As String
    Dim COM_Port As String
    ''' <summary>
    ''' Coin kind filter for every query: empty text when scoin is checked, "*" otherwise.
    ''' </summary>
    Dim KindCoin As String
    Dim Kind As String
    Dim KNo As Integer
    Dim NewRow As Boolean
    Dim Result As MsgBoxResult
    Dim RowList As Integer
    Dim SQL2Conn As New OdbcConnection()
    Dim SQL2ConnCom As OdbcCommand
    Dim INtranet2Str As String
    Dim Listcheck As Integer

    Dim SQLConn As New OdbcConnection()
    Dim SQLConnCom As OdbcCommand
    Dim INtranetStr As String
    Dim rs1 As OdbcDataReader
    Dim SQLxConn As New OdbcConnection()
    Dim SQLxConnCom As OdbcCommand
    Dim LUseTime As String

    ''' <summary>
    ''' Only tcol13 and tcol14 are used here, holding one transfer row's net box and loose-coin
    ''' change.
    ''' </summary>
    Dim tcol1, tcol2, tcol3, tcol4, tcol5, tcol6, tcol7, tcol8, tcol9, tcol10, tcol11, tcol12, tcol13, tcol14 As Long
    '資料列印
    Dim PTdata(100000, 20) As String '列印資料陣列
    Dim TotalLines As Integer = 0
    Dim Page As Integer = 0
    Dim Count As Integer = 0
    Dim Lines As Integer = 50 '一頁最大行數

    ''' <summary>
    ''' RM and CI are prepared on load for the selected language; neither is used by Button1.
    ''' </summary>
    Dim RM As Resources.ResourceManager
    Dim CI As Globalization.CultureInfo
    ''佈局宣告
    Dim vbFP As Font   ''佈局變數
    Dim vbHead As Font
    ''' <summary>
    ''' Sets the caption from tnmenu and picks the culture from tnmenu.Lang_X, with "T" and any
    ''' unlisted code giving zh-TW; only "E" creates the Arial fonts.
    ''' </summary>
    Private Sub coininout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = tnmenu.Button36.Text
        RM = New System.Resources.ResourceManager("RENVODOR.coininout", System.Reflection.Assembly.GetExecutingAssembly)

        Select Case tnmenu.Lang_X
            Case "T"
                CI = New System.Globalization.CultureInfo("zh-TW")
            Case "E"
                CI = New System.Globalization.CultureInfo("en")
                vbFP = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
                vbHead = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
            Case "C"
            Case Else
                CI = New System.Globalization.CultureInfo("zh-TW")
        End Select

        ' Sets the kind filter from the radio button once here; Button1 sets it again on each
        ' click, so later changes to scoin are still honoured.
        KindCoin = ""
        If scoin.Checked = True Then
            KindCoin = ""
        Else
            KindCoin = "*"
        End If
        Kindno = "8"

        eyy.Text = Trim(Str(Year(Today)))    'yyyy
        ' Padding with "00" and keeping the rightmost two characters yields two digits: month 3
        ' gives "003" and then "03".
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) 'mm
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)    'dd
        byy.Text = Trim(Str(Year(Today)))    'yyyy
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) 'mm
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)    'dd
        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text

        ' Connection strings come from tnmenu; only RFreaderStr is used by Button1.
        MDBStr = tnmenu.MDB_Str
        WinGiftStr = tnmenu.WinGift_Str
        RFreaderStr = tnmenu.RFreader_Str
    End Sub

    ''' <summary>
    ''' Rebuilds the ledger in four passes over one connection: opening balance, coinout rows,
    ''' ordinary coinin rows, machine-opening subtotals; then it sorts and accumulates. Dates are
    ''' rejected when the padded text does not parse.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        If scoin.Checked = True Then
            KindCoin = ""
            coinkind.Text = scoin.Text
        Else
            KindCoin = "*"
            coinkind.Text = gcoin.Text
        End If


        byy.Text = Trim(byy.Text)    'yyyy
        ' Re-pads what the user typed, so a day entered as "5" becomes "05" and the date text
        ' keeps the form yyyy-mm-dd used by the queries and the row dates.
        bmm.Text = Microsoft.VisualBasic.Right("00" & Trim(bmm.Text), 2) 'mm
        bdd.Text = Microsoft.VisualBasic.Right("00" & Trim(bdd.Text), 2)    'dd
        eyy.Text = Trim(eyy.Text)    'yyyy
        emm.Text = Microsoft.VisualBasic.Right("00" & Trim(emm.Text), 2) 'mm
        edd.Text = Microsoft.VisualBasic.Right("00" & Trim(edd.Text), 2)    'dd

        bYYMMDD = byy.Text & "-" & bmm.Text & "-" & bdd.Text
        eYYMMDD = eyy.Text & "-" & emm.Text & "-" & edd.Text


        If IsDate(bYYMMDD) = False Then
            MsgBox("日期有誤", , "Error")
            Exit Sub
        End If
        If IsDate(eYYMMDD) = False Then
            MsgBox("日期有誤", , "Error")
            Exit Sub
        End If
        If RfConn.State = ConnectionState.Open Then Exit Sub

        ' Cleared before the queries run, because every row added below feeds the running balance
        ' at the end.
        Grid1.Rows.Clear()

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try

        Dim lastyymm As String
        Dim lastmonth As String

        Dim realtotal As Long
        realtotal = 0
        ' One month before the start date, rendered as year plus two-digit month; a start in month
        ' 3 looks up the coinsave row for the same year with "02", and a start in January rolls
        ' back to month 12 of the previous year.
        lastmonth = DateAdd("m", -1, bYYMMDD)
        lastyymm = Trim(Str(Year(lastmonth))) & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(lastmonth))), 2)

        SQL = "select * from coinsave where tdate=? and kindcoin=?"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@tdate", lastyymm)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        Dim realtotal1 As Long
        Dim realtotal2 As Long
        ' With no saved row for that month the opening balance starts at zero.
        If rs.Read = True Then
            realtotal1 = CType(rs.Item("coinbox"), Long)
            realtotal2 = CType(rs.Item("coinqty"), Long)

        Else
            realtotal1 = 0
            realtotal2 = 0
        End If
        rs.Close()
        Dim finaltotal As Long
        ' Boxes count as 1000 coins each, so 3 boxes and 250 loose coins give 3250.
        finaltotal = (realtotal1 * 1000) + realtotal2

        SQL = "select * from transfercoin where  vdate like ? and kindcoin=? order by vdate"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        ' Reads every transfer of the start month; the loop below keeps only those before the
        ' start day.
        RFConnCom.Parameters.AddWithValue("@vdate", byy.Text & "-" & bmm.Text & "%")
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read = True

            ' When the start day is the first, no transfer of the month precedes it, so the first
            ' row ends the loop and TextBox1 keeps the previous day set here instead of a transfer
            ' date.
            If bdd.Text = "01" Then
                TextBox1.Text = Trim(Str(Year(DateAdd("d", -1, CDate(bYYMMDD))))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(DateAdd("d", -1, CDate(bYYMMDD))))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(DateAdd("d", -1, CDate(bYYMMDD))))), 2)
            End If

            ' Transfers dated before the start day are added to the carried stock. The first row
            ' on or after the start day ends the loop; the stock carried so far is the opening
            ' balance.
            If rs.Item("vdate") >= bYYMMDD Then
                Exit Do
            Else
                ' Net box change for the row: the in columns are added and the out, free and loss
                ' columns subtracted; the next line does the same for the loose-coin columns.
                tcol13 = rs.Item("bcoinin") + rs.Item("bboothin") - rs.Item("bboothout") + rs.Item("batmin") - rs.Item("batmout") - rs.Item("bmachout") + rs.Item("bnewin") - rs.Item("bnewout") - rs.Item("bfreeout") - rs.Item("bloss")

                tcol14 = rs.Item("ccoinin") + rs.Item("cboothin") - rs.Item("cboothout") + rs.Item("catmin") - rs.Item("catmout") - rs.Item("cmachout") + rs.Item("cnewin") - rs.Item("cnewout") - rs.Item("cfreeout") - rs.Item("closs")

            End If
            finaltotal = finaltotal + tcol13 * 1000 + tcol14
            ' After the loop TextBox1 shows the date of the last transfer counted into the opening
            ' balance.
            TextBox1.Text = rs.Item("vdate")

        Loop
        rs.Close()
        ' The opening balance is copied here because finaltotal is reused as scratch in the
        ' subtotal pass.
        realtotal = finaltotal
        TextBox2.Text = realtotal
        '----------------------------------------------
        SQL = "select * from coinout where vdate>=? and vdate<=? and  kindcoin=? and (coinbox<>'0' or coinqty<>'0') order by vdate,vtime "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read = True
            Select Case rs.Item("kindno")
                Case "1"
                    Kind = "櫃台領幣"
                Case "2"
                    Kind = "兌幣機補幣"
                Case "3"
                    Kind = "機台借出"
                Case "4"
                    Kind = "售出"
                Case "5"
                    Kind = "公關出"
                Case "6"
                    Kind = "盤差"
                Case "8"
                    Kind = "調出"
                Case Else
                    Kind = ""
            End Select
            LogDay = Trim(Str(Year(rs.Item("vdate")))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(rs.Item("vdate")))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs.Item("vdate")))), 2)
            ' Grid columns are date, machine number and serial, machine, boxes, coins, balance (0
            ' until the final pass), user, time and kind.
            Grid1.Rows.Add(LogDay, rs.Item("machno") & "-" & rs.Item("machser"), rs.Item("machine"), rs.Item("coinbox") * -1, rs.Item("coinqty") * -1, 0, rs.Item("userid"), rs.Item("vtime"), Kind)
        Loop
        rs.Close()
        '-----------------------------------------------
        SQL = "select * from coinin where vdate>=? and vdate<=? and  kindcoin=? and (kindno<>'3' and kindno<>'7') and (coinbox<>'0' or coinqty<>'0') order by vdate,vtime "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read = True
            Select Case rs.Item("kindno")
                Case "1"
                    Kind = "櫃台退幣"
                Case "2"
                    Kind = "兌幣機退幣"
                Case "3"
                    Kind = "機台開箱"
                Case "4"
                    Kind = "買入"
                Case "5"
                    Kind = "公關退"
                Case "6"
                    Kind = "盤盈"
                Case "8"
                    Kind = "調回"
                Case Else
                    Kind = ""
            End Select
            LogDay = Trim(Str(Year(rs.Item("vdate")))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(rs.Item("vdate")))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs.Item("vdate")))), 2)
            Grid1.Rows.Add(LogDay, rs.Item("machno") & "-" & rs.Item("machser"), rs.Item("machine"), rs.Item("coinbox"), rs.Item("coinqty"), 0, rs.Item("userid"), rs.Item("vtime"), Kind)
        Loop
        rs.Close()
        '--------------------------------
        SQL = "select sum(coinbox) coinboxx,sum(coinqty) coinqtyx ,vtime,vdate,kindno,userid from coinin where vdate>=? and vdate<=? and  kindcoin=? and (coinbox>='0' and coinqty>='0') and kindno='3' and cash='0' group by vdate,vtime "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@bdate", bYYMMDD)
        RFConnCom.Parameters.AddWithValue("@edate", eYYMMDD)
        RFConnCom.Parameters.AddWithValue("@kindcoin", KindCoin)
        rs = RFConnCom.ExecuteReader()
        Do While rs.Read = True
            Kind = "開箱"
            LogDay = Trim(Str(Year(rs.Item("vdate")))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(rs.Item("vdate")))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(rs.Item("vdate")))), 2)
            Grid1.Rows.Add(LogDay, "", "開箱小計", rs.Item("coinboxx"), rs.Item("coinqtyx"), 0, rs.Item("userid"), rs.Item("vtime"), Kind)
            ' Moving CurrentCell to the new row lets the lines below address it through
            ' CurrentCell.RowIndex.
            Grid1.CurrentCell = Grid1.Rows(Grid1.Rows.Count - 1).Cells(1)
            finaltotal = (rs.Item("coinboxx") * 1000) + rs.Item("coinqtyx")
            ' Re-splits the batch total so boxes and loose coins share its sign: boxes -1 and
            ' coins 200 give -800, Int(-0.8) is -1, plus 1 gives 0 boxes and -800 coins; boxes 1
            ' and coins 1500 give 2500, so 2 boxes and 500 coins.
            If (finaltotal < 0 And finaltotal Mod 1000 <> 0) Then
                Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = Int((finaltotal) / 1000) + 1
            Else
                Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(3).Value = Int((finaltotal) / 1000)
            End If
            Grid1.Rows(Grid1.CurrentCell.RowIndex).Cells(4).Value = finaltotal Mod 1000

        Loop
        rs.Close()

        ' Column 0 holds yyyy-mm-dd text, so an ascending text sort is also date order across the
        ' three passes.
        Grid1.Sort(Grid1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        For k As Integer = 0 To Grid1.Rows.Count - 1
            ' Each balance is the previous balance plus this row's boxes times 1000 plus its
            ' coins, starting from the opening balance; Val turns a blank cell into 0.
            Grid1.Rows(k).Cells(5).Value = realtotal + Val(Grid1.Rows(k).Cells(3).Value) * 1000 + Val(Grid1.Rows(k).Cells(4).Value)
            realtotal = Grid1.Rows(k).Cells(5).Value
        Next
        Finally
        ' Closing here, even after an error, lets the check at the top accept the next click.
        RfConn.Close()
        End Try


    End Sub


End Class
