Namespace My

  ' The start: My.Application runs Form1 as the main form, and the program ends when it closes.
  Partial Friend Class MyApplication

    Protected Overrides Sub OnCreateMainForm()
      Me.MainForm = Global.SelteNex.Form1
    End Sub

    ' Under Mono, TextRenderer draws no text in a bordered label such as lbl_TrackInfo, so there
    ' the text is drawn with GDI+.
    Protected Shared Shadows ReadOnly Property UseCompatibleTextRendering() As Boolean
      Get
        Return Type.GetType("Mono.Runtime") IsNot Nothing
      End Get
    End Property

  End Class

End Namespace
