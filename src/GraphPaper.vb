Module Module_Graph

  ' The graph of Form1, drawn into pbox_Graph.
  Friend GraphPaper1 As New GraphPaper

End Module

''' <summary>
''' The graph: a scale for each Y axis (1 to LeftColumnsCount at the left, the others at the right),
''' the X axis (axis 0) at the bottom and a track for each Y axis, drawn into a bitmap that PB_Graph
''' shows.
''' </summary>
Friend Class GraphPaper

  Friend PB_Graph As PictureBox
  ' 0 draws lines, 1 points, 2 lines with points.
  Friend GraphType As Integer
  ' The axis index of the track under the mouse, or -1.
  Friend SelectedTrack As Integer = -1
  Friend TrackInfo As String = ""

  ' The layout of the last drawing, which PrepareTrackInfo reads.
  Private Plot As Rectangle
  Private RangeMin() As Double = {}
  Private RangeMax() As Double = {}
  Private LastLine As Integer = -1
  ' The lines from FirstValidLine to LastLine that ReadDataFile read: those it skips for another
  ' column count hold zeros and are left out of the drawing, the ranges, smoothing and track info.
  ' Each read of ReadDataFile makes a new DataLines, so the list is made again only then.
  Private ReadLines As New List(Of Integer)
  Private ListedLines() As String
  Private DrawnRows(,) As Double
  Private DrawnAxes() As AxisDefinition

  Private ReadOnly ScaleFont As New Font("Arial", 7.5!)
  Private ReadOnly GridPen As New Pen(Color.FromArgb(60, Color.Gray))

#Region " UPDATE GRAPH "

  '        ----------------------------------------------------------------------------------------------        UpdateGraph
  Friend Sub UpdateGraph()
    If PB_Graph Is Nothing Then Exit Sub
    Dim w As Integer = PB_Graph.ClientSize.Width
    Dim h As Integer = PB_Graph.ClientSize.Height
    If w < 1 Or h < 1 Then Exit Sub

    ' The visible area only applies to a time X axis; each smoothing only to axes with its scales.
    Dim NumLeft As Integer = Math.Max(LeftColumnsCount, 0)
    Dim NumRight As Integer = Axes.Length - 1 - NumLeft
    Form1.TrackBar1.Visible = XaxisIsTime
    Form1.TrackBar2.Visible = NumLeft > 0
    Form1.TrackBar3.Visible = NumRight > 0

    Dim bmp As New Bitmap(w, h)
    Using g As Graphics = Graphics.FromImage(bmp)
      g.Clear(PB_Graph.BackColor)
      g.SmoothingMode = If(Form1.FastDrawing, Drawing2D.SmoothingMode.None, Drawing2D.SmoothingMode.AntiAlias)
      g.TextRenderingHint = If(Form1.FastDrawing, Drawing.Text.TextRenderingHint.SingleBitPerPixel, Drawing.Text.TextRenderingHint.AntiAlias)
      Plot = Rectangle.FromLTRB(NumLeft * ColumnSize + 8, 34, w - NumRight * ColumnSize - 8, h - 26)
      LastLine = Math.Min(DataLines.Length, DataRows.GetLength(0)) - 1
      If ListedLines IsNot DataLines Then
        ListedLines = DataLines
        ReadLines.Clear()
        For Line = Math.Max(FirstValidLine, 0) To LastLine
          If DataLines(Line).Split(";"c).Length = NumDataColumns Then ReadLines.Add(Line)
        Next
      End If
      If Axes.Length = 0 OrElse FirstValidLine < 0 OrElse ReadLines.Count = 0 OrElse
         Plot.Width < 10 OrElse Plot.Height < 10 OrElse Not (XaxisIsTime OrElse HasColumn(0)) Then
        LastLine = -1
      Else
        DrawnRows = DataRows
        DrawnAxes = Axes
        SmoothData()
        DrawScales(g, NumLeft, w)
        DrawTracks(g)
      End If
    End Using

    Dim OldImage As Image = PB_Graph.Image
    PB_Graph.Image = bmp
    If OldImage IsNot Nothing Then OldImage.Dispose()
  End Sub

  '        ----------------------------------------------------------------------------------------------        SmoothData
  ''' <summary>
  ''' Each track's column is smoothed by its axis's Smoothing: 1 leaves it as it is, 4 moves each
  ''' value a quarter of the way from the previous smoothed value to the new one.
  ''' </summary>
  Private Sub SmoothData()
    DataRowsSmoothed = CType(DataRows.Clone(), Double(,))
    For i = 1 To Axes.Length - 1
      If Not HasColumn(i) Then Continue For
      With Axes(i)
        .OldValue = DataRows(ReadLines(0), .Column)
        For Each Line In ReadLines
          .OldValue += (DataRows(Line, .Column) - .OldValue) / Math.Max(.Smoothing, 1)
          DataRowsSmoothed(Line, .Column) = .OldValue
        Next
      End With
    Next
  End Sub

#End Region

#Region " SCALES "

  '        ----------------------------------------------------------------------------------------------        DrawScales
  Private Sub DrawScales(ByVal g As Graphics, ByVal NumLeft As Integer, ByVal w As Integer)
    ReDim RangeMin(Axes.Length - 1)
    ReDim RangeMax(Axes.Length - 1)
    For i = 0 To Axes.Length - 1
      SetRange(i)
    Next

    g.DrawRectangle(Pens.Gray, Plot)
    Dim Near As New StringFormat With {.LineAlignment = StringAlignment.Center}
    Dim Far As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
    Dim Center As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Far}

    ' X axis: a time axis is labelled in XaxisTimeUnit units, e.g. 7200 s as 2 Hours. Any other
    ' X axis keeps the unit of 1 that DecodeOptions sets.
    Dim XStep As Double = If(XaxisIsTime, 0, Axes(0).Stp)
    For Each v In Ticks(RangeMin(0) / XaxisTimeUnit, RangeMax(0) / XaxisTimeUnit, XStep)
      Dim x As Single = ToX(v * XaxisTimeUnit)
      g.DrawLine(GridPen, x, Plot.Top, x, Plot.Bottom)
      g.DrawString(FormatValue(v), ScaleFont, Brushes.DimGray, x, Plot.Bottom + 13, Center)
    Next
    g.DrawString(Axes(0).Name, ScaleFont, Axes(0)._Brush, Plot.Right - 2, Plot.Bottom - 8, Far)

    ' Y axes: the scale line at the plot side of its column, the numbers on the outer side.
    For i = 1 To Axes.Length - 1
      With Axes(i)
        Dim IsLeft As Boolean = i <= NumLeft
        Dim ColumnLeft As Integer = If(IsLeft, (i - 1) * ColumnSize, w - (Axes.Length - i) * ColumnSize)
        .PosX = If(IsLeft, ColumnLeft + ColumnSize - 2, ColumnLeft + 1)
        g.DrawLine(._Pen, .PosX, Plot.Top, .PosX, Plot.Bottom)
        g.DrawString(.Name, ScaleFont, ._Brush, New RectangleF(ColumnLeft, 2, ColumnSize, Plot.Top - 4), Center)
        For Each v In Ticks(RangeMin(i), RangeMax(i), .Stp)
          Dim y As Single = ToY(i, v)
          g.DrawLine(._Pen, .PosX - 3, y, .PosX + 3, y)
          g.DrawString(FormatValue(v), ScaleFont, ._Brush, .PosX + If(IsLeft, -3, 3), y, If(IsLeft, Far, Near))
        Next
      End With
    Next
  End Sub

  '        ----------------------------------------------------------------------------------------------        SetRange
  ''' <summary>
  ''' Min or Max given as a non-number (NaN) takes the data's own range: ValueMin and ValueMax,
  ''' which ReadDataFile keeps for a time X axis, otherwise the column's values in DataRows.
  ''' </summary>
  Private Sub SetRange(ByVal i As Integer)
    With Axes(i)
      Dim DataMin As Double = 0
      Dim DataMax As Double = 1
      If XaxisIsTime Then
        DataMin = .ValueMin
        DataMax = .ValueMax
      ElseIf HasColumn(i) Then
        DataMin = Double.MaxValue
        DataMax = Double.MinValue
        For Each Line In ReadLines
          DataMin = Math.Min(DataMin, DataRows(Line, .Column))
          DataMax = Math.Max(DataMax, DataRows(Line, .Column))
        Next
      End If
      RangeMin(i) = If(Double.IsNaN(.Min), DataMin, .Min)
      RangeMax(i) = If(Double.IsNaN(.Max), DataMax, .Max)
      If RangeMax(i) = RangeMin(i) Then RangeMax(i) = RangeMin(i) + 1
    End With
  End Sub

  '        ----------------------------------------------------------------------------------------------        Ticks
  ''' <summary>
  ''' The multiples of Stp between two ends. A step of 0, or one giving more than 100 ticks, is
  ''' replaced by a round step of about a fifth of the span: 1, 2 or 5 times a power of ten.
  ''' </summary>
  Private Function Ticks(ByVal a As Double, ByVal b As Double, ByVal Stp As Double) As List(Of Double)
    Dim Lo As Double = Math.Min(a, b)
    Dim Hi As Double = Math.Max(a, b)
    Stp = Math.Abs(Stp)
    If Stp = 0 OrElse (Hi - Lo) / Stp > 100 Then
      Dim Raw As Double = (Hi - Lo) / 5
      Dim Power As Double = Math.Pow(10, Math.Floor(Math.Log10(Raw)))
      Stp = Power * If(Raw / Power < 1.5, 1, If(Raw / Power < 3.5, 2, If(Raw / Power < 7.5, 5, 10)))
    End If
    Dim Result As New List(Of Double)
    For k = Math.Ceiling(Lo / Stp) To Math.Floor(Hi / Stp)
      Result.Add(k * Stp)
    Next
    Return Result
  End Function

  Private Function FormatValue(ByVal v As Double) As String
    Return v.ToString("G" & NumDigits)
  End Function

#End Region

#Region " TRACKS "

  '        ----------------------------------------------------------------------------------------------        DrawTracks
  ''' <summary>
  ''' Fast drawing keeps at most one point for each pixel column.
  ''' </summary>
  Private Sub DrawTracks(ByVal g As Graphics)
    g.SetClip(Plot)
    For i = 1 To Axes.Length - 1
      If Not HasColumn(i) Then Continue For
      Dim Points As New List(Of PointF)
      Dim LastPixel As Integer = Integer.MinValue
      For Each Line In ReadLines
        Dim p As PointF = PointOf(Line, i)
        If Form1.FastDrawing Then
          If CInt(p.X) = LastPixel Then Continue For
          LastPixel = CInt(p.X)
        End If
        Points.Add(p)
      Next

      ' The selected track is drawn thicker.
      Dim Size As Single = If(i = SelectedTrack, 3, 1)
      Using TrackPen As New Pen(Axes(i)._Color, Size)
        If GraphType <> 1 AndAlso Points.Count > 1 Then g.DrawLines(TrackPen, Points.ToArray)
      End Using
      If GraphType <> 0 Then
        For Each p In Points
          g.FillRectangle(Axes(i)._Brush, p.X - Size - 0.5!, p.Y - Size - 0.5!, 2 * Size + 1, 2 * Size + 1)
        Next
      End If
    Next
    g.ResetClip()
  End Sub

  Private Function HasColumn(ByVal i As Integer) As Boolean
    Return Axes(i).Column >= 0 AndAlso Axes(i).Column < DataRows.GetLength(1)
  End Function

  Private Function XValue(ByVal Line As Integer) As Double
    Return DataRows(Line, If(XaxisIsTime, 0, Axes(0).Column))
  End Function

  Private Function PointOf(ByVal Line As Integer, ByVal i As Integer) As PointF
    Return New PointF(ToX(XValue(Line)), ToY(i, DataRowsSmoothed(Line, Axes(i).Column)))
  End Function

  ' Pixels are kept within +-100000, which GDI+ still draws.
  Private Function ToX(ByVal v As Double) As Single
    Return CSng(Math.Max(-100000, Math.Min(100000, Plot.Left + (v - RangeMin(0)) / (RangeMax(0) - RangeMin(0)) * Plot.Width)))
  End Function

  Private Function ToY(ByVal i As Integer, ByVal v As Double) As Single
    Return CSng(Math.Max(-100000, Math.Min(100000, Plot.Bottom - (v - RangeMin(i)) / (RangeMax(i) - RangeMin(i)) * Plot.Height)))
  End Function

