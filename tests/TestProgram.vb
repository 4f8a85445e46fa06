Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as a user starts it: an INI beside it pointing at copies of the example files,
''' then Form1 shown, which loads everything in Form1_Load.
''' </summary>
Module TestProgram

    Friend ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "SelteNex.Tests")
    Friend ReadOnly DataFile As String = IO.Path.Combine(Folder, "data.txt")
    Friend ReadOnly OptionsFile As String = IO.Path.Combine(Folder, "options.txt")

    Friend ReadOnly Property MainForm As SelteNex.Form1
        Get
            Return SelteNex.My.MyProject.Forms.Form1
        End Get
    End Property

    Friend ReadOnly Property EditorForm As SelteNex.Form2
        Get
            Return SelteNex.My.MyProject.Forms.Form2
        End Get
    End Property

    ''' <summary>
    ''' Closes a running program (Form1_FormClosing saves the INI), then starts it again with the
    ''' module values a new process starts with. Lines given are written to the INI first, after a
    ''' full set of defaults that they override.
    ''' </summary>
    Friend Sub StartProgram(ParamArray IniLines() As String)
        If MainForm.Visible Then MainForm.Close()
        EventsAreEnabled = False
        TimeGraphRefreshFlag = True
        DataFilePathAndName = Application.StartupPath
        OptionsFilePathAndName = Application.StartupPath
        ZoomFactor_Form2 = 1
        GraphPaper1 = New GraphPaper
        INI_FilePathAndName = IO.Path.Combine(Folder, "SelteNex.ini")
        If IniLines.Length > 0 Then
            IO.File.WriteAllLines(INI_FilePathAndName, {"Form1_X=20", "Form1_Y=20", "Form1_Width=800", "Form1_Height=450",
                "Form1_WindowState=0", "Form2_PositionX=100", "Form2_PositionY=480", "Form2_IsVisible=-1", "ZoomFactor_Form2=1",
                "DataFilePathAndName=" & DataFile, "OptionsFilePathAndName=" & OptionsFile,
                "TrackBar1=1000", "TrackBar2=1", "TrackBar3=1", "GraphType=0", "FastDrawing=0"}.Concat(IniLines))
        End If
        MainForm.Show()
        Pump(100)
    End Sub

    Friend Sub CopyExamples()
        IO.Directory.CreateDirectory(Folder)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "examples", "data.txt"), DataFile, True)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "examples", "options.txt"), OptionsFile, True)
    End Sub

    ''' <summary>
    ''' Fresh copies of the example files, loaded as Form1_Load does, with default settings.
    ''' </summary>
    Friend Sub LoadExample()
        CopyExamples()
        If Not MainForm.Visible Then StartProgram("")
        EventsAreEnabled = False
        MainForm.TrackBar1.Value = 1000
        MainForm.TrackBar2.Value = 1
        MainForm.TrackBar3.Value = 1
        MainForm.FastDrawing = False
        GraphPaper1.GraphType = 0
        DataFilePathAndName = DataFile
        OptionsFilePathAndName = OptionsFile
        ReadOptionsFile()
        ReadDataFile(True)
        SetXaxisTimeUnit()
        GraphPaper1.UpdateGraph()
        EventsAreEnabled = True
    End Sub

    ''' <summary>
    ''' Lets the program's timers and events run for a while.
    ''' </summary>
    Friend Sub Pump(ByVal Milliseconds As Integer)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While Now < Until
    End Sub

    ''' <summary>
    ''' Answers the next file dialog as a user typing a path and pressing Open or Save, or pressing
    ''' Cancel when the path is Nothing.
    ''' </summary>
    Friend Sub AnswerFileDialog(ByVal Path As String)
        Dim Seen As Integer = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.AcceptButton Is Nothing Then Continue For
                                   ' The dialog is answered after half a second: Mono's dialog locks up when it
                                   ' closes while it is still making thumbnails of the images in its folder.
                                   Seen += 1
                                   If Seen < 5 Then Exit Sub
                                   t.Stop()
                                   If Path Is Nothing Then
                                       CType(f.CancelButton, Button).PerformClick()
                                       Exit Sub
                                   End If
                                   For Each c As Control In f.Controls
                                       If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = Path
                                   Next
                                   f.AcceptButton.PerformClick()
                                   Exit Sub
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's mouse does (Form2's check boxes act as buttons
    ''' through Click and MouseDown).
    ''' </summary>
    Friend Sub Press(ByVal c As Control, Optional ByVal EventName As String = "OnClick", Optional ByVal Args As EventArgs = Nothing)
        If Args Is Nothing Then Args = New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
        GetType(Control).GetMethod(EventName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {Args})
    End Sub

    ''' <summary>
    ''' The pixels of an image near a colour: within 40 on each channel, or as close as Tolerance.
    ''' </summary>
    Friend Function CountPixels(ByVal Img As Image, ByVal c As Color, Optional ByVal Tolerance As Integer = 40) As Integer
        Dim bmp As New Bitmap(Img)
        Dim Count As Integer = 0
        For x = 0 To bmp.Width - 1
            For y = 0 To bmp.Height - 1
                Dim p As Color = bmp.GetPixel(x, y)
                If Math.Abs(CInt(p.R) - c.R) < Tolerance AndAlso Math.Abs(CInt(p.G) - c.G) < Tolerance AndAlso Math.Abs(CInt(p.B) - c.B) < Tolerance Then Count += 1
            Next
        Next
        Return Count
    End Function

End Module
