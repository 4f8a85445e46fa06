Namespace My

  ' The start: My.Application runs Form1 as the main form, and the program ends when it closes.
  Partial Friend Class MyApplication

    Protected Overrides Sub OnCreateMainForm()
      Me.MainForm = Global.SelteNex.Form1
    End Sub

  End Class

End Namespace
