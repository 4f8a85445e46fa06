Module Module_Utils

#Region " VARIABLES "

  ' False until the end of Form1_Load, so the handlers ignore the changes made while loading.
  Friend EventsAreEnabled As Boolean = False
  ' A redraw request, taken by Form1's timer at its next tick. The first tick draws the graph.
  Friend TimeGraphRefreshFlag As Boolean = True

#End Region

#Region " TITLE "

  '        ----------------------------------------------------------------------------------------------        AppTitleAndVersion
  ''' <summary>
  ''' The program's name and version, e.g. "SelteNex 1.0", or "SelteNex 1.0.0.0" with FullVersion.
  ''' </summary>
  Friend Function AppTitleAndVersion(ByVal FullVersion As Boolean) As String
    With My.Application.Info
      Return .Title & " " & .Version.ToString(If(FullVersion, 4, 2))
    End With
  End Function

#End Region

#Region " SCHEDULER PRECISION "

  Private Declare Function timeBeginPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer
  Private Declare Function timeEndPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer

  '        ----------------------------------------------------------------------------------------------        SchedulerMaxPrecision
  ''' <summary>
  ''' The system timer at 1 ms resolution for the 30 ms graph timer. Where winmm is absent (Mono on
  ''' Linux) nothing is done.
  ''' </summary>
  Friend Sub SchedulerMaxPrecision()
    Try
      timeBeginPeriod(1)
    Catch
    End Try
  End Sub

  '        ----------------------------------------------------------------------------------------------        SchedulerDefaultPrecision
  Friend Sub SchedulerDefaultPrecision()
    Try
      timeEndPeriod(1)
    Catch
    End Try
  End Sub

#End Region

#Region " FORM POSITION "

  '        ----------------------------------------------------------------------------------------------        LimitFormPosition
  ''' <summary>
  ''' A form that lies off every screen is brought back to the primary screen.
  ''' </summary>
  Friend Sub LimitFormPosition(ByVal f As Form)
    If f.WindowState <> FormWindowState.Normal Then Exit Sub
    For Each s As Screen In Screen.AllScreens
      If s.WorkingArea.IntersectsWith(f.Bounds) Then Exit Sub
    Next
    f.Location = Screen.PrimaryScreen.WorkingArea.Location
  End Sub

  '        ----------------------------------------------------------------------------------------------        LimitFormPosition_CompletelyVisible
  ''' <summary>
  ''' The form is moved so that all of it lies in the working area of its screen.
  ''' </summary>
  Friend Sub LimitFormPosition_CompletelyVisible(ByVal f As Form)
    Dim wa As Rectangle = Screen.FromRectangle(f.Bounds).WorkingArea
    f.Location = New Point(Math.Max(wa.Left, Math.Min(f.Left, wa.Right - f.Width)),
                           Math.Max(wa.Top, Math.Min(f.Top, wa.Bottom - f.Height)))
  End Sub

#End Region

#Region " SENDKEYS "

  '        ----------------------------------------------------------------------------------------------        EscapeSpecialCharacters
  ''' <summary>
  ''' Encloses SendKeys' special characters in braces, so "a+b(1).txt" is typed as it is.
  ''' </summary>
  Friend Function EscapeSpecialCharacters(ByVal s As String) As String
    Dim Result As String = ""
    For Each c As Char In s
      If "+^%~(){}[]".Contains(c) Then
        Result &= "{" & c & "}"
      Else
        Result &= c
      End If
    Next
    Return Result
  End Function

#End Region

#Region " SAVE IMAGE "

  '        ----------------------------------------------------------------------------------------------        SaveControlImage
  ''' <summary>
  ''' Asks for a file name starting with Prefix and saves the control as it is drawn: PNG, or JPEG
  ''' and BMP by the chosen extension. Cancel writes nothing.
  ''' </summary>
  Friend Sub SaveControlImage(ByVal Prefix As String, ByVal c As Control)
    Dim s As New SaveFileDialog
    s.FileName = Prefix & Now.ToString("yyyyMMdd_HHmmss") & ".png"
    s.Filter = "PNG image (*.png)|*.png|JPEG image (*.jpg)|*.jpg|BMP image (*.bmp)|*.bmp"
    If s.ShowDialog() <> DialogResult.OK Then Exit Sub

    Dim Format As Imaging.ImageFormat = Imaging.ImageFormat.Png
    Select Case IO.Path.GetExtension(s.FileName).ToLower
      Case ".jpg", ".jpeg" : Format = Imaging.ImageFormat.Jpeg
      Case ".bmp" : Format = Imaging.ImageFormat.Bmp
    End Select

    Using bmp As New Bitmap(c.Width, c.Height)
      Using g As Graphics = Graphics.FromImage(bmp)
        DrawControl(c, g, 0, 0)
      End Using
      bmp.Save(s.FileName, Format)
    End Using
  End Sub

  ''' <summary>
  ''' Mono's DrawToBitmap draws no child controls, so each visible child is drawn over its parent
  ''' at its place, the back ones first.
  ''' </summary>
  Private Sub DrawControl(ByVal c As Control, ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer)
    Using bmp As New Bitmap(c.Width, c.Height)
      c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
      g.DrawImage(bmp, x, y)
    End Using
    For i = c.Controls.Count - 1 To 0 Step -1
      If c.Controls(i).Visible Then DrawControl(c.Controls(i), g, x + c.Controls(i).Left, y + c.Controls(i).Top)
    Next
  End Sub

#End Region

End Module
