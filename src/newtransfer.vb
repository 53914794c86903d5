' Clearall gives the direct child labels, check boxes and buttons of a container the font in
' tnmenu.vbFP, leaving other controls and nested children unchanged.
Partial Public Class newtransfer
    Inherits System.Windows.Forms.Form

    Sub Clearall(ByVal px As Control)
        Dim I As Integer = 0
        ' Counter I, advanced each pass, indexes the same child the loop visits.
        For Each a In px.Controls
            If TypeOf (px.Controls(I)) Is System.Windows.Forms.Label Then px.Controls(I).Font = tnmenu.vbFP
            If TypeOf (px.Controls(I)) Is System.Windows.Forms.CheckBox Then px.Controls(I).Font = tnmenu.vbFP
            If TypeOf (px.Controls(I)) Is System.Windows.Forms.Button Then px.Controls(I).Font = tnmenu.vbFP
            I = I + 1
        Next
    End Sub
End Class
