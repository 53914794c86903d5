''' <summary>
''' Collects independent helper functions with no shared state: hex, binary and character-code
''' conversions, field extraction from comma- or dot-separated strings, quote and backslash doubling
''' for text, conversion of form captions to simplified Chinese, days in a month, and a check-digit
''' test for 10-character codes. DecByte uses FillChar for zero padding and emits a comma list of
''' decimal byte values, the same shape SelData walks when it re-renders selected fields as text,
''' characters or hex. Most functions declare no return type, so callers receive Object and rely on
''' implicit conversion.
''' </summary>
Module rfpcb_lib
    '》 转化为简体中文显示界面文本
    Public Function exChangSimpLe(ByVal px As System.Windows.Forms.Control) As Integer
        ' Only the direct children of px are visited, so labels and buttons inside nested panels
        ' or group boxes keep their text. The function returns 0 in every case.
        Dim pi As Integer = 0
        px.Text = StrConv(px.Text, vbSimplifiedChinese, 2052)  '2052简体中文编码
        ' tt1 itself is unused; pi indexes Controls in step with the enumeration, so each pass
        ' reads the same child the loop is on.
        For Each tt1 In px.Controls
            If TypeOf px.Controls(pi) Is Label Then
                px.Controls(pi).Text = StrConv(px.Controls(pi).Text, vbSimplifiedChinese, 2052)  '2052简体中文编码
            End If
            If TypeOf px.Controls(pi) Is Button Then
                px.Controls(pi).Text = StrConv(px.Controls(pi).Text, vbSimplifiedChinese, 2052)
            End If
            pi = pi + 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Repeats b a times, e.g. FillChar(3, "0") gives "000"; an a of zero or less gives an empty
    ''' string.
    ''' </summary>
    Public Function FillChar(ByVal a As Integer, ByVal b As String)  '将右边补位字节
        Dim temp As String = ""
        Dim i As Integer
        For i = 1 To a
            temp = temp & b
        Next
        Return temp
    End Function


    ''' <summary>
    ''' Turns a hex string into comma-separated decimal byte values, least significant byte first:
    ''' DecByte(2, "1A3") pads to "01A3", reads the pairs "01" and "A3", and returns "163,1".
    ''' </summary>
    Public Function DecByte(ByVal a As Integer, ByVal dinstr As String)
        Dim var1 As Long = 0  '32位变量
        Dim var2 As Integer  '1个字节变量
        Dim temp As String = ""
        Dim i As Integer
        Dim indata As String
        If Len(dinstr) Mod 2 <> 0 Then
            dinstr = "0" & dinstr
        End If
        ' Left-pads with zeros to exactly 2*a digits, or keeps only the rightmost 2*a digits when
        ' the input is longer, so the result has a fields.
        dinstr = Microsoft.VisualBasic.Right(FillChar(2 * a, "0") + dinstr, 2 * a)  '左补0 或截取字节
        For i = 1 To Len(dinstr)
            indata = UCase(Microsoft.VisualBasic.Mid(dinstr, i, 1))
            If indata = "A" Then
                var2 = 10
            ElseIf indata = "B" Then
                var2 = 11
            ElseIf indata = "C" Then
                var2 = 12
            ElseIf indata = "D" Then
                var2 = 13
            ElseIf indata = "E" Then
                var2 = 14
            ElseIf indata = "F" Then
                var2 = 15
            Else
                ' Digits take their value through Val; any other character that is not A to F
                ' yields 0.
                var2 = CInt(Val(Microsoft.VisualBasic.Mid(dinstr, i, 1)))
            End If
            ' Odd positions are the high nibble, weighted by 16; even positions complete the byte,
            ' which is prepended to temp, and prepending is what reverses the byte order.
            If i Mod 2 = 0 Then  '4位循环一次
                var1 = var1 + var2 * (1)
                temp = Trim(Str(var1)) & "," & temp
                var1 = 0
            Else
                var1 = var1 + var2 * (16)
            End If
        Next
        ' Drops the trailing comma; a must be at least 1 so that temp is not empty here.
        Return Microsoft.VisualBasic.Left(temp, Len(temp) - 1)
    End Function


    ''' <summary>
    ''' Concatenates the decimal character codes of the trimmed text and takes the number modulo
    ''' 65535: "AB" gives "6566", returned as 6566; empty text gives 0.
    ''' </summary>
    Public Function Store_Num(ByVal a As String)  '数值分析
        Dim par1 As Integer
        Dim temp As String = ""

        a = Trim(a)
        For par1 = 1 To Len(a)
            temp = temp & Trim(Str(Asc(Microsoft.VisualBasic.Mid(a, par1, 1))))
        Next

        Return Val(temp) Mod 65535
    End Function

    ''' <summary>
    ''' Renders a non-negative Long as binary digits by repeated halving, prepending each remainder:
    ''' 6 gives remainders 0 and 1, then the final quotient 1 is prepended, so "110"; 0 and 1 return
    ''' "0" and "1".
    ''' </summary>
    Public Function BinDec(ByVal a As Long)
        Dim temp As String = ""
        Dim temp2 As Integer
        Dim temp1 As Long
        temp1 = a
        Do While Int(temp1 / 2) >= 1
            temp2 = temp1 Mod 2
            temp = Trim(Str(temp2)) + temp
            temp1 = Int(temp1 / 2)
        Loop
        temp = Trim(Str(temp1 Mod 2)) + temp
        Return temp
    End Function

    ''' <summary>
    ''' Parses a hex string into a Long by weighting each digit with 16 raised to its distance from
    ''' the right end: "1F" gives 1*16 + 15 = 31.
    ''' </summary>
    Public Function HexDec(ByVal hexstr As String)
        Dim tp_int1, tp_int2 As Integer
        Dim tp_long1 As Long = 0
        Dim tp_str1 As String

        ' The added leading zero only evens the length; it does not change the value.
        If Len(hexstr) Mod 2 <> 0 Then  '为奇数转换成偶数
            hexstr = "0" + hexstr
        End If

        For tp_int1 = 1 To Len(hexstr)
            tp_str1 = UCase(Microsoft.VisualBasic.Mid(hexstr, tp_int1, 1))
            If tp_str1 = "A" Then
                tp_int2 = 10
            ElseIf tp_str1 = "B" Then
                tp_int2 = 11
            ElseIf tp_str1 = "C" Then
                tp_int2 = 12
            ElseIf tp_str1 = "D" Then
                tp_int2 = 13
            ElseIf tp_str1 = "E" Then
                tp_int2 = 14
            ElseIf tp_str1 = "F" Then
                tp_int2 = 15
            Else
                tp_int2 = CInt(Val(Microsoft.VisualBasic.Mid(hexstr, tp_int1, 1)))
            End If
            ' 16 ^ yields a Double, so each term is computed in floating point and the sum is
            ' converted to Long on assignment.
            tp_long1 = tp_long1 + tp_int2 * 16 ^ (Len(hexstr) - tp_int1)
        Next
        Return tp_long1
    End Function

    '选择字节提取
    Public Function SelData(ByVal hg As String, ByVal inbyte As String, ByVal ByteGrp As Integer, ByVal sp As Integer)
        '参数1=in,out,num(格式)，参数2=输入字符，参数3=字节组序号，参数4=用逗号分开的字节序号
        Dim i, itp_byte, j As Integer
        ' Skips ByteGrp-1 commas, then reads up to sp fields and renders them by hg: "A" joins the
        ' decimal text, "C" appends the character with that code, and "H" prepends a two-digit hex
        ' value, so those fields come out reversed. Example: SelData("H", "1,171,2,3", 2, 2)
        ' starts after the comma at position 2, reads 171 then 2, and returns "02AB". An hg other
        ' than A, C or H leaves the result empty.
        Dim tpbyte As String = ""
        Dim vlbyte As String = ""
        Dim itp_byte2 As Integer = 0
        Dim itp_num As Integer = 0

        If Len(inbyte) < 1 Then
            SelData = ""
            Exit Function
        End If
        itp_byte = 1
        For j = 1 To ByteGrp - 1
            ' Each InStr finds the next comma after itp_byte, so itp_byte ends on the comma in
            ' front of the wanted field.
            itp_byte = InStr(itp_byte + 1, inbyte, ",")
        Next

        For i = itp_byte + 1 To Len(inbyte)
            If Mid(inbyte, i, 1) = "," Then
                itp_byte2 = Val(vlbyte)  '读取转换为整数
                Select Case hg
                    Case "A"
                        tpbyte = tpbyte + vlbyte
                    Case "C"
                        tpbyte = tpbyte + Chr(itp_byte2)
                    Case "H"
                        tpbyte = Microsoft.VisualBasic.Right("00" & Hex(itp_byte2), 2) + tpbyte
                End Select
                vlbyte = ""
                itp_num = itp_num + 1
            Else
                vlbyte = vlbyte + Mid(inbyte, i, 1)
            End If
            ' Tested after every character, so the loop stops right after the comma that completes
            ' the sp-th field.
            If itp_num = sp Then
                Exit For
            End If
        Next

        ' Only when the loop ran off the end is the last field left without a closing comma, and
        ' it is flushed here with the same formatting; after an early Exit For, i still points
        ' inside the string and nothing is added.
        If i > Len(inbyte) Then  '提取最后一字节
            Select Case hg
                Case "A"
                    tpbyte = tpbyte + vlbyte
                Case "C"
                    tpbyte = tpbyte + Chr(CInt(Val(vlbyte)))
                Case "H"
                    tpbyte = Microsoft.VisualBasic.Right("00" & Hex(Val(vlbyte)), 2) + tpbyte
            End Select
        End If
        Return tpbyte
    End Function

    Public Function IPDOT(ByVal hg As String, ByVal inbyte As String, ByVal ByteGrp As Integer, ByVal sp As Integer)
        'hg（in,out,num(格式)），inbyte（输入字符），ByteGrp（字节组序号），sp（用逗号分开的字节序号）
        Dim i, itp_byte, j As Integer
        Dim tpbyte As String = ""
        Dim vlbyte As String = ""
        Dim itp_byte2 As Integer = 0
        Dim itp_num As Integer = 0

        If Len(inbyte) < 1 Then
            IPDOT = ""
            Exit Function
        End If
        ' Group 1 is handled apart: the characters before the first dot are returned raw, ignoring
        ' hg and sp.
        If ByteGrp = 1 Then  '第一字节
            For i = 1 To Len(inbyte)
                If Mid(inbyte, i, 1) = "." Then
                    Exit For
                End If
                tpbyte = tpbyte + Mid(inbyte, i, 1)
            Next
            Return tpbyte
        End If

        itp_byte = 1
        For j = 1 To ByteGrp - 1
            itp_byte = InStr(itp_byte + 1, inbyte, ".")
        Next

        For i = itp_byte + 1 To Len(inbyte)
            If Mid(inbyte, i, 1) = "." Then
                itp_byte2 = Val(vlbyte)  '读取转换为整数
                Select Case hg
                    Case "A"
                        tpbyte = tpbyte + vlbyte
                    Case "C"
                        tpbyte = tpbyte + Chr(itp_byte2)
                    Case "H"
                        tpbyte = Microsoft.VisualBasic.Right("00" & Hex(itp_byte2), 2) + tpbyte
                End Select
                vlbyte = ""
                itp_num = itp_num + 1
            Else
                vlbyte = vlbyte + Mid(inbyte, i, 1)
            End If
            If itp_num = sp Then
                Exit For
            End If
        Next

        ' Flushes the last field when no dot closed it, as in SelData.
        If i > Len(inbyte) Then
            Select Case hg
                Case "A"
                    tpbyte = tpbyte + vlbyte
                Case "C"
                    tpbyte = tpbyte + Chr(CInt(Val(vlbyte)))
                Case "H"
                    tpbyte = Microsoft.VisualBasic.Right("00" & Hex(Val(vlbyte)), 2) + tpbyte
            End Select
        End If
        Return tpbyte
    End Function

    ''' <summary>
    ''' Returns the character codes of the first itp_cm-1 characters, comma-separated, followed by
    ''' the code of the string's last character: Mem_Data(3, "ABCD") gives "65,66,68".
    ''' </summary>
    Public Function Mem_Data(ByVal itp_cm As Integer, ByVal mem_str As String)  '显示数据粒度
        Dim tpstr As String = ""
        Dim tp_i As Integer
        If itp_cm - 1 > 0 Then  '为给定的头位置1>0
            For tp_i = 1 To itp_cm - 1
                tpstr = tpstr & Asc(Microsoft.VisualBasic.Mid(mem_str, tp_i, 1)) & ","
            Next
        End If
        ' Asc throws on an empty string, so mem_str needs at least one character; with itp_cm of 1
        ' or less only the last character's code is returned.
        tpstr = tpstr & Asc(Microsoft.VisualBasic.Right(mem_str, 1))
        Return tpstr
    End Function

    '返回参数  b 是TIME格式
    Public Function Last_Date(ByVal b As Date) As Integer
        ' Today holds the month number of b, not a date.
        Dim Today As Integer
        Dim vData As Integer = 0  ' 声明处理当月最后一天日期变量。

        Today = DateAndTime.Month(b)  ' 取得当月月份。
        Select Case Today
            Case 1, 3, 5, 7, 8, 10, 12  ' 判断大月份。
                vData = 31
            Case 4, 6, 9, 11  ' 判断小月份。
                vData = 30
            Case 2  ' 判断二月份。
                ' Example: a date in February 2000 gives 29 because 2000 is divisible by 400,
                ' while February 1900 gives 28.
                vData = 28
                ' February gets 29 days in leap years (divisible by 4 but not by 100, or divisible by 400) and 28 otherwise.
                If (DateAndTime.Year(b) Mod 4 = 0 And DateAndTime.Year(b) Mod 100 <> 0) Or DateAndTime.Year(b) Mod 400 = 0 Then
                    vData = 29
                End If
        End Select

        Return vData
    End Function

    ''' <summary>
    ''' Strips surrounding spaces and every comma, e.g. " 1,234,567 " becomes "1234567"; inner
    ''' spaces and other separators stay.
    ''' </summary>
    Public Function unFormatNum(ByVal tNum As String) As String
        Dim ii As Integer
        Dim tp_str As String = ""
        tNum = Trim(tNum)
        For ii = 1 To Len(tNum)
            If Mid(tNum, ii, 1) <> "," Then
                tp_str = tp_str & Mid(tNum, ii, 1)
            End If
        Next
        Return tp_str
    End Function

    ''' <summary>
    ''' Doubles each single quote and each backslash, so it's becomes it''s and a\b becomes a\\b;
    ''' other characters are copied unchanged.
    ''' </summary>
    Public Function tTransfer(ByVal t_str As String)  '将'的转义改成/'
        Dim i As Integer
        Dim tpbyte As String = ""
        For i = 1 To Len(t_str)
            Select Case Mid(t_str, i, 1)
                Case "'"
                    tpbyte = tpbyte + Mid(t_str, i, 1) + "'"
                Case "\"
                    tpbyte = tpbyte + Mid(t_str, i, 1) + "\"
                Case Else
                    tpbyte = tpbyte + Mid(t_str, i, 1)
            End Select
        Next
        Return tpbyte
    End Function

    Public Function tChinese(ByVal t_str As String)
        '\ \' \z " 二位数字内码ASCII 分别是92,39,122 ,(仅在单引号内转义)，"在双引号内不转义，；
        '\》 是中文转义字符，故/后面是中文字体的，仔细检查单引号的数据结构
        Dim i As Integer
        Dim tp As Byte
        Dim tav As Double
        Dim tpbyte As String = ""
        ' Encoding.Unicode is UTF-16 little-endian, so the first byte of each character is its low
        ' byte and the second its high byte.
        Dim Unicode As System.Text.Encoding = System.Text.Encoding.Unicode '定义编码转换类
        Dim b() As Byte '存储字节的缓冲区

        ' A single Mid character encodes to two bytes, so only iByte(0) and iByte(1) are filled,
        ' overwritten for each character.
        Dim iByte As Integer() = New Integer(3) {}
        ' Unlike tTransfer, leading and trailing spaces are trimmed before escaping.
        t_str = Trim(t_str)
        tpbyte = ""
        For i = 1 To Len(t_str)  '代码页长度
            b = Unicode.GetBytes(Mid(t_str, i, 1)) '将字符转化为Unicode字节数组
            Dim iLoop As Integer = 0
            For Each tp In b '存储到iByte()中
                iByte(iLoop) = tp.ToString
                iLoop += 1
            Next
            ' Only the high byte is tested, so a character such as U+5C4F (high byte 92, low byte
            ' 0x4F) is written followed by a backslash. ASCII characters, whose high byte is 0, go
            ' to the quote and backslash doubling below.
            If iByte(1) > 0 Then
                ' Three high-byte values append a backslash: 92 unless the low byte is 13, 122
                ' always, and 140 unless the low byte is 97; every other wide character is copied
                ' unchanged.
                tav = Val(iByte(1))
                If tav = 92 Then  '反斜杠
                    If iByte(0) <> 13 Then
                        tpbyte = tpbyte + Mid(t_str, i, 1) + "\"
                    Else
                        tpbyte = tpbyte + Mid(t_str, i, 1)
                    End If
                ElseIf tav = 122 Then
                    tpbyte = tpbyte + Mid(t_str, i, 1) + "\"
                ElseIf tav = 140 Then
                    If iByte(0) <> 97 Then
                        tpbyte = tpbyte + Mid(t_str, i, 1) + "\"  '出现"'"则"'"+"\"
                    Else
                        tpbyte = tpbyte + Mid(t_str, i, 1)
                    End If
                Else
                    tpbyte = tpbyte + Mid(t_str, i, 1)
                End If
            Else
                ' Characters with a zero high byte get the same quote and backslash doubling as
                ' tTransfer.
                Select Case Mid(t_str, i, 1)
                    Case "'"
                        tpbyte = tpbyte + Mid(t_str, i, 1) + "'"
                    Case "\"
                        tpbyte = tpbyte + Mid(t_str, i, 1) + "\"
                    Case Else
                        tpbyte = tpbyte + Mid(t_str, i, 1)
                End Select
            End If
        Next
        Return tpbyte
    End Function

    Public Function CheckID(ByVal tp_checki As String) As Integer  '身份证号检验
        ' Returns 1 when a 10-character code passes its check digit, else 0. The leading letter
        ' maps through the table to two digits, characters 2 to 9 follow, and these 10 digits are
        ' weighted 1, 9, 8 down to 1; the tenth character must equal (10 - sum mod 10) mod 10.
        ' Example: "A123456789" gives "1012345678", sum 121, check 9, so 1.
        Dim tp_ParTol, tp_ParTol2, i, tp_par As Integer
        Dim vparity, vparity2 As String
        Dim St_Byte As String
        Dim tempi As Integer

        If Len(Trim(tp_checki)) <> 10 Then
            CheckID = 0
            Exit Function
        End If

        ' After the length test this padding changes nothing; vparity is just the trimmed 10
        ' characters.
        vparity = Microsoft.VisualBasic.Left(Trim(tp_checki) + Space(10), 10)
        vparity2 = ""
        For i = 1 To 9
            If i = 1 Then
                St_Byte = Mid(vparity, i, 1)
                Select Case St_Byte
                    Case "A"
                        tempi = 10
                    Case "B"
                        tempi = 11
                    Case "C"
                        tempi = 12
                    Case "D"
                        tempi = 13
                    Case "E"
                        tempi = 14
                    Case "F"
                        tempi = 15
                    Case "G"
                        tempi = 16
                    Case "H"
                        tempi = 17
                    Case "I"
                        tempi = 34
                    Case "J"
                        tempi = 18
                    Case "K"
                        tempi = 19
                    Case "L"
                        tempi = 20
                    Case "M"
                        tempi = 21
                    Case "N"
                        tempi = 22
                    Case "O"
                        tempi = 35
                    Case "P"
                        tempi = 23
                    Case "Q"
                        tempi = 24
                    Case "R"
                        tempi = 25
                    Case "S"
                        tempi = 26
                    Case "T"
                        tempi = 27
                    Case "U"
                        tempi = 28
                    Case "V"
                        tempi = 29
                    Case "W"
                        tempi = 32
                    Case "X"
                        tempi = 30
                    Case "Y"
                        tempi = 31
                    Case "Z"
                        tempi = 33
                End Select
                ' The letter's two digits start vparity2; the tenth input character is kept out of
                ' it as the check digit.
                vparity2 = Trim(Str(tempi))
            Else
                vparity2 = vparity2 + Mid(vparity, i, 1)
            End If
        Next
        tp_ParTol = 0
        tp_par = 0
        For i = 1 To 10
            If i = 1 Then
                tp_par = Val(Mid(vparity2, i, 1))
            Else
                tp_par = Val(Mid(vparity2, i, 1)) * (11 - i)
            End If
            tp_ParTol = tp_ParTol + tp_par
        Next
        ' Str puts a leading space before positive numbers, so Right(..., 1) reads the last
        ' decimal digit of the sum.
        If Val(Microsoft.VisualBasic.Right(Str(tp_ParTol), 1)) = 0 Then '最低位为零
            tp_ParTol2 = 0
        Else
            tp_ParTol2 = 10 - Val(Microsoft.VisualBasic.Right(Str(tp_ParTol), 1))
        End If
        If tp_ParTol2 = Val(Microsoft.VisualBasic.Right(vparity, 1)) Then
            CheckID = 1
        Else
            CheckID = 0
        End If
    End Function

End Module