#End Region

#Region " TRACK INFO "

  '        ----------------------------------------------------------------------------------------------        PrepareTrackInfo
  ''' <summary>
  ''' Finds the data line nearest to x, then the track whose point on that line lies within 6 pixels
  ''' of y, nearest first. SelectedTrack and TrackInfo name it, or are -1 and "".
  ''' </summary>
  Friend Sub PrepareTrackInfo(ByVal x As Integer, ByVal y As Integer)
    SelectedTrack = -1
    TrackInfo = ""
    ' Data or axes read after the last drawing wait for the next one.
    If LastLine < 0 OrElse DrawnRows IsNot DataRows OrElse DrawnAxes IsNot Axes Then Exit Sub

    Dim NearestLine As Integer = ReadLines(0)
    Dim Distance As Single = Single.MaxValue
    For Each Line In ReadLines
      Dim d As Single = Math.Abs(ToX(XValue(Line)) - x)
      If d < Distance Then
        Distance = d
        NearestLine = Line
      End If
    Next

    Distance = 6
    For i = 1 To Axes.Length - 1
      If Not HasColumn(i) Then Continue For
      Dim d As Single = Math.Abs(PointOf(NearestLine, i).Y - y)
      If d <= Distance Then
        Distance = d
        SelectedTrack = i
      End If
    Next
    If SelectedTrack < 0 Then Exit Sub

    With Axes(SelectedTrack)
      TrackInfo = .Name & " = " & FormatValue(DataRowsSmoothed(NearestLine, .Column)) &
                  "   " & Axes(0).Name & " = " & FormatValue(XValue(NearestLine) / XaxisTimeUnit)
    End With
  End Sub

#End Region

End Class
