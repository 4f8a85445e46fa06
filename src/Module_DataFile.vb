''' <summary>
''' Loads a semicolon-separated data file into DataRows for the graph, using the axes and time flag
''' decoded from the options. SelectDataFile picks a file, reads it in full, then sets the X time
''' unit. ReadDataFile limits the read to a trackbar fraction of the last lines, finds the first
''' numeric line, and fills rows. In time mode column 0 becomes seconds since the first date, and
''' axis ranges are widened. TestDataFile polls the file's write time and redraws after a change.
''' </summary>
Module Module_DataFile

#Region " VARIABLES "

  ''' <summary>
  ''' Holds the startup folder until a file is chosen, so the first dialog opens in that folder's
  ''' parent.
  ''' </summary>
  Friend DataFilePathAndName As String = Application.StartupPath
  Friend DataLines() As String = {}

  Friend LeftColumnsCount As Integer = 1
  Friend ColumnSize As Integer = 44
  Friend NumDigits As Integer = 4

  Friend NumDataLines As Integer
  Friend NumDataColumns As Integer
  Friend FirstValidLine As Integer
  Friend StartDate As Date
  Friend DataRows(,) As Double = New Double(-1, -1) {}
  Friend DataRowsSmoothed(,) As Double = New Double(-1, -1) {}

  ''' <summary>
  ''' Set only by a full read with ReadLengthBefore; the Visible_ values are derived from it.
  ''' </summary>
  Friend File_NumLines As Integer = 0
  Friend Visible_NumLines As Integer = 0
  Friend Visible_FirstLine As Integer = 0
  Friend ScaleFromRight As Boolean = True

#End Region

#Region " SELECT DATA FILE "

  '        ----------------------------------------------------------------------------------------------        SelectDataFile
  Friend Sub SelectDataFile()


    Dim o As New OpenFileDialog

    o.InitialDirectory = IO.Path.GetDirectoryName(DataFilePathAndName)
    If Not IO.Directory.Exists(o.InitialDirectory) Then o.InitialDirectory = Application.StartupPath()
    o.Multiselect = True
    o.Filter = "Data file (*.*)|*.*"
    o.DefaultExt = ".txt"

    IO.Directory.CreateDirectory(o.InitialDirectory)
    ' Queued before ShowDialog, so these keystrokes reach the dialog once it is open and type the
    ' previous file name.
    SendKeys.Send("+{TAB}+{TAB}" & EscapeSpecialCharacters(IO.Path.GetFileName(DataFilePathAndName)) & "{TAB}{TAB}")

    If o.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
    DataFilePathAndName = o.FileName

    Form1.gbox_Graph.Text = IO.Path.GetFileName(DataFilePathAndName)

    ReadDataFile(True)

    SetXaxisTimeUnit()

  End Sub

#End Region

