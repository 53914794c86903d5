''' <summary>Language "C": the menu's texts come out in Simplified Chinese.</summary>
Module LanguageTests
    Sub Add(ByVal Tests As List(Of KeyValuePair(Of String, Action)))
        Tests.Add(New KeyValuePair(Of String, Action)("language C: the menu shows Simplified Chinese", AddressOf MenuInSimplified))
    End Sub

    Sub MenuInSimplified()
        ' The language is set before a new tnmenu is built, so the new menu loads its texts as
        ' 'C'.
        Db("update `system` set lang='C'")
        Dim M As New tnmenu
        Try
            M.Show()
            Wait(1500)
            ' The check demands the simplified character and rejects its traditional form.
            Check(M.Button20.Text.Contains("结") AndAlso Not M.Button20.Text.Contains("結"), "Button20: " & M.Button20.Text)
        Finally
            ' Restores language 'T' even when the check fails, because later tests compare against
            ' 'T' texts.
            Db("update `system` set lang='T'")
            M.Hide()
        End Try
    End Sub
End Module
