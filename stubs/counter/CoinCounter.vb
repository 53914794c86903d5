''' <summary>
''' Stand-in for the coin counter on the serial port (a device that cannot be had here). socat
''' joins a pseudo-terminal COMn to this program's standard input and output. It keeps the counter
''' value in a text file, which a user or a test sets (e.g. after 150 more coins went through), and
''' answers the two frames the program sends: 02 02 52 54 (read) with the value, 24 bits little
''' endian in bytes 3 to 5 and their sum in byte 6, and 02 02 43 45 (zero) with "OK" in bytes 3
''' and 4, setting the value to 0.
''' </summary>
Module CoinCounter
    Sub Main(ByVal Args() As String)
        Dim ValueFile = Args(0)
        Dim Input = Console.OpenStandardInput()
        Dim Output = Console.OpenStandardOutput()
        Dim Frame As New List(Of Byte)
        Do
            Dim B = Input.ReadByte()
            If B < 0 Then Exit Do
            Frame.Add(CByte(B))
            If Frame(0) <> 2 Then Frame.Clear() : Continue Do
            If Frame.Count < 4 Then Continue Do
            Dim Reply() As Byte = Nothing
            If Frame(1) = 2 AndAlso Frame(3) = ((Frame(1) + Frame(2)) And 255) Then
                If Frame(2) = Asc("R") Then
                    Dim N As Integer = If(IO.File.Exists(ValueFile), Val(IO.File.ReadAllText(ValueFile)), 0)
                    Reply = {2, 5, CByte(N And 255), CByte((N >> 8) And 255), CByte((N >> 16) And 255), 0}
                    Reply(5) = CByte((CInt(Reply(1)) + Reply(2) + Reply(3) + Reply(4)) And 255)
                ElseIf Frame(2) = Asc("C") Then
                    IO.File.WriteAllText(ValueFile, "0")
                    Reply = {2, 4, Asc("O"), Asc("K")}
                End If
            End If
            If Reply IsNot Nothing Then
                Output.Write(Reply, 0, Reply.Length)
                Output.Flush()
            End If
            Frame.Clear()
        Loop
    End Sub
End Module
