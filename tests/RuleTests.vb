''' <summary>
''' The rules that the jobs rest on: decoding the options, reading the data, the time unit, the
''' graph's ranges, commenting, SendKeys escaping, form positions and cancelled dialogs.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub OptionLinesAreReadPastCommentsTabsAndSpaces()
        LoadExample()
        IO.File.WriteAllLines(OptionsFile, {
            "# a comment line",
            "X" & vbTab & "Time   0 auto auto 0 Black   # the time axis",
            "  Y1   Warm  1  10  30  5  Red",
            "#Y2 Commented 2 0 1 1 Blue",
            "Y2 Six 2 0 1 Blue",
            "Y3 Semicolons 3 0 100 10 128;64;32",
            "Y4 Clamped 3 0 100 10 300,-5,2.5",
            "Y5 Unknown 3 0 100 10 NoSuchColour",
            "END",
            "Y6 AfterEnd 1 0 1 1 Red",
            "LEFTCOLUMNSCOUNT 9", "COLUMNSIZE 5", "NUMDIGITS 20"})
        ReadOptionsFile()
        ' Skip(1) passes over the X axis. Of the six Y lines, only four become axes: the commented
        ' Y2, the six-field Y2 and Y6 after END are all dropped.
        Assert.Equal({"Warm", "Semicolons", "Clamped", "Unknown"}, Axes.Skip(1).Select(Function(a) a.Name))
        ' "auto" as the X maximum is stored as NaN.
        Assert.True(Double.IsNaN(Axes(0).Max))
        Assert.Equal(30, Axes(1).Max)
        Assert.Equal(Color.Red.ToArgb, Axes(1)._Color.ToArgb)
        Assert.Equal(Color.FromArgb(128, 64, 32).ToArgb, Axes(2)._Color.ToArgb)
        ' Colour parts are held to 0..255, so 300 becomes 255 and -5 becomes 0, and 2.5 becomes 2.
        Assert.Equal(Color.FromArgb(255, 0, 2).ToArgb, Axes(3)._Color.ToArgb)
        ' A colour name that is not known falls back to Black.
        Assert.Equal(Color.Black.ToArgb, Axes(4)._Color.ToArgb)
        ' The settings written after END do not come through as 9, 5 and 20.
        Assert.Equal({4, 24, 9}, {LeftColumnsCount, ColumnSize, NumDigits})
    End Sub

    <Fact>
    Public Sub DataStartsAtTheFirstNumberLineAndOtherWidthsAreSkipped()
        LoadExample()
        IO.File.WriteAllText(OptionsFile, "X Position 0 auto auto 0 Black" & vbLf & "Y Value 1 auto auto 0 Red")
        ReadOptionsFile()
        ' The header and the empty line come before the first number line, so FirstValidLine is 2.
        ' DataRows is indexed by file line, and "3;7" has too few fields, so row 4 keeps 0 in
        ' column 1.
        IO.File.WriteAllLines(DataFile, {"Position;Value;Other", "", "-3;1.5;0", "2;2.5;0", "3;7", "4;4.5;0"})
        ReadDataFile(True)
        Assert.False(XaxisIsTime)
        Assert.Equal(2, FirstValidLine)
        Assert.Equal(-3, DataRows(2, 0))
        Assert.Equal(0, DataRows(4, 1))
        Assert.Equal(4.5, DataRows(5, 1))
        ' Two lines are too few: the data read before is kept.
        IO.File.WriteAllLines(DataFile, {"1;1", "2;2"})
        ReadDataFile(True)
        Assert.Equal(4.5, DataRows(5, 1))
    End Sub

    <Fact>
    Public Sub TheTimeUnitFollowsTheSpan()
        LoadExample()
        Dim Names As New List(Of String)
        ' Each boundary is tried exactly and one second past. The unit moves up only when the span
        ' is larger than the boundary, so 60 stays in seconds and 61 is in minutes.
        For Each Span In {60, 61, 3600, 3601, 86400, 86401}
            Axes(0).ValueMin = 0
            Axes(0).ValueMax = Span
            SetXaxisTimeUnit()
            Names.Add(Axes(0).Name & XaxisTimeUnit)
        Next
        Assert.Equal({"Seconds1", "Minutes60", "Minutes60", "Hours3600", "Hours3600", "Days86400"}, Names)
    End Sub

    <Fact>
    Public Sub AnXAxisOfValuesTakesItsRangeFromTheData()
        LoadExample()
        IO.File.WriteAllText(OptionsFile, "X Position 0 auto auto 0 Black" & vbLf & "Y Value 1 0 10 0 Red")
        ReadOptionsFile()
        IO.File.WriteAllLines(DataFile, {"-3;1", "0;5", "7;9"})
        ReadDataFile(True)
        GraphPaper1.UpdateGraph()
        ' An X axis of values hides TrackBar1.
        Assert.False(MainForm.TrackBar1.Visible)
        ' The first line (x = -3, the smallest) lies at the left end of the red track.
        Dim bmp As New Bitmap(MainForm.pbox_Graph.Image)
        ' Scans columns from the left for the first strongly red pixel, in rows 40 to Height-31.
        ' This keeps clear of the top and bottom margins of the image.
        Dim x As Integer = Enumerable.Range(0, bmp.Width).First(Function(i) Enumerable.Range(40, bmp.Height - 70).Any(Function(j) bmp.GetPixel(i, j).R > 200 And bmp.GetPixel(i, j).G < 90))
        Dim y As Integer = Enumerable.Range(40, bmp.Height - 70).First(Function(j) bmp.GetPixel(x, j).R > 200 And bmp.GetPixel(x, j).G < 90)
        GraphPaper1.PrepareTrackInfo(x, y)
        Assert.Equal("Value = 1   Position = -3", GraphPaper1.TrackInfo)
        ' With no axes the graph is drawn empty.
        IO.File.WriteAllText(OptionsFile, "")
        ReadOptionsFile()
        GraphPaper1.UpdateGraph()
        GraphPaper1.PrepareTrackInfo(x, y)
        Assert.Equal("", GraphPaper1.TrackInfo)
    End Sub

    <Fact>
    Public Sub CommentingTouchesTheSelectedLinesAsOneUndoStep()
        Dim t As New SimpleRTB
        t.InitWithText("a" & vbLf & "#b" & vbLf & "c")
        ' Loading text with InitWithText leaves nothing to undo.
        Assert.False(t.Editor_CanUndo)
        ' A selection ending at the start of a line leaves that line out.
        t.Select(0, 5)
        t.CommentSelectedLines(True)
        Assert.Equal("#a" & vbLf & "##b" & vbLf & "c", t.Text)
        t.Select(0, t.TextLength)
        ' Uncommenting takes one # off each line that starts with one.
        t.CommentSelectedLines(False)
        Assert.Equal("a" & vbLf & "#b" & vbLf & "c", t.Text)
        ' A single undo brings back every line, so the whole uncomment was one undo step.
        t.ExecUndo()
        Assert.Equal("#a" & vbLf & "##b" & vbLf & "c", t.Text)
    End Sub

    <Fact>
    Public Sub SendKeysCharactersInAFileNameAreEscaped()
        ' Each of + ( ) [ ] { } % ^ ~ is wrapped in braces, and other characters pass through
        ' unchanged.
        Assert.Equal("a{+}b{(}1{)}{[}x{]}{{}y{}}{%}{^}{~}.txt", EscapeSpecialCharacters("a+b(1)[x]{y}%^~.txt"))
    End Sub

    <Fact>
    Public Sub FormsAreBroughtBackOnScreen()
        LoadExample()
        Dim Area As Rectangle = Screen.PrimaryScreen.WorkingArea
        MainForm.Location = New Point(-5000, -5000)
        ' The form is expected to be moved back so that it at least overlaps the working area.
        Assert.True(Area.IntersectsWith(MainForm.Bounds))
        ' The button is clicked here only when the editor is already showing, so that the later
        ' click opens it and applies the new position.
        If EditorForm.Visible Then MainForm.BTN_EditOptions.PerformClick()
        ' A position 10 pixels inside the corner would leave almost all of the editor off screen.
        ' The assertion requires it to lie wholly inside the working area.
        Form2_PositionX = Area.Right - 10
        Form2_PositionY = Area.Bottom - 10
        MainForm.BTN_EditOptions.PerformClick()
        Assert.True(Area.Contains(EditorForm.Bounds))
    End Sub

    <Fact>
    Public Sub CancelledDialogsChangeNothing()
        LoadExample()
        For Each Button In {MainForm.BTN_SelectFile, MainForm.BTN_SelectOptions}
            ' Arms a Cancel answer before each click, because the timer stops once it has answered
            ' one dialog.
            AnswerFileDialog(Nothing)
            Button.PerformClick()
        Next
        AnswerFileDialog(Nothing)
        Press(EditorForm.chk_Save)
        ' After every cancel, the file paths, the group box title and the example's four axes are
        ' left as they were.
        Assert.Equal({DataFile, OptionsFile, "options.txt"}, {DataFilePathAndName, OptionsFilePathAndName, EditorForm.GroupBox1.Text})
        Assert.Equal(4, Axes.Length)
    End Sub

End Class
