' Main menu form. On load it refuses to run a second copy of the program and makes sure a local
' Access file has a `system` table. It then updates the ODBC `rfreader` database in place by
' adding missing columns, tables, indexes and `atmno` rows. It reads language, day-switch time,
' floor and intranet server settings from the first `system` row, caches `machcurr` into
' `Mach_NO`, and localizes the captions. Most buttons store a code in the public `Key_Index` and
' then show `Wordback`; a few open other forms, two of them behind a password prompt. The form can
' be closed only through the exit button, which sets `vbQUITE` before closing and ending the
' process.
Imports System.IO
Imports System.Data.Odbc
Imports System.Globalization
Imports System.Threading
Imports System.Resources
Imports System.Data.OleDb


''' <summary>
''' Public fields are shared state that load fills in. Private connection, command and reader fields
''' are reused one after another, so each reader must be closed before the next command runs on the
''' same connection.
''' </summary>
Public Class tnmenu
    ''' <summary>
    ''' Reset to 0 on every load.
    ''' </summary>
    Public Edit_OK As Integer
    Public MDB_Str As String
    Public WinGift_Str As String
    Public RFreader_Str As String
    ''' <summary>
    ''' Each button handler overwrites this just before showing `Wordback`, so it holds the code of
    ''' the most recently pressed button; 0 until the first press.
    ''' </summary>
    Public Key_Index As Integer
    Public EL As Integer
    ''' <summary>
    ''' Machine table with 100001 rows × 6 columns, filled from `machcurr` ordered by `machno` then
    ''' `machser`. Columns 0–5 hold `machno`, `machine`, `machid`, `machser`, `machfl` and `unpri`.
    ''' Only rows 0 through `TotalLines` − 1 hold data from the current load.
    ''' </summary>
    Public Mach_NO(100000, 5) As String
    Public Edit_USER As String
    Public INtraNet_Str As String
    Public INtraNet2_Str As String
    ''' <summary>
    ''' Trimmed `machfl` value from the `system` row; it appears in the window title.
    ''' </summary>
    Public MACH_FL As String
    ''' <summary>
    ''' Time of day as "HH:MM:SS". It defaults to "10:00:00" and, when a `system` row exists, is
    ''' built from the five-character `transtime` plus ":00", so "10:30" becomes "10:30:00".
    ''' </summary>
    Public Trans_Time As String
    ''' <summary>
    ''' Read from the `system` column `timehl`; the column is added with default 0.
    ''' </summary>
    Public Time_HL As Integer
    Public New_Table As Boolean
    Public Pcoin_Str As String
    ''' <summary>
    ''' Language code: "T", "E" or "C". `showNewmwnu` turns any other value, including the unset
    ''' value when no `system` row exists, into "T".
    ''' </summary>
    Public Lang_X As String
    ''' <summary>
    ''' Assigned only in the "E" branch of `showNewmwnu`, which is the only place `Clearall` is
    ''' called.
    ''' </summary>
    Public vbFP As Font
    Public vbHead As Font
    ''' <summary>
    ''' Resource reader for base name "RENVODOR.tnmenu" in this assembly; `showNewmwnu` creates it.
    ''' </summary>
    Private RM As ResourceManager
    Private CI As CultureInfo
    ''' <summary>
    ''' "HH:MM:SS" and "YYYY-MM-DD" stamps taken once in load. `LogDay` becomes the default of the
    ''' `usetime` column if that column has to be added.
    ''' </summary>
    Private LogTime As String
    Private LogDay As String
    ''' <summary>
    ''' Close gate checked by `FormClosing`; only the exit button sets it to True.
    ''' </summary>
    Private vbQUITE As Boolean
    Private Result As MsgBoxResult
    Private FunConn As New OdbcConnection
    Private FunConnCom As OdbcCommand
    Private rs As OdbcDataReader
    Private SQL As String
    Private TotalLines As Integer
    ''' <summary>
    ''' Column-check flag: set to 1 ("missing") before each scan, set to 0 when the item is found,
    ''' and the item is created only if the flag is still 1. The local-file probe sets it the same
    ''' way.
    ''' </summary>
    Private addok As Integer
    Private FunCardCon As New OdbcConnection
    Private FunCardConCom As OdbcCommand
    Private FunCardRs As OdbcDataReader
    Private MDBConn As New OleDbConnection
    Private MDBCom As OleDbCommand
    Private Mrs As OleDbDataReader
    Private SQL2Conn As New OdbcConnection
    Private SQL2ConnCom As OdbcCommand
    Private INtranet2Str As String
    Private SQLConn As New OdbcConnection
    Private SQLConnCom As OdbcCommand
    Private INtranetStr As String
    Private rs1 As OdbcDataReader
    Private RfConn As New OdbcConnection
    Private RFConnCom As OdbcCommand
    Private RFreaderStr As String
    ''' <summary>
    ''' Runs on every activation. If another process with this process name exists, it asks the form
    ''' to close, then gives focus to the version label.
    ''' </summary>
    Private Sub tnmenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' `GetProcessesByName` includes the current process, so a `UBound` above 0 means at least
        ' two matching processes.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            Me.Close()
        End If
        vername.Focus()
    End Sub
    ''' <summary>
    ''' Gives the container and each of its direct children the `vbFP` font. Deeper controls change
    ''' only if they inherit the font from their parent, which WinForms does when a control has no
    ''' font of its own.
    ''' </summary>
    Sub Clearall(ByVal px As Control)
        Dim Index As Integer = 0
        Dim Child As Object
        px.Font = vbFP
        ' `Index` moves in step with the `For Each`, so `px.Controls(Index)` visits each direct
        ' child exactly once in collection order.
        For Each Child In px.Controls
            px.Controls(Index).Font = vbFP
            Index = Index + 1
        Next
    End Sub
    ''' <summary>
    ''' Picks a culture from `Lang_X` and, except for "C", reloads the captions of
    ''' `Button1`–`Button40`, `exButton` and `GroupBox1`–`GroupBox10` from resources. Load calls it
    ''' only after `Lang_X` has been read from the database, and before the simplified-Chinese pass,
    ''' which works on the captions in their state at that point.
    ''' </summary>
    Private Sub showNewmwnu()
        RM = New ResourceManager("RENVODOR.tnmenu", System.Reflection.Assembly.GetExecutingAssembly)
        Select Case Lang_X
            Case "T"
                CI = New CultureInfo("zh-TW")
            Case "E"
                CI = New CultureInfo("en")
                ' The English layout uses bold 9-point Arial on `GroupBox1`–`GroupBox10` and their
                ' direct children; the other languages keep their designer fonts.
                vbFP = New Font("Arial", 9, FontStyle.Bold)
                vbHead = New Font("Arial", 9, FontStyle.Bold)
                Clearall(GroupBox1)
                Clearall(GroupBox2)
                Clearall(GroupBox3)
                Clearall(GroupBox4)
                Clearall(GroupBox5)
                Clearall(GroupBox6)
                Clearall(GroupBox7)
                Clearall(GroupBox8)
                Clearall(GroupBox9)
                Clearall(GroupBox10)
            ' "C" sets no culture and loads no resource strings; its captions are converted to
            ' simplified characters at the end of load instead.
            Case "C"
            ' Any unrecognised code, for example an empty or lower-case-free "X", is rewritten to
            ' "T", so later code that compares `Lang_X` sees "T".
            Case Else
                Lang_X = "T"
                CI = New CultureInfo("zh-TW")
        End Select
        If Lang_X <> "C" Then
            ' `GetString` without a culture argument uses the thread's `CurrentUICulture`, so this
            ' assignment must come before the lookups for the chosen language to take effect.
            Thread.CurrentThread.CurrentUICulture = CI
            Button1.Text = RM.GetString("Button1.Text")
            Button2.Text = RM.GetString("Button2.Text")
            Button3.Text = RM.GetString("Button3.Text")
            Button4.Text = RM.GetString("Button4.Text")
            Button5.Text = RM.GetString("Button5.Text")
            Button6.Text = RM.GetString("Button6.Text")
            Button7.Text = RM.GetString("Button7.Text")
            Button8.Text = RM.GetString("Button8.Text")
            Button9.Text = RM.GetString("Button9.Text")
            Button10.Text = RM.GetString("Button10.Text")
            Button11.Text = RM.GetString("Button11.Text")
            Button12.Text = RM.GetString("Button12.Text")
            Button13.Text = RM.GetString("Button13.Text")
            Button14.Text = RM.GetString("Button14.Text")
            Button15.Text = RM.GetString("Button15.Text")
            Button16.Text = RM.GetString("Button16.Text")
            Button17.Text = RM.GetString("Button17.Text")
            Button18.Text = RM.GetString("Button18.Text")
            Button19.Text = RM.GetString("Button19.Text")
            Button20.Text = RM.GetString("Button20.Text")
            Button21.Text = RM.GetString("Button21.Text")
            Button22.Text = RM.GetString("Button22.Text")
            Button23.Text = RM.GetString("Button23.Text")
            Button24.Text = RM.GetString("Button24.Text")
            Button25.Text = RM.GetString("Button25.Text")
            Button26.Text = RM.GetString("Button26.Text")
            Button27.Text = RM.GetString("Button27.Text")
            Button28.Text = RM.GetString("Button28.Text")
            Button29.Text = RM.GetString("Button29.Text")
            Button30.Text = RM.GetString("Button30.Text")
            Button31.Text = RM.GetString("Button31.Text")
            Button32.Text = RM.GetString("Button32.Text")
            Button33.Text = RM.GetString("Button33.Text")
            Button34.Text = RM.GetString("Button34.Text")
            Button35.Text = RM.GetString("Button35.Text")
            Button36.Text = RM.GetString("Button36.Text")
            Button37.Text = RM.GetString("Button37.Text")
            Button38.Text = RM.GetString("Button38.Text")
            Button39.Text = RM.GetString("Button39.Text")
            Button40.Text = RM.GetString("Button40.Text")
            exButton.Text = RM.GetString("exButton.Text")
            GroupBox1.Text = RM.GetString("GroupBox1.Text")
            GroupBox2.Text = RM.GetString("GroupBox2.Text")
            GroupBox3.Text = RM.GetString("GroupBox3.Text")
            GroupBox4.Text = RM.GetString("GroupBox4.Text")
            GroupBox5.Text = RM.GetString("GroupBox5.Text")
            GroupBox6.Text = RM.GetString("GroupBox6.Text")
            GroupBox7.Text = RM.GetString("GroupBox7.Text")
            GroupBox8.Text = RM.GetString("GroupBox8.Text")
            GroupBox9.Text = RM.GetString("GroupBox9.Text")
            GroupBox10.Text = RM.GetString("GroupBox10.Text")
        End If
    End Sub

    ''' <summary>
    ''' Cancels every close request while `vbQUITE` is False, so the window's close box and keyboard
    ''' shortcuts do nothing; only the exit button's Yes path lets the close through.
    ''' </summary>
    Private Sub tnmenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If vbQUITE = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Paints each direct child of the container that is a `Button` light blue; nested containers
    ''' are not entered.
    ''' </summary>
    Sub Color_all(ByVal px As Control)
        Dim Index As Integer = 0
        Dim Child As Object
        For Each Child In px.Controls
            If TypeOf px.Controls(Index) Is Button Then
                px.Controls(Index).BackColor = Color.LightBlue
            End If
            Index = Index + 1
        Next
    End Sub

    ''' <summary>
    ''' Start-up sequence. The order matters: the instance check, default values, local Access
    ''' check, OS-based recolouring, schema updates on `rfreader`, reading the `system` row, more
    ''' schema updates, caption localization, the machine cache, and finally simplified-Chinese
    ''' conversion. `rfreader` calls are not wrapped in `Try`, so a failure on that connection
    ''' raises out of `Load`.
    ''' </summary>
    Private Sub tnmenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' `GroupBox6` and `GroupBox11` are hidden whenever the form loads.
        GroupBox6.Visible = False
        If 1 = 1 Then
            GroupBox11.Visible = False
        Else
            GroupBox11.Visible = True
            GroupBox8.Visible = False
            Button28.Visible = False
            Dim Index As Integer = 0
            Dim Child As Object
            For Each Child In Me.Controls
                If TypeOf Me.Controls(Index) Is Button Then

                End If
                If TypeOf Me.Controls(Index) Is GroupBox Then
                    Color_all(Me.Controls(Index))
                End If
                Index = Index + 1
            Next
        End If
        ' Same duplicate-process test as `Activated`. Here `End` follows the close request and
        ' stops the process outright, whatever `FormClosing` decides.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            Me.Close()
            End
        End If
        vbQUITE = False
        New_Table = True
        Edit_OK = 0
        Edit_USER = "USER"
        Key_Index = 0
        ' Jet 4.0 OLE DB connection to `ftp.mdb` in the program's start-up folder.
        MDB_Str = "Data Source=" & Application.StartupPath & "\ftp.mdb;Provider=Microsoft.Jet.OLEDB.4.0;User Id=;Password=;"
        ' The next three are ODBC data source names; of these, only `RFreader_Str` is opened in
        ' this form.
        WinGift_Str = "DSN=WINGIFT"
        RFreader_Str = "DSN=rfreader"
        Pcoin_Str = "DSN=PCOIN"
        vername.Text = "VER." & My.Application.Info.Version.ToString
        ' Zero-pads each part. `Str(9)` gives " 9", `Trim` makes it "9", "00" & "9" is "009", and
        ' `Right(..., 2)` yields "09".
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & _
                ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & _
                ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        ' The year is left as `Str` produces it (trimmed); month and day are padded the same way,
        ' so month 3 becomes "03".
        LogDay = Trim(Str(Year(Today))) & _
                "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & _
                "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        ' Initial intranet connection strings. They are replaced from `misip`, `misid` and `mispw`
        ' when the `system` row is read.
        INtraNet2_Str = "Driver={SQL Server};Server=sys.company.example;DataBase=intranet2;Uid=intramgr;Pwd=YOUR_PASSWORD;"
        INtraNet_Str = "Driver={SQL Server};Server=sys.company.example;DataBase=intranet;Uid=intramgr;Pwd=YOUR_PASSWORD;"
        ' The probe `select` on `system` throws if the table is missing. The `Catch` turns that
        ' into `addok` = 1, which creates the table and one row with `coinport` 6 and an empty
        ' `posno`. `Open` and the create/insert are outside the `Try`.
        If File.Exists(Application.StartupPath & "\ftp.mdb") Then
            MDBConn = New OleDbConnection(MDB_Str)
            MDBConn.Open()
            SQL = "select * from system"
            MDBCom = New OleDbCommand(SQL, MDBConn)
            Try
                Mrs = MDBCom.ExecuteReader
                addok = 0
                Mrs.Close()
            Catch ex As Exception
                addok = 1

            End Try
            If addok = 1 Then
                SQL = "create table system  (coinport integer default 6,posno char default '');"
                MDBCom = New OleDbCommand(SQL, MDBConn)
                MDBCom.ExecuteNonQuery()
                SQL = "insert into system (coinport,posno) values ('6','')"
                MDBCom = New OleDbCommand(SQL, MDBConn)
                MDBCom.ExecuteNonQuery()
            End If
            MDBConn.Close()
        Else
            ' When the file is missing, load shows a message and carries on without the local
            ' table.
            MsgBox("找不到FTP.MDB檔", , "Error")
        End If
        Dim mmm As String
        ' `OSVersion.ToString` has the form "Microsoft Windows NT major.minor…". Any string not
        ' starting with NT 6, such as NT 5.1 or NT 10.0, takes the recolour path.
        mmm = UCase(Environment.OSVersion.ToString)
        If Mid(mmm, 1, 22) <> "MICROSOFT WINDOWS NT 6" Then

            Dim b As Integer
            ' Chooses controls by name prefix, not by type. Controls whose names start with
            ' "GROUPBOX" have their direct children named "BUTTON…" painted light grey with black
            ' text; top-level controls named "BUTTON…" are painted the same way.
            For b = 0 To Me.Controls.Count - 1
                If Mid(UCase(Me.Controls.Item(b).Name), 1, 8) = "GROUPBOX" Then
                    Dim a As Integer
                    For a = 0 To Me.Controls.Item(b).Controls.Count - 1
                        If Mid(UCase(Me.Controls.Item(b).Controls.Item(a).Name), 1, 6) = "BUTTON" Then
                            Me.Controls.Item(b).Controls.Item(a).BackColor = Color.LightGray
                            Me.Controls.Item(b).Controls.Item(a).ForeColor = Color.Black
                        End If
                    Next
                Else
                    If UCase(Microsoft.VisualBasic.Mid(Me.Controls.Item(b).Name, 1, 6)) = "BUTTON" Then
                        Me.Controls.Item(b).BackColor = Color.LightGray
                        Me.Controls.Item(b).ForeColor = Color.Black

                    End If
                End If
            Next
        End If
        Trans_Time = "10:00:00"
        Dim BRANO As String
        BRANO = ""
        ' Opens the `rfreader` DSN; this connection stays open until the machine cache is loaded.
        RFreaderStr = RFreader_Str
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        addok = 1
        ' MySQL `EXPLAIN table` lists one row per column, with the column name in `field`. Each
        ' scan below checks for one column and adds it with an `ALTER` only if it is missing, so
        ' repeated starts leave an updated table unchanged.
        SQL = "explain system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "lang" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table system add lang char(1) default 'T'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "tnbcomport" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table system add tnbcomport int(3) default '0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        ' Created only if absent. Changing this column list affects new databases only, because
        ' existing tables are left untouched.
        SQL = "create table if not exists dailytransfer (dataser int not null auto_increment," & _
              "kindcoin char(1)  default ''," & _
              "vdate char(10)  default ''," & _
              "overtime  char(19) default ''," & _
              "bcoinin int(8) default '0'," & _
              "ccoinin int(8) default '0'," & _
              "bboothin int(8) default '0'," & _
              "cboothin int(8) default '0'," & _
              "batmin int(8) default '0'," & _
              "catmin int(8) default '0'," & _
              "bmachin int(8) default '0'," & _
              "cmachin int(8) default '0'," & _
              "bboothout int(8) default '0'," & _
              "cboothout int(8) default '0'," & _
              "batmout int(8) default '0'," & _
              "catmout int(8) default '0'," & _
              "bmachout int(8) default '0'," & _
              "cmachout int(8) default '0'," & _
              "btrueout int(8) default '0'," & _
              "ctrueout int(8) default '0'," & _
              "bnewout int(8) default '0'," & _
              "cnewout  int(8) default '0'," & _
              "bnewin int(8) default '0'," & _
              "cnewin  int(8) default '0'," & _
              "bfreeout int(8) default '0'," & _
              "cfreeout  int(8) default '0'," & _
              "bloss int(8) default '0'," & _
              "closs int(8) default '0'," & _
              "btotal int(8) default '0'," & _
              "ctotal int(8) default '0'," & _
              "userid char(50) default ''," & _
              "primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' `SHOW INDEX` returns one row per indexed column; the check looks for an index named
        ' `vdate`, which is created on `kindcoin`, `vdate`, `overtime` if absent.
        SQL = "show index from dailytransfer"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        addok = 1
        While rs.Read()
            If rs("key_name") = "vdate" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "create index vdate on dailytransfer (kindcoin,vdate,overtime)"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        ' Same column layout and index rule as `dailytransfer`.
        SQL = "create table if not exists checkbill (dataser int not null auto_increment," & _
              "kindcoin char(1)  default ''," & _
              "vdate char(10)  default ''," & _
              "overtime  char(19) default ''," & _
              "bcoinin int(8) default '0'," & _
              "ccoinin int(8) default '0'," & _
              "bboothin int(8) default '0'," & _
              "cboothin int(8) default '0'," & _
              "batmin int(8) default '0'," & _
              "catmin int(8) default '0'," & _
              "bmachin int(8) default '0'," & _
              "cmachin int(8) default '0'," & _
              "bboothout int(8) default '0'," & _
              "cboothout int(8) default '0'," & _
              "batmout int(8) default '0'," & _
              "catmout int(8) default '0'," & _
              "bmachout int(8) default '0'," & _
              "cmachout int(8) default '0'," & _
              "btrueout int(8) default '0'," & _
              "ctrueout int(8) default '0'," & _
              "bnewout int(8) default '0'," & _
              "cnewout  int(8) default '0'," & _
              "bnewin int(8) default '0'," & _
              "cnewin  int(8) default '0'," & _
              "bfreeout int(8) default '0'," & _
              "cfreeout  int(8) default '0'," & _
              "bloss int(8) default '0'," & _
              "closs int(8) default '0'," & _
              "btotal int(8) default '0'," & _
              "ctotal int(8) default '0'," & _
              "userid char(50) default ''," & _
              "primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "show index from checkbill"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        addok = 1
        While rs.Read()
            If rs("key_name") = "vdate" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "create index vdate on checkbill (kindcoin,vdate,overtime)"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "usetime" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            ' The column default is the `LogDay` of the start that adds it, so it records the day
            ' the schema was upgraded.
            SQL = "alter table system add usetime date default '" & LogDay & "'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "transtime" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            ' `timehl` is added only together with `transtime`, because the check is on
            ' `transtime` alone; a table that already has `transtime` never gets `timehl` from
            ' this code.
            SQL = "alter table system add transtime char(5) default '10:00'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table system add timehl int(1) default '0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "machfl" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table system add machfl char(3) default 'A'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "misip" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            ' The three intranet connection columns are added together, gated on the presence of
            ' `misip`.
            SQL = "alter table system add misip char(60) default '192.168.0.103'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table system add misid char(20) default 'intramgr'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table system add mispw char(20) default 'YOUR_PASSWORD'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        ' Only the first row is read. With no row, `Lang_X`, `Trans_Time`, `Time_HL`, `MACH_FL`,
        ' the intranet strings and the window title keep their earlier values.
        SQL = "select * from system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read Then
            Lang_X = UCase(rs("lang"))
            Trans_Time = rs("transtime") & ":00"
            Time_HL = rs("timehl")
            BRANO = rs("brano")
            MACH_FL = Trim(rs("machfl"))
            Me.Text = BRANO & " 代幣進出管理系統(樓層 " & MACH_FL & " ) 營業日切換時間" & Trans_Time
            ' Rebuilds both SQL Server connection strings from the `system` row; they differ only
            ' in database name.
            INtraNet2_Str = "Driver={SQL Server};Server=" & rs("misip") & ";" & "DataBase=intranet2;" & "Uid=" & rs("misid") & ";" & "Pwd=" & rs("mispw") & ";"
            INtraNet_Str = "Driver={SQL Server};Server=" & rs("misip") & ";" & "DataBase=intranet;" & "Uid=" & rs("misid") & ";" & "Pwd=" & rs("mispw") & ";"
        End If
        rs.Close()

        ' Brings `money`, `coinin` and `coinout` up to date with the same column-check pattern;
        ' `money` is checked for `cash`, `posno`, `coinno`, `editok` and `ban` in turn.
        addok = 1
        SQL = "explain money"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "cash" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table money add cash int(1) default '0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain money"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "posno" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table money add posno char(5) default '01'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain money"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "coinno" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table money add coinno char(1) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If

        addok = 1
        SQL = "explain coinin"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "cash" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table coinin add cash int(1) default '0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If

        addok = 1
        SQL = "explain coinin"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "editok" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table coinin add editok int(1) default '0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain coinout"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "editok" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table coinout add editok int(1) default '0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain money"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "editok" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table money add editok int(1) default '0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        addok = 1
        SQL = "explain money"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "ban" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table money add ban int(1) default '0'"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        ' Adds default `atmno` rows. The presence of the first code in each check decides the
        ' insert, so finding 'C' also skips 'D', and finding 'A' also skips 'B'.
        SQL = "Select * from atmno where atmno='C'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read() = False Then
            SQL = "insert into atmno (atmno,atmname) values ('C','兌幣促銷')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "insert into atmno (atmno,atmname) values ('D','代幣交換')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()
        SQL = "Select * from atmno where atmno='F'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read() = False Then
            SQL = "insert into atmno (atmno,atmname) values ('F','寄幣')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()
        SQL = "Select * from atmno where atmno='05'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read() = False Then
            SQL = "insert into atmno (atmno,atmname) values ('05','櫃台')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()
        SQL = "Select * from atmno where atmno='06'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read() = False Then
            SQL = "insert into atmno (atmno,atmname) values ('06','活動促銷')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()
        SQL = "Select * from atmno where atmno='07'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read() = False Then
            SQL = "insert into atmno (atmno,atmname) values ('07','測試機台')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()
        SQL = "Select * from atmno where atmno='A'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read() = False Then
            SQL = "insert into atmno (atmno,atmname) values ('A','其他庫房')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "insert into atmno (atmno,atmname) values ('B','其他樓層')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()
        SQL = "Select * from atmno where atmno='E'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        If rs.Read() = False Then
            SQL = "insert into atmno (atmno,atmname) values ('E','提幣機')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        rs.Close()
        ' `machcurr` gets an `editdate` column before its rows are cached below.
        addok = 1
        SQL = "explain machcurr"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            If rs("field") = "editdate" Then
                addok = 0
            End If
        End While
        rs.Close()
        If addok = 1 Then
            SQL = "alter table machcurr add editdate char(10) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        ' Called here because `Lang_X` is final only after the `system` row has been read.
        showNewmwnu()
        TotalLines = 0
        ' `DoEvents` runs on each row to keep the UI responsive during a long read. `TotalLines`
        ' ends as the row count; a row beyond index 100000 would raise an out-of-range error.
        SQL = "select * from machcurr order by machno,machser"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        rs = RFConnCom.ExecuteReader
        While rs.Read()
            Application.DoEvents()
            Mach_NO(TotalLines, 0) = rs("machno")
            Mach_NO(TotalLines, 1) = rs("machine")
            Mach_NO(TotalLines, 2) = rs("machid")
            Mach_NO(TotalLines, 3) = rs("machser")
            Mach_NO(TotalLines, 4) = rs("machfl")
            Mach_NO(TotalLines, 5) = rs("unpri")
            TotalLines = TotalLines + 1

        End While
        rs.Close()
        ' Every read from `rfreader` in this form happens before this point.
        RfConn.Close()
        ' For "C", converts the title and the text of top-level labels and buttons to simplified
        ' characters using LCID 2052 (Chinese, PRC). Group boxes and panels are passed to
        ' `rfpcb_lib.exChangSimpLe`.
        If Lang_X = "C" Then
            Dim J As Integer
            J = 0
            Me.Text = StrConv(Me.Text, VbStrConv.SimplifiedChinese, 2052)
            Dim Child As Object
            For Each Child In Me.Controls
                If TypeOf Me.Controls(J) Is Label Then Me.Controls(J).Text = StrConv(Me.Controls(J).Text, VbStrConv.SimplifiedChinese, 2052)
                If TypeOf Me.Controls(J) Is Button Then Me.Controls(J).Text = StrConv(Me.Controls(J).Text, VbStrConv.SimplifiedChinese, 2052)
                If TypeOf Me.Controls(J) Is GroupBox Then rfpcb_lib.exChangSimpLe(Me.Controls(J))
                If TypeOf Me.Controls(J) Is Panel Then rfpcb_lib.exChangSimpLe(Me.Controls(J))
                J = J + 1
            Next
        End If
    End Sub


    ''' <summary>
    ''' Pattern for most menu buttons: store a numeric code in `Key_Index`, then show `Wordback`.
    ''' Several codes are shared, for example 1 by `Button13` and `Button26`, and 6 by `Button15`
    ''' and `Button23`.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Key_Index = 2
        Wordback.Show()
    End Sub
    ''' <summary>
    ''' Exit button (`exButton`, despite the handler's name). `DefaultButton2` makes No the default
    ''' choice. Yes sets `vbQUITE` so `FormClosing` allows the close, then `End` stops the process;
    ''' No leaves the gate closed.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exButton.Click
        Result = MsgBox(GetLanguage.GetLang(Lang_X, "exityesno"), MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, GetLanguage.GetLang(Lang_X, "msgend"))
        If Result = MsgBoxResult.Yes Then
            vbQUITE = True
            Me.Close()
            End
        Else
            vbQUITE = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Key_Index = 11
        Wordback.Show()


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Key_Index = 7
        Wordback.Show()

    End Sub

    ''' <summary>
    ''' Opens `turnover` only when the typed text equals `My.Settings.ScreenPassword`; any other
    ''' input, including Cancel, does nothing.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim password As String
        password = InputBox("password")
        If password = My.Settings.ScreenPassword Then
            turnover.Show()
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Key_Index = 12
        Wordback.Show()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Key_Index = 4
        Wordback.Show()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Key_Index = 9
        Wordback.Show()

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Key_Index = 3
        Wordback.Show()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Key_Index = 8
        Wordback.Show()

    End Sub

    ''' <summary>
    ''' Opens `machout` directly without setting `Key_Index`, so the code from the previous button
    ''' press remains in place.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        machout.Show()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Key_Index = 6
        Wordback.Show()

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Key_Index = 17
        Wordback.Show()

    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Key_Index = 18
        Wordback.Show()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Key_Index = 13
        Wordback.Show()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Key_Index = 14
        Wordback.Show()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Key_Index = 15
        Wordback.Show()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Key_Index = 1
        Wordback.Show()

    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Key_Index = 16
        Wordback.Show()
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Key_Index = 19
        Wordback.Show()
    End Sub

    ''' <summary>
    ''' `Button41` below opens the same `machnobar` form.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        machnobar.Show()
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Key_Index = 10
        Wordback.Show()

    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Key_Index = 6
        Wordback.Show()
    End Sub

    ''' <summary>
    ''' Some codes have two, three or four digits (61, 171, 201, 2001…); they are stored as given.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Key_Index = 61
        Wordback.Show()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        Key_Index = 1
        Wordback.Show()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        Key_Index = 5
        Wordback.Show()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        machineid.Show()
    End Sub

    ''' <summary>
    ''' Same password check as `Button5`, but opens `machmoney`.
    ''' </summary>
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        Dim password As String
        password = InputBox("password")
        If password = My.Settings.ScreenPassword Then
            machmoney.Show()
        End If
    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        Key_Index = 171
        Wordback.Show()
    End Sub

    ''' <summary>
    ''' Wired to `Button4`; `Button4_Click` above handles `exButton`.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Key_Index = 201
        Wordback.Show()
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        Key_Index = 202
        Wordback.Show()
    End Sub

    Private Sub Button32_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        Key_Index = 21
        Wordback.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Key_Index = 2001
        Wordback.Show()
    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        Key_Index = 2002
        Wordback.Show()
    End Sub

    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        Key_Index = 101
        Wordback.Show()
    End Sub

    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        Key_Index = 102
        Wordback.Show()
    End Sub

    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        Key_Index = 151
        Wordback.Show()
    End Sub

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        Key_Index = 172
        Wordback.Show()
    End Sub

    Private Sub Button38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button38.Click
        Key_Index = 2003
        Wordback.Show()
    End Sub

    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button39.Click
        Key_Index = 20
        Wordback.Show()
    End Sub

    ''' <summary>
    ''' Gives code 2004, the highest value any handler in this form writes.
    ''' </summary>
    Private Sub elebutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles elebutton.Click
        Key_Index = 2004
        Wordback.Show()
    End Sub

    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button40.Click
        editlist.Show()
    End Sub

    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        machnobar.Show()
    End Sub

    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button43.Click
        Key_Index = 181
        Wordback.Show()
    End Sub

    ''' <summary>
    ''' Opens `newmachineid` without setting `Key_Index`.
    ''' </summary>
    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click
        newmachineid.Show()
    End Sub
End Class