#Region " READ DATA FILE "

  '        ----------------------------------------------------------------------------------------------        ReadDataFile
  Friend Sub ReadDataFile(Optional ByVal ReadLengthBefore As Boolean = False)
    Try
      If ReadLengthBefore Then
        ' This full read gives the total line count that the trackbar fraction below is taken
        ' from.
        DataLines = IO.File.ReadAllLines(DataFilePathAndName)
        File_NumLines = DataLines.Length()
      End If
      ReadDataFile_Protected()
    Catch
      ' Any exception, including a bad date or number, lands here and leaves DataRows partly
      ' filled.
      Exit Sub 'if file locked, try again at next timer
    End Try
  End Sub
  '        ----------------------------------------------------------------------------------------------        ReadDataFile_Protected
  Private Sub ReadDataFile_Protected()


    'exit if file is empty or axis not set
    If Not My.Computer.FileSystem.FileExists(DataFilePathAndName) Then Exit Sub
    If Axes.Length = 0 Then Exit Sub

    If File_NumLines > 0 Then
      If XaxisIsTime Then
        ' The trackbar value is in thousandths. For example, 2000 lines at 250 gives 500 lines,
        ' and anything under 10 is raised to 10.
        Visible_NumLines = CInt(File_NumLines * Form1.TrackBar1.Value / 1000)
        Visible_FirstLine = 0
        If Visible_NumLines < 10 Then Visible_NumLines = 10
      Else
        Visible_FirstLine = 0
        Visible_NumLines = File_NumLines - Visible_FirstLine
      End If
    End If

    ' Read all lines of the file in memory 
    If XaxisIsTime And Form1.TrackBar1.Value < 1000 Then
      'read only the last lines of the file
      DataLines = ReadLastFileLines(DataFilePathAndName, Visible_NumLines)
    Else
      DataLines = IO.File.ReadAllLines(DataFilePathAndName)
    End If

    'find first valid data line 
    NumDataLines = DataLines.Length
    ' With two lines or fewer the previous DataRows is kept.
    If NumDataLines <= 2 Then Exit Sub
    Dim s As String
    FirstValidLine = -1
    ' Scans at most the first 51 lines for one starting with a digit, optionally after a sign.
    ' "-5;3" qualifies, while a header like "Time;Value" is skipped.
    For i = 0 To 50
      If i >= DataLines.Length Then Exit For
      If DataLines(i) = "" Then Continue For
      s = Left(DataLines(i), 1)
      If InStr("-+", s) > 0 Then s = Mid(DataLines(i), 2, 1)
      If InStr("1234567890", s) > 0 Then
        FirstValidLine = i
        Exit For
      End If
    Next
    If FirstValidLine < 0 Then Exit Sub

    If Visible_FirstLine > FirstValidLine Then
      FirstValidLine = Visible_FirstLine
    End If
    ' Find how many columns is the file
    Dim Cols() As String
    NumDataColumns = 1
    ' The width is the largest count over up to five lines; rows of any other width are skipped
    ' below and stay zero.
    For i = FirstValidLine To FirstValidLine + 4
      If i < DataLines.Length Then
        Cols = DataLines(i).Split(";"c)
        NumDataColumns = Math.Max(NumDataColumns, Cols.Length)
      End If
    Next

    ' set array for smoothing
    ReDim DataRows(NumDataLines - 1, NumDataColumns - 1)

    ' ------------ READ FILE AND CREATE THE ARRAY ------------

    If XaxisIsTime Then
      ' MinValue marks that no start date is known yet; the first parsed date becomes time zero.
      StartDate = Date.MinValue

      Dim DataColumns() As String
      Dim ThisDate As Date
      Dim ThisValue As Double

      For LineIndex = FirstValidLine To DataLines.Length - 1

        ' Split each line to columns 
        DataColumns = DataLines(LineIndex).Split(";"c)
        If DataColumns.Length <> NumDataColumns Then Continue For

        ' Starts at 1 because column 0 is filled with elapsed seconds instead.
        For ColumnIndex = 1 To DataColumns.Length - 1
          DataRows(LineIndex, ColumnIndex) = Val(DataColumns(ColumnIndex))
        Next

        ' convert date-time to seconds
        ThisDate = Date.Parse(DataColumns(Axes(0).Column))
        If StartDate = Date.MinValue Then
          StartDate = ThisDate
          Axes(0).ValueMin = 0
        End If
        ' Overwritten on every line, so it ends as the last line's offset. For example, 10:00:00
        ' then 10:01:30 gives 90.
        Axes(0).ValueMax = ThisDate.Subtract(StartDate).TotalSeconds
        DataRows(LineIndex, 0) = Axes(0).ValueMax


        ' calculate min/max for all the other columns
        For axisIndex = 1 To Axes.Length() - 1
          With Axes(axisIndex)
            If .Column < NumDataColumns Then
              ThisValue = Val(DataColumns(.Column))
              .ValueMin = Math.Min(.ValueMin, ThisValue)
              .ValueMax = Math.Max(.ValueMax, ThisValue)
            End If
          End With
        Next
      Next LineIndex

    Else
      ' Val takes a leading number and gives 0 for text, so non-numeric cells become zero.
      For LineIndex = FirstValidLine To DataLines.Length - 1

        ' Split each line to columns 
        Dim DataColumns() As String
        DataColumns = DataLines(LineIndex).Split(";"c)
        If DataColumns.Length <> NumDataColumns Then Continue For

        For i = 0 To DataColumns.Length - 1
          DataRows(LineIndex, i) = Val(DataColumns(i))
        Next

      Next LineIndex

    End If

  End Sub
#End Region

#Region " READ LAST FILE LINES "

  ''' <summary>
  ''' Reads the whole file and returns only its last NumLines lines, or all of them if the file is
  ''' shorter.
  ''' </summary>
  Public Function ReadLastFileLines(ByVal file As String, ByVal NumLines As Integer) As String()

    Dim all As String() = IO.File.ReadAllLines(file)
    Dim lines As Integer = Math.Min(all.Length, NumLines)
    Dim result(lines - 1) As String
    Array.Copy(all, all.Length - lines, result, 0, lines)
    Return result

  End Function
#End Region

#Region " TEST DATA FILE "

  '        ----------------------------------------------------------------------------------------------        TestDataFile
  Dim TestCount As Integer
  Friend Sub TestDataFile()

    ' Only every third call does the check.
    TestCount += 1
    If TestCount < 3 Then Exit Sub
    TestCount = 0


    If DataFilePathAndName Is Nothing Then Exit Sub

    ' The first call just records the file info, so a change is detected from the next check
    ' onward.
    Static LastInfo As System.IO.FileInfo = Nothing
    Dim Info As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(DataFilePathAndName)
    If LastInfo Is Nothing Then LastInfo = Info
    If Info.LastWriteTime <> LastInfo.LastWriteTime Then
      LastInfo = Info
      ' Called without ReadLengthBefore, so File_NumLines keeps the count from the last full read.
      ReadDataFile()
      SetXaxisTimeUnit()
      GraphPaper1.UpdateGraph()
    End If


  End Sub

#End Region

End Module
