' Builds and upgrades the program's MySQL tables over ODBC, with one button handler per task.
' building_Load copies the connection string into RFreaderStr, and every button handler then opens
' its own connection with it. Each handler runs a fixed series of DROP, CREATE, ALTER, INSERT or
' DELETE statements one at a time through RFConnCom, closes the connection and shows "done" when
' it reaches the end. Button1, Button3 and Button5 drop and recreate tables, so those tables lose
' their rows. Button2 and Button6 skip failing statements so they can add missing columns, and
' Button4 empties tables after a Yes/No prompt. The handlers use each other's tables, so the order
' of clicks decides which statements succeed.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Public Class building
    ''' <summary>
    ''' Shared by every handler. Each button handler assigns a fresh OdbcConnection built from
    ''' RFreaderStr before calling Open, so the instance created here is replaced before any use.
    ''' </summary>
    Dim RfConn As New OdbcConnection
    ''' <summary>
    ''' Replaced by a new command for every statement. Each command is bound to whatever connection
    ''' RfConn holds at that moment.
    ''' </summary>
    Dim RFConnCom As OdbcCommand
    ''' <summary>
    ''' Set once in building_Load. Every handler builds its connection from this value, so it must
    ''' be a working ODBC connection string for a server that accepts the MySQL-style statements
    ''' below.
    ''' </summary>
    Dim RFreaderStr As String
    ''' <summary>
    ''' Holds the text of the statement about to run. Each handler overwrites it just before
    ''' building the next command.
    ''' </summary>
    Dim SQL As String
    Dim NewRow As Boolean
    ''' <summary>
    ''' Receives the answer to the confirmation prompt in Button4_Click.
    ''' </summary>
    Dim Result As MsgBoxResult
    Dim rs As OdbcDataReader
    Private Sub building_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The string is copied only here, so a later change to tnmenu.RFreader_Str does not reach
        ' this form until the form loads again.
        RFreaderStr = tnmenu.RFreader_Str
    End Sub
    ''' <summary>
    ''' Rebuilds machcurr, system, atmcash and money from scratch, losing their rows. It then adds
    ''' bi1range to coinin, coinout and money, and adds twelve bd1m columns to machcurr. Open sits
    ''' outside the Try, so a failed Open raises before any statement runs. A later failure leaves
    ''' the handler after Finally closes the connection, and "done" is not shown.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try
        ' Dropping first makes the CREATE ... IF NOT EXISTS that follows build exactly the
        ' definition written here. Without the drop, an existing table with other columns would be
        ' kept as it is.
        SQL = "drop table if exists machcurr"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists machcurr (dataser int not null auto_increment,machno char(6) default '',machine char(50) default '',qty int(8) default '0',machid char(11) default '',machfl char(3) default 'A',machser char(3) default '',unpri double(5,2) default '5.0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' The table was just recreated, so neither index name exists yet and these CREATE INDEX
        ' statements cannot collide. One index covers machid alone; the other is a composite on
        ' machno and machser.
        SQL = "create index machid on machcurr (machid)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index machno on machcurr (machno,machser)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "drop table if exists system"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists system (dataser int not null auto_increment,tncomport int(3)  default '1',polltime int(3)  default '1',comport int(3)  default '2',ticksave int(4)  default '2000',brano char(5) default '',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' Seeds exactly one row. Only tncomport is given, so every other column takes its default:
        ' polltime 1, comport 2, ticksave 2000 and an empty brano.
        SQL = "insert into system (tncomport) values ('1')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "drop table if exists atmcash"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' This definition already includes machid, machfl and machser. The matching ALTERs in
        ' Button2_Click therefore fail and are skipped on a table built here, and Button6_Click's
        ' CREATE ... IF NOT EXISTS leaves it unchanged.
        SQL = "create table if not exists atmcash (dataser int not null auto_increment,vdate char(10)  default '',vtime  char(19) default '2012-07-01 11:11:11',overtime  char(19) default '',machno char(6) default '',machine char(50) default '',money int(8) default '0',userid char(50) default '',machid char(11) default '',machfl char(3) default 'A',machser char(3) default '',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' The index name vdate is reused on money, coinin, coinout, transfercoin and coinsave.
        ' MySQL scopes index names to their table, so these do not clash.
        SQL = "create index vdate on atmcash (vdate)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "drop table if exists money"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' money is created here without bi1range. The ALTER further down adds that column, so it
        ' always ends up as the last column of this table.
        SQL = "create table if not exists money (dataser int not null auto_increment,kindcoin char(1)  default '',vdate char(10)  default '',vtime  char(19) default '2012-07-01 11:11:11',overtime  char(19) default '',machno char(6) default '',machine char(50) default '',begmeter int(8) default '0',endmeter int(8) default '0',coinqty int(8) default '0',userid char(50) default '',machid char(11) default '',machfl char(3) default 'A',machser char(3) default '',unpri double(5,2) default '5.0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index vdate on money (kindcoin,vdate)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' These ALTERs run with no error handling. If coinin or coinout is missing, or already has
        ' bi1range, an OdbcException ends the handler here; the connection is still closed.
        ' coinin and coinout come from Button3, so that must run first, and this handler only once
        ' after each rebuild of them. money was recreated just above, so its column is always new.
        Dim BY1 As Boolean = True
        If BY1 = True Then
            SQL = "alter table coinin add bi1range char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table coinout add bi1range char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table money add bi1range char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        BY1 = True
        ' Adds twelve char(4) columns, bd1m1 through bd1m12, each defaulting to empty, to the
        ' machcurr recreated above. Because that table is new, none of these columns can already
        ' exist.
        If BY1 = True Then
            SQL = "alter table machcurr add bd1m1 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m2 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m3 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m4 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m5 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m6 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m7 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m8 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m9 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m10 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m11 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
            SQL = "alter table machcurr add bd1m12 char(4) default ''"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        End If
        Finally
            ' Runs on success and on failure, so once Open has succeeded the connection is always
            ' closed before the handler exits.
            RfConn.Close()
        End Try

        ' Reached only when every statement succeeded, because an exception leaves the handler
        ' before this line.
        MsgBox("done")
    End Sub
    ''' <summary>
    ''' Upgrades an existing database in place. It recreates machcurr and atmno, then adds bi1range,
    ''' machid, machfl, machser, unpri and bd1m1 to bd1m12 to whichever of coinin, coinout, money,
    ''' atmcash and machcurr lack them. It can be clicked again on a database in any state, but each
    ''' run empties machcurr and atmno by recreating them.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Builds today's date as yyyy-MM-dd. Str puts a leading space before a positive number and
        ' Trim removes it. Right("00" & n, 2) then pads to two digits: month 7 becomes "007" and
        ' then "07", and month 12 becomes "0012" and then "12".
        Dim ndate As String = Trim(Str(Year(Today))) + "-" + Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) + "-" + Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)


        ' Every failing statement below is skipped and the next one runs. ALTERs that add a column
        ' the table already has, or that target a table not yet created, therefore do not stop the
        ' upgrade. If Open fails, nothing runs and the error is shown instead of "done".
        On Error Resume Next
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        If RfConn.State <> ConnectionState.Open Then
            MsgBox(Err.Description)
            Exit Sub
        End If

        ' machcurr is dropped and recreated just as in Button1_Click, so its rows are lost on
        ' every run of this handler.
        SQL = "drop table if exists machcurr"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists machcurr (dataser int not null auto_increment,machno char(6) default '',machine char(50) default '',qty int(8) default '0',machid char(11) default '',machfl char(3) default 'A',machser char(3) default '',unpri double(5,2) default '5.0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index machid on machcurr (machid)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index machno on machcurr (machno,machser)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' coinin and coinout as built by Button3_Click have no bi1range, so these two ALTERs add
        ' it there. If Button1_Click already added it, MySQL rejects the duplicate column and the
        ' statement is skipped.
        SQL = "alter table coinin add bi1range char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinout add bi1range char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table money add bi1range char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' money, coinin, coinout and atmcash as created by Button1_Click and Button3_Click already
        ' carry machid, machfl and machser. These statements therefore only add columns to tables
        ' that were created without them.
        SQL = "alter table money add machid char(11) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table money add machfl char(3) default 'A'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table money add machser char(3) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinin add machid char(11) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinin add machfl char(3) default 'A'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinin add machser char(3) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinout add machid char(11) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinout add machfl char(3) default 'A'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinout add machser char(3) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table atmcash add machid char(11) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table atmcash add machfl char(3) default 'A'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table atmcash add machser char(3) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' After a successful rebuild above, machcurr already has unpri, so this ALTER fails and is
        ' skipped. The three that follow succeed only on tables that lack unpri.
        SQL = "alter table machcurr add unpri double(5,2) default '5.0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table money add unpri double(5,2) default '5.0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinin add unpri double(5,2) default '5.0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table coinout add unpri double(5,2) default '5.0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' machcurr was recreated above without any bd1m columns, so on a normal run all twelve
        ' statements succeed and add them.
        SQL = "alter table machcurr add bd1m1 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m2 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m3 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m4 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m5 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m6 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m7 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m8 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m9 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m10 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m11 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table machcurr add bd1m12 char(4) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' atmno is dropped and reseeded on every run. When all statements succeed, it ends up with
        ' exactly the seven rows below, atmno '01' through '07', and any rows added since the last
        ' run are gone.
        SQL = "drop table if exists atmno"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists atmno (dataser int not null auto_increment,atmno char(6) default '',atmname char(50) default '',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "insert into atmno (atmno,atmname) values ('01','訪客')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "insert into atmno (atmno,atmname) values ('02','員工')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "insert into atmno (atmno,atmname) values ('03','長官')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "insert into atmno (atmno,atmname) values ('04','公關')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "insert into atmno (atmno,atmname) values ('05','櫃台')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "insert into atmno (atmno,atmname) values ('06','活動促銷')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "insert into atmno (atmno,atmname) values ('07','測試機台')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' Failures have been skipped along the way, so reaching Close and "done" only means the
        ' sequence ran to the end, not that each statement worked.
        RfConn.Close()

        MsgBox("done")
    End Sub

    ''' <summary>
    ''' Recreates coinin, coinout, transfercoin, userid and coinsave, deleting all their rows, and
    ''' seeds userid with a supervisor account. Nothing is caught, so the first failing statement
    ''' raises out of the handler and skips the rest, the Close and the message. coinin and coinout
    ''' are created without bi1range, which Button1_Click or Button2_Click add afterwards.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()

        SQL = "drop table if exists coinin"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' coinin and coinout share one definition. kindno defaults to '1' and leads their index,
        ' so rows written without a kindno are indexed under '1'.
        SQL = "create table if not exists coinin (dataser int not null auto_increment,kindcoin char(1)  default '',kindno char(1)  default '1',vdate char(10)  default '',vtime  char(19) default '2012-07-01 11:11:11',overtime  char(19) default '',machno char(6) default '',machine char(50) default '',userid char(50) default '',booth char(8) default '',coinqty int(8) default '0',coinbox int(8) default '0',machid char(11) default '',machfl char(3) default 'A',machser char(3) default '',unpri double(5,2) default '5.0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index vdate on coinin (kindno,kindcoin,vdate)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "drop table if exists coinout"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists coinout (dataser int not null auto_increment,kindcoin char(1)  default '',kindno char(1)  default '1',vdate char(10)  default '',vtime  char(19) default '2012-07-01 11:11:11',overtime  char(19) default '',machno char(6) default '',machine char(50) default '',userid char(50) default '',booth char(8) default '',coinqty int(8) default '0',coinbox int(8) default '0',machid char(11) default '',machfl char(3) default 'A',machser char(3) default '',unpri double(5,2) default '5.0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index vdate on coinout (kindno,kindcoin,vdate)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "drop table if exists transfercoin"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' This definition already includes bnewout through closs. The ALTERs for those columns in
        ' Button6_Click therefore fail and are skipped on a table created here.
        SQL = "create table if not exists transfercoin (dataser int not null auto_increment,kindcoin char(1)  default '',vdate char(10)  default '',overtime  char(19) default '',bcoinin int(8) default '0',ccoinin int(8) default '0',bboothin int(8) default '0',cboothin int(8) default '0',batmin int(8) default '0',catmin int(8) default '0',bmachin int(8) default '0',cmachin int(8) default '0',bboothout int(8) default '0',cboothout int(8) default '0',batmout int(8) default '0',catmout int(8) default '0',bmachout int(8) default '0',cmachout int(8) default '0',btrueout int(8) default '0',ctrueout int(8) default '0',bnewout int(8) default '0',cnewout  int(8) default '0',bnewin int(8) default '0',cnewin  int(8) default '0',bfreeout int(8) default '0',cfreeout  int(8) default '0',bloss int(8) default '0',closs int(8) default '0',btotal int(8) default '0',ctotal int(8) default '0',userid char(50) default '',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index vdate on transfercoin (kindcoin,vdate,overtime)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "drop table if exists userid"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' lv01 to lv21 default to 1 and opertor defaults to 'USER'. A row inserted with only name
        ' and userid gets those values, while the supervisor row below overrides opertor.
        SQL = "create table if not exists userid (dataser int(11) NOT NULL AUTO_INCREMENT,name char(50) default '',userid char(50) default '',code char(20) default '',date date default '2004-06-01',opertor char(20) default 'USER',qty int(4) default '0',bonus int(6) default '0',lv01 int(1) default '1',lv02 int(1) default '1',lv03 int(1) default '1',lv04 int(1) default '1',lv05 int(1) default '1',lv06 int(1) default '1',lv07 int(1) default '1',lv08 int(1) default '1',lv09 int(1) default '1',lv10 int(1) default '1',lv11 int(1) default '1',lv12 int(1) default '1',lv13 int(1) default '1',lv14 int(1) default '1',lv15 int(1) default '1',lv16 int(1) default '1',lv17 int(1) default '1',lv18 int(1) default '1',lv19 int(1) default '1',lv20 int(1) default '1',lv21 int(1) default '1',PRIMARY KEY (dataser)) ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index id on userid (userid)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' The ? is a positional ODBC placeholder. OdbcCommand ignores the name "@code" and binds
        ' parameters in the order they are added, so the single value from
        ' My.Settings.SupervisorCode fills the only ?.
        SQL = "insert into userid (name,userid,code,opertor) values ('supervisor','supervisor',?,'supervisor')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.Parameters.AddWithValue("@code", My.Settings.SupervisorCode)
        RFConnCom.ExecuteNonQuery()

        SQL = "drop table if exists coinsave"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' tdate is char(6), narrower than the char(10) vdate columns in the other tables. Its
        ' index on kindcoin and tdate is still named vdate, like the others.
        SQL = "create table if not exists coinsave (dataser int not null auto_increment,kindcoin char(1)  default '',tdate char(6)  default '',userid char(50) default '',coinqty int(8) default '0',coinbox int(8) default '0',ban char(1) default '',atmturnover int(8) default '0',rqty int(8) default '0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index vdate on coinsave (kindcoin,tdate)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()


        RfConn.Close()
        MsgBox("done")
    End Sub


    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Empties nine tables after confirmation but keeps their structure. A DELETE with no WHERE
    ''' removes every row of its table.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As System.EventArgs) Handles Button4.Click

        ' YesNo with DefaultButton2 makes No the default button, so pressing Enter cancels the
        ' deletion.
        Result = MsgBox("是否清除資料?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        ' The box offers only Yes and No, so every answer other than No goes on to the deletes.
        If Result = MsgBoxResult.No Then
            Exit Sub
        End If

        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        Try

        ' No transaction is opened, so each DELETE takes effect on its own. If a table is missing,
        ' the exception stops the handler with the earlier tables already emptied and the later
        ' ones untouched. Finally still closes the connection, and "done" is not shown.
        SQL = "delete from checkbill"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "delete from coinin"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "delete from coinout"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "delete from coinsave"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "delete from dailytransfer"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "delete from money"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "delete from transfercoin"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "delete from machine"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "delete from machcurr"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        Finally
            RfConn.Close()
        End Try
        MsgBox("done")

    End Sub

    ''' <summary>
    ''' Recreates meterlist, pcbno, setdata, pcbcounter, machtopic and machine, dropping their rows.
    ''' It seeds pcbno with 200 rows and setdata with one. Like Button3_Click it has no error
    ''' handling, so a failure stops it before Close and the message.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As System.EventArgs) Handles Button5.Click
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()

        SQL = "drop table if exists meterlist"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists meterlist (dataser int not null auto_increment,brano char(6) default '',vdate char(10)  default '',vtime  char(19) default '',overtime  char(19) default '',machno char(10) default '',machine char(50) default '',machser char(6) default '',line1 int(8) default '0',line2 int(8) default '0',line3 int(8) default '0',line4 int(8) default '0',line5 int(8) default '0',line6 int(8) default '0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "create index vtime on meterlist (vtime,machno,machser)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "drop table if exists pcbno"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists pcbno (dataser int not null auto_increment,hubno char(2) default '1',pcbno char(5) default '1',prevtime char(19) default '',vtime char(19) default '',useok int(1) default '0',curstock int(8) default '0',addstock int(8) default '0',counter1 int(8) default '0',counter2 int(8) default '0',counter3 int(8) default '0',counter4 int(8) default '0',counter5 int(8) default '0',precounter1 int(8) default '0',precounter2 int(8) default '0',precounter3 int(8) default '0',precounter4 int(8) default '0',precounter5 int(8) default '0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "create index pcbno on pcbno (pcbno)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' Writes pcbno '1' through '200' under hubno '1' with useok '0'. i is concatenated into
        ' the text, so i = 7 gives values ('1','7','0'). Each insert is a separate command, which
        ' makes 200 round trips.
        For i = 1 To 200
            SQL = "insert into pcbno (hubno,pcbno,useok) values ('1','" & i & "','0')"
            RFConnCom = New OdbcCommand(SQL, RfConn)
            RFConnCom.ExecuteNonQuery()
        Next

        SQL = "drop table if exists setdata"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists setdata (dataser int not null auto_increment,brano char(6) default '328',comport int(2)  default '4',polltime int(3) default '1',ticksave int(8) default '1000',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' Seeds one row. Only comport is given, so brano '328', polltime 1 and ticksave 1000 come
        ' from the column defaults.
        SQL = "insert into setdata (comport) values ('4')"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "drop table if exists pcbcounter"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' Has the same counter and precounter columns as pcbno but carries mark instead of useok,
        ' curstock and addstock. No rows are seeded.
        SQL = "create table if not exists pcbcounter (dataser int not null auto_increment,hubno char(2) default '1',pcbno char(5) default '1',prevtime char(19) default '',vtime char(19) default '',mark char(1) default '',counter1 int(8) default '0',counter2 int(8) default '0',counter3 int(8) default '0',counter4 int(8) default '0',counter5 int(8) default '0',precounter1 int(8) default '0',precounter2 int(8) default '0',precounter3 int(8) default '0',precounter4 int(8) default '0',precounter5 int(8) default '0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "create index pcbno on pcbcounter (pcbno)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        'check machtopic
        SQL = "drop table if exists machtopic"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists machtopic (dataser int not null auto_increment,machno char(10) default '',machine char(50) default '',machser char(6) default '',pcbno char(5) default '',line1 int(8) default '0',line2 int(8) default '0',line3 int(8) default '0',line4 int(8) default '0',line5 int(8) default '0',line6 int(8) default '0',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index machno on machtopic (machno,machser)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' machine is also one of the tables Button4_Click empties. Recreating it here drops its
        ' rows as well.
        SQL = "drop table if exists machine"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create table if not exists machine (dataser int not null auto_increment,machno char(10) default '',machine char(50) default '',qty int(6) default '1',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        SQL = "create index machno on machine (machno)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()


        RfConn.Close()
        MsgBox("done")
    End Sub

    ''' <summary>
    ''' Adds six columns to system, creates atmcash only if it is absent, and adds eight columns to
    ''' transfercoin. On a system table built by Button1_Click, brano already exists, so that ALTER
    ''' is skipped and the other five are added.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click


        ' Each failing statement is skipped and the next one runs, so rerunning only adds the
        ' columns still missing; once the connection opens, "done" appears whether or not any
        ' statement succeeded.
        On Error Resume Next
        RfConn = New OdbcConnection(RFreaderStr)
        RfConn.Open()
        If RfConn.State <> ConnectionState.Open Then
            MsgBox(Err.Description)
            Exit Sub
        End If

        SQL = "alter table system add gcoinqty int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table system add gcoinbox int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table system add coinqty int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table system add coinbox int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        ' Unlike the double(5,2) unpri columns in the other tables, this one is double(10,3), so
        ' values here keep three decimals.
        SQL = "alter table system add unpri double(10,3) default '5'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table system add brano char(5) default ''"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' IF NOT EXISTS leaves an existing atmcash untouched, such as the fuller one from
        ' Button1_Click. In that case the CREATE INDEX that follows fails on the existing vdate
        ' index and is skipped.
        SQL = "create table if not exists atmcash (dataser int not null auto_increment,vdate char(10)  default '',vtime  char(19) default '2012-07-01 11:11:11',overtime  char(19) default '',machno char(6) default '',machine char(50) default '',money int(8) default '0',userid char(50) default '',primary key(dataser))ENGINE=MyISAM DEFAULT CHARSET=utf8 "
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "create index vdate on atmcash (vdate)"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()

        ' transfercoin as built by Button3_Click already has all eight of these columns, so every
        ' ALTER here fails and is skipped on such a table. They add columns only to a transfercoin
        ' created without them.
        SQL = "alter table transfercoin add bnewout int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table transfercoin add cnewout  int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table transfercoin add bnewin int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table transfercoin add cnewin  int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table transfercoin add bfreeout int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table transfercoin add cfreeout  int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table transfercoin add bloss int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()
        SQL = "alter table transfercoin add closs int(8) default '0'"
        RFConnCom = New OdbcCommand(SQL, RfConn)
        RFConnCom.ExecuteNonQuery()


        RfConn.Close()
        MsgBox("done")

    End Sub
End Class
