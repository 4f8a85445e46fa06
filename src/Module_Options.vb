Module Module_Options

  '        ----------------------------------------------------------------------------------------------        SetXaxisTimeUnit
#Region " SET X AXIS TIME UNIT "

  Friend XaxisIsTime As Boolean
  Friend XaxisTimeUnit As Integer

  ''' <summary>
  ''' Axis 0 is the first X or Y line of the options. Ranges above 86400 s use days, above 3600 s
  ''' hours and above 60 s minutes, so 5000 s gives hours and exactly 3600 s gives minutes.
  ''' Axes(0).Name is replaced by the unit name only when the X axis is a time axis.
  ''' </summary>
  Friend Sub SetXaxisTimeUnit()
    If Axes.Length = 0 Or Not XaxisIsTime Then Exit Sub
    Dim TotalSeconds As Double = Axes(0).ValueMax - Axes(0).ValueMin
    If TotalSeconds > 86400 Then
      XaxisTimeUnit = 86400
      Axes(0).Name = "Days"
    ElseIf TotalSeconds > 3600 Then
      XaxisTimeUnit = 3600
      Axes(0).Name = "Hours"
    ElseIf TotalSeconds > 60 Then
      XaxisTimeUnit = 60
      Axes(0).Name = "Minutes"
    Else
      XaxisTimeUnit = 1
      Axes(0).Name = "Seconds"
    End If
  End Sub

#End Region

#Region " OPTIONS FILE and DEFS "

  ''' <summary>
  ''' This is a structure, so With Axes(i) edits the array element itself, while a copy in a local
  ''' variable would change only the copy.
  ''' </summary>
  Friend Structure AxisDefinition
    Public Axis As String
    Public Name As String
    Public Column As Integer
    Public Min As Double
    Public Max As Double
    Public Stp As Double
    Public ValueMin As Double
    Public ValueMax As Double
    Public Smoothing As Double
    Public OldValue As Double
    Public PosX As Single
    Public _Color As Color
    Public _Pen As Pen
    Public _Brush As SolidBrush
  End Structure

  Friend Axes() As AxisDefinition = {}
  Friend OptionsFilePathAndName As String = Application.StartupPath


#End Region

#Region " DECODE OPTIONS "


  '              Data Color                                10 TO 6b 4.71 61.51    0 477
  '              cReference                                lime
  '              Reference                                 1     0.0 100.1   0.1  0 255    

  Private Sub DecodeOptions()

    'Set default values for some special options
    XaxisIsTime = False
    ' These are reset on every decode, so a removed option line falls back to its default.
    ' NumDigits is not reset and keeps its last value.
    XaxisTimeUnit = 1
    ColumnSize = 44
    LeftColumnsCount = 0

    ' Axes are rebuilt from scratch, in the order their lines appear.
    For Each OldAxis As AxisDefinition In Axes
      OldAxis._Pen.Dispose()
      OldAxis._Brush.Dispose()
    Next
    ReDim Axes(-1)


    '  decode simple axis definition
    '  every line has 7 words separated by one ore more spaces       
    '  1.Axis       X or Y followed by a number to separate multiple meaning (ES.  X,   X2, Y, Y3 )
    '  2.Name      The name or description that will be visible on graph
    '  3.Column  Column of file corresponding to the axis
    '  4.Min           Minimum value of axis
    '  5.Max          Maximum value of axis
    '  6.Stp            Step of axis
    '  7.Color        list of numeric values of color or name of color (es. 128,64,32  or RED or PURPLE etc..)

    Dim Lines() As String = Form2.TextBox1.Lines
    For Each CurLine As String In Lines
      ' Comments are removed before spaces are collapsed so comment text cannot change the field
      ' count.
      CurLine = RemoveComments(CurLine)
      CurLine = ReplaceMultipleSpacesAndTabAndTrim(CurLine)
      Dim s1 As String = CurLine.ToUpper
      ' END stops only the axis lines. DecodeSpecialOptions still reads past it.
      If s1.StartsWith("END") Then Exit For
      Dim Fields() As String = CurLine.Split(" "c)
      ' Exactly seven words are required, so a name cannot contain spaces. Two-word option lines
      ' are handled in DecodeSpecialOptions.
      If Fields.Length <> 7 Then Continue For

      Dim Axis As String = Fields(0).ToUpper
      Dim ValName As String = Fields(1).ToUpper

      If Axis.StartsWith("X") Or Axis.StartsWith("Y") Then
        ReDim Preserve Axes(Axes.Length)
        With Axes(Axes.Length - 1)
          .Axis = Fields(0)                         ' 1. Axis       X or Y
          .Name = Fields(1)                        ' 2. Name      The name or description that will be visible on graph
          ' Val("3x") gives 3 and non-numeric text gives 0.
          .Column = CInt(Val(Fields(2)))        ' 3 Column    Column of file corresponding to the axis
          If IsNumeric(Fields(3)) Then
            .Min = Val(Fields(3))               ' 4. Minimum   Minimum value of axis
          Else
            .Min = Double.NaN
          End If

          If IsNumeric(Fields(4)) Then
            .Max = Val(Fields(4))                ' 5. Maximum  Maximum value of axis
          Else
            .Max = Double.NaN
          End If

          .Stp = Val(Fields(5))                    ' 6. Step    Step of axis
          ._Color = DecodeColor(Fields(6))       ' 7. Color    list of numeric values of color or name of color (es. 128,64,32  or RED or PURPLE etc..) 

          ._Pen = New Pen(._Color)
          ._Brush = New SolidBrush(._Color)
        End With
      End If

      If Axis.StartsWith("X") Then
        ' An X name containing TIME in any case makes the x axis a time axis. A later X line
        ' cannot turn it off.
        If ValName.Contains("TIME") Then XaxisIsTime = True
        ' x axis Time/Position
        SetXaxisTimeUnit()
      End If
    Next

    ' This runs after the axes are built because LEFTCOLUMNSCOUNT is clamped to their count.
    DecodeSpecialOptions()
    SetSmoothing()

  End Sub

#End Region

#Region " DECODE - COLOR  "

  '        ----------------------------------------------------------------------------------------------       DecodeColor
  Private Function DecodeColor(ByVal s As String) As Color

    '
    '  Syntax 1:     decimal 50, 100,150           ( comma or semicolon )
    '  Syntax 2:     name        "Red"             ( name of color)  
    '  Tables of named colors http://www.w3schools.com/html/html_colornames.asp
    '

    ' An unknown name gives a colour with alpha 0, as does Transparent, so both fall through to
    ' numeric parsing.
    Dim Color As Color = Color.FromName(s)

    If Color.A = 0 Then
      'Bisogna convertire ';' in ',' per poterlo usare con Split
      s = s.Replace(";", ",")
      '
      Dim Items() As String = s.Split(","c)

      If Items.Length = 3 Then
        Color = Color.FromArgb(Val_Int_0_255(Items(0)), _
                                Val_Int_0_255(Items(1)), _
                                Val_Int_0_255(Items(2)))
      Else
        ' Anything other than three parts gives black.
        Color = Color.Black
      End If


    End If

    Return Color
  End Function
  '        ----------------------------------------------------------------------------------------------        Val_Int_0_255
  Private Function Val_Int_0_255(ByVal l As String) As Integer
    Dim v As Double = Val(l)

    If v < 0 Then v = 0
    If v > 255 Then v = 255

    ' The value is clamped first, then CInt rounds half to even: 300 gives 255, -5 gives 0 and 2.5
    ' gives 2.
    Return CInt(v)
  End Function

#End Region

#Region " DECODE - SPECIAL OPTIONS  "

  '        ----------------------------------------------------------------------------------------------        DecodeSpecialOptions
  Private Sub DecodeSpecialOptions()
    Dim Lines() As String = Form2.TextBox1.Lines
    For Each CurLine As String In Lines
      CurLine = RemoveComments(CurLine)
      CurLine = ReplaceMultipleSpacesAndTabAndTrim(CurLine)
      Dim Fields() As String = CurLine.Split(" "c)
      '
      '   2 fields:   fieldname   fieldvalue    ----------------------------------------
      If Fields.Length = 2 Then
        Dim FieldName As String = Fields(0).ToUpper

        ' StartsWith means longer words with this prefix match too. The clamp excludes axis 0, so
        ' with 4 axes a value of 9 becomes 3.
        If FieldName.StartsWith("LEFTCOLUMNSCOUNT") Then
          LeftColumnsCount = CInt(Val(Fields(1)))
          If LeftColumnsCount > Axes.Length - 1 Then LeftColumnsCount = Axes.Length - 1
        End If

        If FieldName.StartsWith("COLUMNSIZE") Then
          ColumnSize = CInt(Val(Fields(1)))
          If ColumnSize < 24 Then ColumnSize = 24
          If ColumnSize > 99 Then ColumnSize = 99
        End If

        If FieldName.StartsWith("NUMDIGITS") Then
          NumDigits = CInt(Val(Fields(1)))
          If NumDigits < 2 Then NumDigits = 2
          If NumDigits > 9 Then NumDigits = 9
        End If

        '
        '   3 fields:    axisname   numdecimal   smoothing    ----------------------------------------
      ElseIf Fields.Length = 3 Then

      End If


    Next

  End Sub

#End Region

  ''' <summary>
  ''' Axes 1 to LeftColumnsCount take TrackBar2, the rest take TrackBar3, and axis 0 takes neither.
  ''' With 5 axes and a count of 2, axes 1-2 use TrackBar2 and axes 3-4 use TrackBar3.
  ''' </summary>
  Friend Sub SetSmoothing()
    Dim Smoothing As Integer = Form1.TrackBar2.Value
    For i = 1 To LeftColumnsCount
      Axes(i).Smoothing = Smoothing
    Next

    Smoothing = Form1.TrackBar3.Value
    For i = LeftColumnsCount + 1 To Axes.Length() - 1
      Axes(i).Smoothing = Smoothing
    Next
  End Sub

#Region " OPTIONS LINES "

  ' The comment marker: it and all after it on a line are not read. Not ";", which DecodeColor
  ' accepts inside a colour (128;64;32).
  Friend Const CommentMarker As String = "#"

  '        ----------------------------------------------------------------------------------------------        RemoveComments
  Friend Function RemoveComments(ByVal s As String) As String
    Dim i As Integer = s.IndexOf(CommentMarker)
    If i >= 0 Then s = s.Substring(0, i)
    Return s
  End Function

  '        ----------------------------------------------------------------------------------------------        ReplaceMultipleSpacesAndTabAndTrim
  ''' <summary>
  ''' Tabs become spaces and runs of spaces one space, then the ends are trimmed, so the fields can
  ''' be split on single spaces.
  ''' </summary>
  Friend Function ReplaceMultipleSpacesAndTabAndTrim(ByVal s As String) As String
    s = s.Replace(vbTab, " ")
    Do While s.Contains("  ")
      s = s.Replace("  ", " ")
    Loop
    Return s.Trim
  End Function

#End Region

#Region " READ & WRITE OPTIONS FILE "
  '        ----------------------------------------------------------------------------------------------        ReadOptionsFile
  Friend Sub ReadOptionsFile()

    ' For strings, = Nothing is also true for an empty path.
    If OptionsFilePathAndName = Nothing Then Exit Sub
    If Not IO.File.Exists(OptionsFilePathAndName) Then Exit Sub

    Dim OldEventsAreEnabled As Boolean = EventsAreEnabled
    ' Events are off while the editor is loaded so that setting the text triggers no change
    ' handling.
    EventsAreEnabled = False
    Form2.TextBox1.InitWithText(IO.File.ReadAllText(OptionsFilePathAndName))
    Form2.TextBox1.SetFirstVisibleLine(Form2.Options_FirstVisibleLine)
    EventsAreEnabled = OldEventsAreEnabled

    ' Decoding reads the editor lines, so it must follow loading the text.
    DecodeOptions()
    Form2.GroupBox1.Text = IO.Path.GetFileName(OptionsFilePathAndName)
  End Sub

  '        ----------------------------------------------------------------------------------------------        SelectOptionsFile
  Friend Sub SelectOptionsFile()
    Dim o As New OpenFileDialog
    o.InitialDirectory = IO.Path.GetDirectoryName(OptionsFilePathAndName)
    If Not IO.Directory.Exists(o.InitialDirectory) Then o.InitialDirectory = Application.StartupPath()
    o.Filter = "Options file (*.txt)|*.txt|All files (*.*)|*.*"

    If o.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
    OptionsFilePathAndName = o.FileName

    ReadOptionsFile()
    ' The new axes may take other columns, so the data is read again for them.
    ReadDataFile(True)
    SetXaxisTimeUnit()
  End Sub

  '        ----------------------------------------------------------------------------------------------        SaveOptionsFile
  Friend Sub SaveOptionsFile()
    Dim s As New SaveFileDialog
    s.InitialDirectory = IO.Path.GetDirectoryName(OptionsFilePathAndName)
    s.FileName = IO.Path.GetFileName(OptionsFilePathAndName)
    s.Filter = "Options file (*.txt)|*.txt|All files (*.*)|*.*"

    If s.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
    ' Later edits go to the new file.
    OptionsFilePathAndName = s.FileName
    WriteOptionsFile()
    Form2.GroupBox1.Text = IO.Path.GetFileName(OptionsFilePathAndName)
  End Sub

  '        ----------------------------------------------------------------------------------------------        WriteOptionsFile
  Friend Sub WriteOptionsFile()
    ' The file is written from the editor text, then decoded from that same text.
    IO.File.WriteAllText(OptionsFilePathAndName, Form2.TextBox1.Text)
    DecodeOptions()
  End Sub

#End Region

End Module
