' Stand-in for the print preview window (System.Windows.Forms.PrintPreviewDialog) off Windows.
' Mono's draws the pages, but its Print button only writes "do print here" to the console, and the
' previewed document keeps printing into the preview afterwards, so nothing previewed reaches the
' printer. This one shows the pages (Mono's PrintPreviewControl), prints them to the default
' printer from its Print button, and gives the document its own printing back when it is closed.
' Compiled into the program only off Windows (src/RENVODOR.vbproj).
Namespace Global.System.Windows.Forms
    Public Class PrintPreviewDialog
        Inherits Form

        Friend WithEvents PrintButton As New Button With {.Text = "列印 Print", .Dock = DockStyle.Top, .Height = 30}
        Private Pages As New PrintPreviewControl With {.Dock = DockStyle.Fill}
        Private Printing As Global.System.Drawing.Printing.PrintController

        Public Property Document As Global.System.Drawing.Printing.PrintDocument

        Public Property UseAntiAlias As Boolean

        Public Sub New()
            Text = "預覽列印"
            Size = New Global.System.Drawing.Size(800, 600)
            Controls.Add(Pages)
            Controls.Add(PrintButton)
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            If Visible Then
                Printing = Document.PrintController
                Pages.UseAntiAlias = UseAntiAlias
                Pages.Document = Document
            Else
                Document.PrintController = Printing
            End If
            MyBase.OnVisibleChanged(e)
        End Sub

        Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintButton.Click
            Dim Previewing = Document.PrintController
            Document.PrintController = Printing
            Document.Print()
            Document.PrintController = Previewing
        End Sub
    End Class
End Namespace
