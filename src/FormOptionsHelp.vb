''' <summary>
''' Shows the help text from resources as read-only rich text, centred on its parent and zoomed to
''' 120%.
''' </summary>
Public Class FormOptionsHelp
    Private Sub FormOptionsHelp_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        rtb_Help.Rtf = My.Resources.SelteNex_Help
        rtb_Help.ReadOnly = True
        rtb_Help.BackColor = Me.BackColor

        Me.CenterToParent()
        rtb_Help.ZoomFactor = 1.2
    End Sub
End Class
