Module Module_INI

#Region " VARIABLES "

  Friend INI_FilePathAndName As String = IO.Path.Combine(Application.StartupPath, "SelteNex.ini")

  Friend Form2_VisibleAtStart As Boolean
  Friend Form2_IsVisible As Boolean
  Friend Form2_PositionX As Integer
  Friend Form2_PositionY As Integer
  Friend ZoomFactor_Form2 As Single = 1

#End Region

#Region " SAVE INI "

  '        ----------------------------------------------------------------------------------------------        Save_INI
  ''' <summary>
  ''' Writes the settings as Name=Value lines. A maximized or minimized Form1 keeps its normal bounds.
  ''' </summary>
  Friend Sub Save_INI()
    Dim b As Rectangle = Form1.Bounds
    If Form1.WindowState <> FormWindowState.Normal Then b = Form1.RestoreBounds
    Dim Lines() As String = {
      "Form1_X=" & b.X, "Form1_Y=" & b.Y, "Form1_Width=" & b.Width, "Form1_Height=" & b.Height,
      "Form1_WindowState=" & CInt(Form1.WindowState),
      "Form2_PositionX=" & Form2_PositionX, "Form2_PositionY=" & Form2_PositionY,
      "Form2_IsVisible=" & CInt(Form2_IsVisible),
      "ZoomFactor_Form2=" & ZoomFactor_Form2.ToString(Globalization.CultureInfo.InvariantCulture),
      "DataFilePathAndName=" & DataFilePathAndName,
      "OptionsFilePathAndName=" & OptionsFilePathAndName,
      "TrackBar1=" & Form1.TrackBar1.Value, "TrackBar2=" & Form1.TrackBar2.Value, "TrackBar3=" & Form1.TrackBar3.Value,
      "GraphType=" & GraphPaper1.GraphType,
      "FastDrawing=" & CInt(Form1.FastDrawing)}
    Try
      IO.File.WriteAllLines(INI_FilePathAndName, Lines)
    Catch
      ' A locked or read-only file keeps the previous settings.
    End Try
  End Sub

#End Region

#Region " LOAD INI "

  '        ----------------------------------------------------------------------------------------------        Load_INI
  ''' <summary>
  ''' With no file yet (a first start) every setting keeps its default. Numbers are read with Val,
  ''' so they use a dot decimal whatever the culture.
  ''' </summary>
  Friend Sub Load_INI()
    If Not IO.File.Exists(INI_FilePathAndName) Then Exit Sub
    Dim v As New Dictionary(Of String, String)
    For Each s As String In IO.File.ReadAllLines(INI_FilePathAndName)
      Dim p As Integer = s.IndexOf("="c)
      If p > 0 Then v(s.Substring(0, p)) = s.Substring(p + 1)
    Next

    Try
      Form1.Bounds = New Rectangle(CInt(Val(v("Form1_X"))), CInt(Val(v("Form1_Y"))), CInt(Val(v("Form1_Width"))), CInt(Val(v("Form1_Height"))))
      Form1.WindowState = CType(Val(v("Form1_WindowState")), FormWindowState)
      Form2_PositionX = CInt(Val(v("Form2_PositionX")))
      Form2_PositionY = CInt(Val(v("Form2_PositionY")))
      Form2_VisibleAtStart = Val(v("Form2_IsVisible")) <> 0
      Form2_IsVisible = Form2_VisibleAtStart
      ZoomFactor_Form2 = CSng(Val(v("ZoomFactor_Form2")))
      DataFilePathAndName = v("DataFilePathAndName")
      OptionsFilePathAndName = v("OptionsFilePathAndName")
      SetTrackBar(Form1.TrackBar1, v("TrackBar1"))
      SetTrackBar(Form1.TrackBar2, v("TrackBar2"))
      SetTrackBar(Form1.TrackBar3, v("TrackBar3"))
      GraphPaper1.GraphType = CInt(Val(v("GraphType"))) Mod 3
      Form1.FastDrawing = Val(v("FastDrawing")) <> 0
    Catch
      ' A setting missing from the file leaves it and those after it at their defaults.
    End Try
  End Sub

  Private Sub SetTrackBar(ByVal t As TrackBar, ByVal s As String)
    t.Value = Math.Max(t.Minimum, Math.Min(t.Maximum, CInt(Val(s))))
  End Sub

#End Region

End Module
