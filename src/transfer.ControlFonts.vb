' Sets the font of each Label, CheckBox and Button directly inside the given container to
' tnmenu.vbFP; other control types and controls nested deeper are left unchanged.
Partial Public Class transfer
    Inherits System.Windows.Forms.Form

    Public Sub Clearall(ByVal px As Control)

        ' pic starts at 0 and rises once per pass, so it indexes the same child the loop is
        ' visiting.
        Dim pic As Integer = 0
        For Each c As Object In px.Controls
            If TypeOf px.Controls(pic) Is Label Then
                px.Controls(pic).Font = tnmenu.vbFP
            End If
            If TypeOf px.Controls(pic) Is CheckBox Then
                px.Controls(pic).Font = tnmenu.vbFP
            End If
            If TypeOf px.Controls(pic) Is Button Then
                px.Controls(pic).Font = tnmenu.vbFP
            End If
            pic = pic + 1
        Next

    End Sub

End Class
