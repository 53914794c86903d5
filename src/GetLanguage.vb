''' <summary>
''' Program messages by key: English for language "E", Traditional Chinese otherwise
''' (resource RENVODOR.msgen and its zh-TW counterpart), and a slice of a text for the prints.
''' </summary>
Module GetLanguage
    Public Function GetLang(ByVal Lang As String, ByVal Key As String) As String
        If Lang = "E" Then
            Return My.Resources.msgen.ResourceManager.GetString(Key, New Globalization.CultureInfo("en"))
        End If
        Return My.Resources.msgen.ResourceManager.GetString(Key, New Globalization.CultureInfo("zh-TW"))
    End Function

    ''' <summary>Characters First to Last (1-based) of Text; a grid cell value may be passed.</summary>
    Public Function GetWord(ByVal Text As Object, ByVal First As Integer, ByVal Last As Integer) As String
        Return Mid(Text & "", First, Last - First + 1)
    End Function
End Module
