''' <summary>
''' Stands in for StrConv where Mono's Visual Basic run-time cannot convert to Simplified Chinese
''' ("Operation is not supported on this platform"): Traditional to Simplified goes through
''' OpenCC (libopencc1.1, data from libopencc-data); every other conversion goes on to
''' Microsoft.VisualBasic.Strings.StrConv. The files' unqualified StrConv calls reach this one.
''' </summary>
Module StrConvOpenCC
    <Runtime.InteropServices.DllImport("libopencc.so.1.1")>
    Private Function opencc_open(ByVal ConfigFileName As String) As IntPtr
    End Function

    <Runtime.InteropServices.DllImport("libopencc.so.1.1")>
    Private Function opencc_convert_utf8(ByVal Opencc As IntPtr, ByVal Input As Byte(), ByVal Length As UIntPtr) As IntPtr
    End Function

    <Runtime.InteropServices.DllImport("libopencc.so.1.1")>
    Private Sub opencc_convert_utf8_free(ByVal Text As IntPtr)
    End Sub

    Private Converter As IntPtr

    Public Function StrConv(ByVal Text As String, ByVal Conversion As VbStrConv, Optional ByVal LocaleID As Integer = 0) As String
        If Conversion <> VbStrConv.SimplifiedChinese Then
            Return Strings.StrConv(Text, Conversion, LocaleID)
        End If
        If Text Is Nothing OrElse Text = "" Then Return Text
        If Converter = IntPtr.Zero Then Converter = opencc_open("t2s.json")
        Dim Input = System.Text.Encoding.UTF8.GetBytes(Text)
        Dim Output = opencc_convert_utf8(Converter, Input, New UIntPtr(CUInt(Input.Length)))
        Dim Length = 0
        While Runtime.InteropServices.Marshal.ReadByte(Output, Length) <> 0
            Length += 1
        End While
        Dim Bytes(Length - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(Output, Bytes, 0, Length)
        opencc_convert_utf8_free(Output)
        Return System.Text.Encoding.UTF8.GetString(Bytes)
    End Function
End Module
