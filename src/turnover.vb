' Talks to a board over a serial port. Button3 and Button4 each build a four-byte request in
' bDataOut and record the command letter in Ban. Send_PCB then opens the COM port numbered in
' TextBox3, writes the request and gathers about 200 ms of reply bytes as comma text in rcvdata.
' Ban decides whether that reply is decoded and logged to Grid1 or only shown. Sending blocks a
' second request while TimeDelay pumps messages.
Imports System.Data.OleDb
Public Class turnover
    ''' <summary>
    ''' Request frame: two bytes of 2, the ASCII code of the command letter, then a checksum. Only
    ''' bytes 0 to 3 are written.
    ''' </summary>
    Dim bDataOut(4) As Byte '傳出資料
    Dim Chksum As Integer
    Dim Buf As String
    Dim Eater_NO(4) As Integer
    Dim Ban As String
    Dim senddata As String
    Dim MDBConn As New OleDbConnection()
    Dim MDBCom As OleDbCommand
    Dim rs As OleDbDataReader
    Dim MDBStr As String
    Dim SQL As String
    Dim LogTime As String
    Dim LogDay As String
    Dim Checksum As Long
    Dim myerror As Exception
    Dim PressSTOP As Integer
    Dim TransferMON As Integer
    Dim Sending As Boolean
    Private Sub turnover_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        senddata = ""
        MDBStr = tnmenu.MDB_Str
    End Sub
    ''' <summary>
    ''' Busy-waits DT milliseconds while pumping messages; Button3 and Button4 return at once
    ''' while Sending is set.
    ''' </summary>
    Private Sub TimeDelay(ByVal DT As Long)
        Dim T, T1 As Integer

        T = System.Environment.TickCount
        Do While True
            System.Windows.Forms.Application.DoEvents()
            ' TickCount is a wrapping Int32. A negative difference resets the reference, so a wrap
            ' restarts the wait instead of ending it early.
            If CLng(System.Environment.TickCount) - T < 0 Then
                T = System.Environment.TickCount
            End If
            If CLng(System.Environment.TickCount) - T >= DT Then
                Exit Do
            End If

        Loop
    End Sub
    Private Sub Send_PCB(ByVal COM_Port As Integer)
        ' Val of an empty or non-numeric TextBox3 gives 0, so nothing is sent.
        If COM_Port = 0 Then Exit Sub
        ' Set before any port work and cleared on both exit paths, so clicks that arrive during
        ' DoEvents in TimeDelay are ignored.
        Sending = True
        On Error GoTo not_open
        Dim I As Integer
        Dim RSBuff() As Byte
        Dim BufferSize As Integer
        Dim RSByte As Byte

        ' For example, COM_Port 3 opens "COM3". A failure here, in the 50 ms write or in a read
        ' jumps to not_open.
        Dim ComPort = My.Computer.Ports.OpenSerialPort("COM" & Trim(Str(COM_Port)))
        ' Each part is zero-padded, so 9:05:07 becomes "09:05:07".
        LogTime = Microsoft.VisualBasic.Right("00" & Trim(Str(Hour(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Minute(TimeOfDay))), 2) & ":" & Microsoft.VisualBasic.Right("00" & Trim(Str(Second(TimeOfDay))), 2)
        LogDay = Trim(Str(Year(Today))) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Month(Today))), 2) & "-" & Microsoft.VisualBasic.Right("00" & Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(Today))), 2)
        TextBox2.Text = bDataOut(0) & " " & bDataOut(1) & " " & bDataOut(2) & " " & bDataOut(3)
        With ComPort
            .BaudRate = 9600
            .StopBits = System.IO.Ports.StopBits.One
            .DataBits = 8
            .Parity = IO.Ports.Parity.None
            If ComPort.IsOpen Then
            Else
                ComPort.Open()
            End If

            .WriteTimeout = 50
            .Write(bDataOut, 0, 4)
            rcvdata.Text = ""

            ' Twenty polls of 10 ms each. Every poll sizes the buffer to the pending byte count,
            ' so an empty poll adds no text.
            For I = 1 To 20
                TimeDelay(10)
                ReDim RSBuff(ComPort.BytesToRead - 1)
                BufferSize = .Read(RSBuff, 0, RSBuff.Length)
                For Each RSByte In RSBuff
                    ' Received bytes 2 and 5 append "2,5,".
                    rcvdata.Text &= RSByte.ToString & ","
                Next
            Next
        End With
        ComPort.Close()

        ' Ban comes from the button that was clicked. Only an "R" reply is decoded with HexDec and
        ' logged to Grid1 with a timestamp.
        If Ban = "R" Then
            TextBox1.Text = HexDec(SelData("H", "," & rcvdata.Text, 3, 3))
            Grid1.Rows.Add(LogDay & " " & LogTime, "", "", TextBox1.Text)
        Else
            TextBox1.Text = SelData("C", "," & rcvdata.Text, 3, 2)
        End If
        Sending = False
        Exit Sub
not_open:
        Sending = False
        If ComPort IsNot Nothing Then ComPort.Close()
        MsgBox("COM " & COM_Port & "Error", , "Open Error")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Sending Then Exit Sub
        Ban = "R"
        ' This gives "2,2,82". The leading comma added for SelData lets fields 1 to 3 be picked.
        senddata = "2,2," & Asc("R")
        bDataOut(0) = Val(SelData("A", "," & senddata, 1, 1))
        bDataOut(1) = Val(SelData("A", "," & senddata, 2, 1))
        bDataOut(2) = Val(SelData("A", "," & senddata, 3, 1))

        ' The checksum covers bytes 1 and 2 but not byte 0: 2 + 82 = 84, and 84 Mod 256 = 84.
        Checksum = 0
        For I = 1 To 2
            Checksum = Checksum + bDataOut(I)
        Next I
        bDataOut(3) = Checksum Mod 256

        Send_PCB(Val(TextBox3.Text))
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Sending Then Exit Sub
        Ban = "C"
        senddata = "2,2," & Asc("C")
        bDataOut(0) = Val(SelData("A", "," & senddata, 1, 1))
        bDataOut(1) = Val(SelData("A", "," & senddata, 2, 1))
        bDataOut(2) = Val(SelData("A", "," & senddata, 3, 1))

        Checksum = 0
        For I = 1 To 2
            Checksum = Checksum + bDataOut(I)
        Next I
        ' For "C" the sum is 2 + 67 = 69.
        bDataOut(3) = Checksum Mod 256


        Send_PCB(Val(TextBox3.Text))
    End Sub
    ''' <summary>
    ''' Sums fields 2 to 17 of the comma-prefixed text, takes the total mod 256 and compares it with
    ''' field 18.
    ''' </summary>
    Private Function EccChk(ByVal data As String) As String
        Dim I As Integer, Temp As Integer
        data = "," & data
        Temp = 0
        For I = 2 To 17
            Temp += Val(SelData("A", data, I, 1))
        Next I

        Temp = Temp Mod 256
        If Val(SelData("A", data, 18, 1)) = Temp Then Return "OK" Else Return "NG"
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens the building form.
        building.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
