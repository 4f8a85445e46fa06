''' <summary>
''' One test a job, each through the program's own buttons, handlers and timers.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub StartBringsBackTheLastFilesAndSettings()
        CopyExamples()
        ' The settings are given as the Name=Value lines that Load_INI reads with Val:
        ' FastDrawing=-1 is how Save_INI writes True, and any value other than 0 turns fast
        ' drawing on; GraphType 2 Mod 3 stays 2, lines with points.
        StartProgram("TrackBar3=4", "GraphType=2", "FastDrawing=-1")
        Assert.StartsWith("SelteNex", MainForm.Text)
        Assert.True(EditorForm.Visible)
        Assert.Equal("data.txt", MainForm.gbox_Graph.Text)
        Assert.Equal("options.txt", EditorForm.GroupBox1.Text)
        Assert.Equal({"Minutes", "Temperature", "Pressure", "Humidity"}, Axes.Select(Function(a) a.Name))
        Assert.Equal(41, NumDataLines)
        Assert.Equal(4, MainForm.TrackBar3.Value)
        Assert.Equal(2, GraphPaper1.GraphType)
        ' The yellow back colour marks fast drawing as on; the fast drawing test checks the same
        ' colour and WhiteSmoke for off.
        Assert.Equal(Color.FromArgb(255, 240, 100).ToArgb, MainForm.BTN_FastDrawing.BackColor.ToArgb)
        ' The first timer tick draws the graph.
        Assert.True(CountPixels(MainForm.pbox_Graph.Image, Color.Red) > 100)
    End Sub

    <Fact>
    Public Sub SelectFileGraphsTheChosenFile()
        LoadExample()
        Dim Other As String = IO.Path.Combine(Folder, "other.txt")
        ' Only the first 11 lines are copied, so a count of 11 rather than 41 shows that the
        ' chosen file was read, not the old one.
        IO.File.WriteAllLines(Other, IO.File.ReadAllLines(DataFile).Take(11))
        AnswerFileDialog(Other)
        MainForm.BTN_SelectFile.PerformClick()
        Assert.Equal("other.txt", MainForm.gbox_Graph.Text)
        Assert.Equal(11, NumDataLines)
    End Sub

    <Fact>
    Public Sub EditFileHandsTheFileToTheDesktopOpener()
        LoadExample()
        ' A logging xdg-open first on PATH stands for the desktop's opener.
        Dim Bin As String = IO.Path.Combine(Folder, "bin")
        Dim Log As String = IO.Path.Combine(Folder, "opened.log")
        IO.Directory.CreateDirectory(Bin)
        IO.File.Delete(Log)
        ' The script writes each argument it gets on its own line of the log. A path with a space,
        ' such as "my data.txt", passed as two arguments would leave two lines, so a log equal to
        ' the one path shows that it arrived whole.
        IO.File.WriteAllText(IO.Path.Combine(Bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" >> '" & Log & "'" & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(Bin, "xdg-open")).WaitForExit()
        Dim OldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Putting Bin first makes the script the opener that is found. PATH is restored right
        ' after the click, so the opener must be started by the click itself.
        Environment.SetEnvironmentVariable("PATH", Bin & ":" & OldPath)
        DataFilePathAndName = IO.Path.Combine(Folder, "my data.txt")
        IO.File.Copy(DataFile, DataFilePathAndName, True)
        MainForm.BTN_EditFile.PerformClick()
        Environment.SetEnvironmentVariable("PATH", OldPath)
        ' The wait gives the started process time to write the log before it is read.
        Pump(500)
        Assert.Equal({DataFilePathAndName}, IO.File.ReadAllLines(Log))
    End Sub

    <Fact>
    Public Sub SelectAxisOptionsLoadsDecodesAndRedraws()
        LoadExample()
        Dim Other As String = IO.Path.Combine(Folder, "purple.txt")
        ' One X and one Y axis, so Axes must hold 2 entries. No axis is green any more, so any
        ' green pixel would mean the old drawing survived; UpdateGraph always clears a new bitmap.
        IO.File.WriteAllText(Other, "X Time 0 auto auto 0 Black" & vbLf & "Y Temp 1 10 35 5 Purple" & vbLf & "LEFTCOLUMNSCOUNT 1")
        AnswerFileDialog(Other)
        MainForm.BTN_SelectOptions.PerformClick()
        Assert.Equal("purple.txt", EditorForm.GroupBox1.Text)
        Assert.Contains("Y Temp 1", EditorForm.TextBox1.Text)
        Assert.Equal(2, Axes.Length)
        Assert.True(CountPixels(MainForm.pbox_Graph.Image, Color.Purple) > 100)
        Assert.Equal(0, CountPixels(MainForm.pbox_Graph.Image, Color.Green))
    End Sub

    <Fact>
    Public Sub EditAxisOptionsTogglesTheEditorAndEveryEditRedraws()
        LoadExample()
        ' The editor may already be open at start, as Load_INI sets Form2_VisibleAtStart, so one
        ' click first gives a known hidden state.
        If EditorForm.Visible Then MainForm.BTN_EditOptions.PerformClick()
        Assert.False(EditorForm.Visible Or Form2_IsVisible)
        MainForm.BTN_EditOptions.PerformClick()
        Assert.True(EditorForm.Visible And Form2_IsVisible)
        With EditorForm.TextBox1
            ' The first "Green" in the options belongs to the fourth axis, Axes(3), which is then
            ' checked for its new colour.
            .Select(.Text.IndexOf("Green"), 5)
            .SelectedText = "Purple"
        End With
        ' No save is pressed: the edit alone must write the options file, decode it and redraw.
        Pump(100)
        Assert.Contains("Purple", IO.File.ReadAllText(OptionsFile))
        Assert.Equal(Color.Purple.ToArgb, Axes(3)._Color.ToArgb)
        Assert.True(CountPixels(MainForm.pbox_Graph.Image, Color.Purple) > 100)
    End Sub

    <Fact>
    Public Sub SaveOptionsAsWritesTheTextAndLaterEditsGoThere()
        LoadExample()
        Dim Saved As String = IO.Path.Combine(Folder, "saved.txt")
        IO.File.Delete(Saved)
        ' The answer is set before the press, so the save dialog that chk_Save opens gets this
        ' path.
        AnswerFileDialog(Saved)
        Press(EditorForm.chk_Save)
        Assert.Equal(EditorForm.TextBox1.Text, IO.File.ReadAllText(Saved))
        Assert.Equal("saved.txt", EditorForm.GroupBox1.Text)
        ' The appended text must go to the saved file only, so the editor now works on that file.
        EditorForm.TextBox1.AppendText(vbLf & "NUMDIGITS 3")
        Assert.EndsWith("NUMDIGITS 3", IO.File.ReadAllText(Saved))
        Assert.DoesNotContain("NUMDIGITS 3", IO.File.ReadAllText(OptionsFile))
    End Sub

    <Fact>
    Public Sub CommentedLinesStopCountingAsOptions()
        LoadExample()
        Dim t As SimpleRTB = EditorForm.TextBox1
        Dim Original As String = t.Text
        ' From the Pressure line into the Humidity line.
        t.Select(t.Text.IndexOf("Pressure"), t.Text.IndexOf("Humidity") - t.Text.IndexOf("Pressure") + 2)
        Press(EditorForm.chk_Comment)
        Assert.Equal({"Minutes", "Temperature"}, Axes.Select(Function(a) a.Name))
        Assert.Contains("#Y2      Pressure", IO.File.ReadAllText(OptionsFile))
        Assert.Contains("#Y3      Humidity", t.Text)
        Press(EditorForm.chk_Uncomment)
        ' CommentSelectedLines leaves the changed lines selected, from the start of the first to
        ' the end of the last, so uncommenting acts on the same two lines and gives back the text
        ' exactly.
        Assert.Equal(Original, t.Text)
        Assert.Equal(4, Axes.Length)
    End Sub

    <Fact>
    Public Sub UndoAndRedoStepThroughTheEditsInOrder()
        LoadExample()
        Dim t As SimpleRTB = EditorForm.TextBox1
        Dim Original As String = t.Text
        t.Select(0, 0)
        ' Each of the two edits raises OnTextChanged, which puts the text before it on UndoList:
        ' two undo steps. Original, then Once.
        t.SelectedText = "A"
        Dim Once As String = t.Text
        t.AppendText("B")
        Dim Twice As String = t.Text
        ' Each undo moves the current text to RedoList through MoveStep and shows the last one
        ' taken from UndoList.
        Press(EditorForm.chk_Undo, "OnMouseDown")
        Assert.Equal(Once, t.Text)
        Press(EditorForm.chk_Undo, "OnMouseDown")
        Assert.Equal(Original, t.Text)
        Pump(150)
        ' UndoList is now empty and RedoList holds both later texts, so after the wait only redo
        ' may be enabled.
        Assert.False(EditorForm.chk_Undo.Enabled)
        Assert.True(EditorForm.chk_Redo.Enabled)
        Press(EditorForm.chk_Redo, "OnMouseDown")
        Press(EditorForm.chk_Redo, "OnMouseDown")
        Assert.Equal(Twice, t.Text)
        ' An undo or redo is an edit like any other, so the options file follows it.
        Assert.Equal(Twice, IO.File.ReadAllText(OptionsFile))
        Pump(150)
        Assert.True(EditorForm.chk_Undo.Enabled)
        Assert.False(EditorForm.chk_Redo.Enabled)
    End Sub

    <Fact>
    Public Sub HelpShowsTheOptionsSyntax()
        LoadExample()
        Press(EditorForm.chk_Help)
        Dim Help As FormOptionsHelp = SelteNex.My.MyProject.Forms.FormOptionsHelp
        Assert.True(Help.Visible)
        Assert.Contains("LEFTCOLUMNSCOUNT", Help.rtb_Help.Text)
        ' The help must appear as shown text, not as the RTF source.
        Assert.DoesNotContain("\rtf", Help.rtb_Help.Text)
        Help.Close()
    End Sub

    <Fact>
    Public Sub EditorZoomIsAppliedAndKeptAcrossRuns()
        LoadExample()
        ZoomFactor_Form2 = 1
        EditorForm.SetZoom()
        Dim Normal As Single = EditorForm.TextBox1.Font.Size
        ZoomFactor_Form2 = 2
        EditorForm.SetZoom()
        ' SimpleRTB scales the font it had before the first zoom, so zoom 2 doubles the normal
        ' size instead of growing on each call. The last argument compares to one decimal place.
        Assert.Equal(Normal * 2, EditorForm.TextBox1.Font.Size, 1)
        ' Save_INI writes the zoom with the invariant culture and Load_INI reads it back with Val,
        ' so 2 comes back unchanged after a restart.
        StartProgram()
        Assert.Equal(2, ZoomFactor_Form2)
        Assert.Equal(Normal * 2, EditorForm.TextBox1.Font.Size, 1)
    End Sub

    <Fact>
    Public Sub ChangeGraphTypeCyclesThreeDrawings()
        LoadExample()
        Dim Counts As New List(Of Integer)
        For i = 0 To 3
            Counts.Add(CountPixels(MainForm.pbox_Graph.Image, Color.Green))
            MainForm.BTN_ChangeGraphType.PerformClick()
            Pump(100)
        Next
        ' Lines, points, lines with points, and lines again.
        Assert.NotEqual(Counts(0), Counts(1))
        ' Type 2 draws the lines and the squares over them, so it colours more pixels than either
        ' alone.
        Assert.True(Counts(2) > Counts(0) And Counts(2) > Counts(1))
        ' Three clicks bring the type back to 0, which draws the same image again.
        Assert.Equal(Counts(0), Counts(3))
    End Sub

    <Fact>
    Public Sub FastDrawingTogglesAPlainerDrawing()
        LoadExample()
        Dim Smooth As Integer = CountPixels(MainForm.pbox_Graph.Image, Color.Green, 1)
        MainForm.BTN_FastDrawing.PerformClick()
        Pump(100)
        Assert.Equal(Color.FromArgb(255, 240, 100).ToArgb, MainForm.BTN_FastDrawing.BackColor.ToArgb)
        ' Without anti-aliasing every pixel of a track has the track's own colour.
        Assert.True(CountPixels(MainForm.pbox_Graph.Image, Color.Green, 1) > Smooth * 2)
        ' A second click turns fast drawing off again; the colour is checked at once, with no
        ' redraw needed.
        MainForm.BTN_FastDrawing.PerformClick()
        Assert.Equal(Color.WhiteSmoke.ToArgb, MainForm.BTN_FastDrawing.BackColor.ToArgb)
    End Sub

    <Fact>
    Public Sub VisibleAreaShowsTheLastPartOfTheFile()
        LoadExample()
        Assert.True(MainForm.TrackBar1.Visible)
        ' TrackBar1 is shown only for a time X axis. This value keeps the last 20 data lines, the
        ' file's lines after its first 21.
        MainForm.TrackBar1.Value = 500
        Assert.Equal(20, NumDataLines)
        Assert.Equal(IO.File.ReadAllLines(DataFile).Skip(21), DataLines)
    End Sub

    <Fact>
    Public Sub SmoothingTrackbarsSmoothTheirOwnSide()
        LoadExample()
        Dim Last As Integer = NumDataLines - 1
        ' TrackBar2 sets the smoothing of the left axes 1 and 2, and Axes(3) on the right keeps 1.
        ' With 1, SmoothData's step OldValue += (v - OldValue) / 1 gives v itself. With 8, a jump
        ' from 20 to 28 is smoothed to only 21.
        MainForm.TrackBar2.Value = 8
        Assert.Equal({8.0, 8.0, 1.0}, {Axes(1).Smoothing, Axes(2).Smoothing, Axes(3).Smoothing})
        Assert.NotEqual(DataRows(Last, 1), DataRowsSmoothed(Last, 1))
        Assert.Equal(DataRows(Last, 3), DataRowsSmoothed(Last, 3))
        MainForm.TrackBar3.Value = 8
        Assert.NotEqual(DataRows(Last, 3), DataRowsSmoothed(Last, 3))
    End Sub

    <Fact>
    Public Sub TrackInfoNamesTheTrackUnderTheCursor()
        LoadExample()
        Dim bmp As New Bitmap(MainForm.pbox_Graph.Image)
        Dim x As Integer = bmp.Width \ 2
        ' This is the topmost reddish pixel of the middle column. The loose test on R and G also
        ' accepts anti-aliased shades, and PrepareTrackInfo accepts points within 6 pixels.
        Dim y As Integer = Enumerable.Range(0, bmp.Height).First(Function(i) bmp.GetPixel(x, i).R > 200 And bmp.GetPixel(x, i).G < 90)
        Dim Thin As Integer = CountPixels(bmp, Color.Red)
        Press(MainForm.pbox_Graph, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        Assert.Equal(1, GraphPaper1.SelectedTrack)
        Assert.StartsWith("Temperature = ", GraphPaper1.TrackInfo)
        Pump(300)
        ' After the redraw, the selected track is drawn with a pen of width 3 instead of 1, so it
        ' covers more red pixels.
        Assert.True(CountPixels(MainForm.pbox_Graph.Image, Color.Red) > Thin)
        Press(MainForm.pbox_Graph, "OnMouseLeave", EventArgs.Empty)
        ' Selection is cleared only after the mouse leaves both the picture box and its group box.
        Press(MainForm.gbox_Graph, "OnMouseLeave", EventArgs.Empty)
        Assert.Equal(-1, GraphPaper1.SelectedTrack)
        Assert.Equal("", GraphPaper1.TrackInfo)
        ' Above the plot no track is near.
        GraphPaper1.PrepareTrackInfo(x, 1)
        Assert.Equal(-1, GraphPaper1.SelectedTrack)
    End Sub

    <Fact>
    Public Sub SaveImageWritesTheGraphBox()
        LoadExample()
        Dim Saved As String = IO.Path.Combine(Folder, "graph.bmp")
        IO.File.Delete(Saved)
        AnswerFileDialog(Saved)
        MainForm.btn_SaveImage.PerformClick()
        Using Img As Image = Image.FromFile(Saved)
            Assert.Equal(Imaging.ImageFormat.Bmp, Img.RawFormat)
            ' SaveControlImage makes the bitmap the size of the control and draws its visible
            ' children over it, so the group box image holds the red track of the picture box.
            Assert.Equal(MainForm.gbox_Graph.Size, Img.Size)
            Assert.True(CountPixels(Img, Color.Red) > 100)
        End Using
    End Sub

    <Fact>
    Public Sub ADataFileChangedOnDiskIsReloaded()
        LoadExample()
        For i = 1 To 3
            TestDataFile()
        Next
        IO.File.AppendAllText(DataFile, "2026-12-01 10:40:00;21.0;1010.0;50" & vbLf & "2026-12-01 10:41:00;22.0;1011.0;51" & vbLf)
        ' The later write time marks the file as changed on disk.
        IO.File.SetLastWriteTime(DataFile, Now.AddMinutes(1))
        For i = 1 To 3
            TestDataFile()
        Next
        Assert.Equal(43, NumDataLines)
        ' Row 1 is the first data line at 0 s, as the next test's row 2 at 600 s for 10-minute
        ' steps shows. So row 42, 41 minutes later, holds 2460 s.
        Assert.Equal(41 * 60, DataRows(42, 0))
        ' A blank line and one still being written are left out of the graph, not drawn as zeros.
        Dim Red As Integer = CountPixels(MainForm.pbox_Graph.Image, Color.Red)
        ' The blank line splits into 1 field and the unfinished one into 2. Both differ from
        ' NumDataColumns, so ReadLines leaves them out and the red count stays the same, though
        ' NumDataLines counts them.
        IO.File.AppendAllText(DataFile, vbLf & "2026-12-01 10:42:00;2")
        IO.File.SetLastWriteTime(DataFile, Now.AddMinutes(2))
        For i = 1 To 3
            TestDataFile()
        Next
        Assert.Equal(45, NumDataLines)
        Assert.Equal(Red, CountPixels(MainForm.pbox_Graph.Image, Color.Red))
    End Sub

    <Fact>
    Public Sub TimeAxisCountsSecondsAndLabelsBySpan()
        LoadExample()
        Dim Start As New Date(2026, 12, 1, 10, 0, 0)
        IO.File.WriteAllLines(DataFile, {"Time;T;P;H"}.Concat(
            Enumerable.Range(0, 13).Select(Function(i) Start.AddMinutes(10 * i).ToString("yyyy-MM-dd HH:mm:ss") & ";20;1010;50")))
        ReadDataFile(True)
        SetXaxisTimeUnit()
        Assert.Equal(600, DataRows(2, 0))
        Assert.Equal(7200, DataRows(13, 0))
        Assert.Equal("Hours", Axes(0).Name)
        Assert.Equal(3600, XaxisTimeUnit)
        ' An X axis whose name holds no TIME keeps its name.
        IO.File.WriteAllText(OptionsFile, "X Position 0 auto auto 0 Black" & vbLf & "Y Value 1 0 10 0 Red")
        ReadOptionsFile()
        ReadDataFile(True)
        SetXaxisTimeUnit()
        Assert.Equal("Position", Axes(0).Name)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAtCloseAndWhenTheEditorMoves()
        LoadExample()
        MainForm.TrackBar1.Value = 600
        MainForm.TrackBar2.Value = 5
        MainForm.TrackBar3.Value = 7
        MainForm.BTN_ChangeGraphType.PerformClick()
        ' Starting from type 0 the click gives 1, and fast drawing turns on; both must come back
        ' after the restart.
        MainForm.BTN_FastDrawing.PerformClick()
        StartProgram()
        Assert.Equal(DataFile, DataFilePathAndName)
        Assert.Equal(OptionsFile, OptionsFilePathAndName)
        Assert.Equal({600, 5, 7}, {MainForm.TrackBar1.Value, MainForm.TrackBar2.Value, MainForm.TrackBar3.Value})
        Assert.Equal(1, GraphPaper1.GraphType)
        Assert.True(MainForm.FastDrawing)
        EditorForm.Location = New Point(123, 234)
        ' Moving the editor must write the INI file at once, without closing the program.
        Assert.Contains("Form2_PositionX=123", IO.File.ReadAllText(INI_FilePathAndName))
    End Sub

End Class
