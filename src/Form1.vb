''' <summary>
''' Main window that loads settings, the options file and the data file, has GraphPaper1 draw the
''' graph into pbox_Graph, and keeps that graph current. Startup runs with EventsAreEnabled off, so
''' guarded handlers ignore control changes until loading ends and a 30 ms Timer1 is running.
''' Resizes and button toggles only set TimeGraphRefreshFlag, and each Timer1 tick redraws at most
''' once, checks the data file and places the hover label. Trackbar changes redraw at once. Mouse
''' moves prepare track info and restart a one-shot 200 ms timer for a final redraw. Form2 is shown
''' at startup or on restore from minimized only when Form2_VisibleAtStart is set.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Window state seen at the previous LocationChanged, compared against the current state to
    ''' detect a restore from minimized.
    ''' </summary>
    Dim OldWindowState As FormWindowState

    Friend FastDrawing As Boolean

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = AppTitleAndVersion(False)
        Load_INI()

        SetFastDrawingButtonColors()

        ReadOptionsFile()
        ' The data file is read before the x-axis time unit is set, and both happen before the
        ' first draw.
        ReadDataFile(True)
        SetXaxisTimeUnit()

        gbox_Graph.Text = IO.Path.GetFileName(DataFilePathAndName)

        ' Assigned before Timer1 starts, and Timer1's ticks call UpdateGraph.
        GraphPaper1.PB_Graph = pbox_Graph

        Form2.SetZoom()
        ' A form starting minimized skips Form2 here; LocationChanged shows it once the window is
        ' restored.
        If Me.WindowState <> FormWindowState.Minimized Then
            ShowForm2()
        End If

        Me.Refresh()
        Form2.Refresh()

        ' Both forms become fully opaque only after they have been refreshed.
        Me.Opacity = 1
        Form2.Opacity = 1

        Timer1.Interval = 30
        Timer1.Start()

        ' From here on, trackbar, resize and move handlers stop exiting early.
        EventsAreEnabled = True
        ' Paired with SchedulerDefaultPrecision in FormClosing, which also saves the INI settings.
        SchedulerMaxPrecision()

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Save_INI()
        FormOptionsHelp.Close()
        SchedulerDefaultPrecision()
    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Not EventsAreEnabled Then Exit Sub
        If Me.WindowState = FormWindowState.Minimized Then
        End If
    End Sub

    Private Sub Form1_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        If Not EventsAreEnabled Then Exit Sub
        If Me.WindowState = FormWindowState.Normal Then
            ' Events are switched off while Form2 is shown, so move or resize events raised by
            ' showing it do nothing.
            If OldWindowState = FormWindowState.Minimized Then
                EventsAreEnabled = False
                ShowForm2()
                EventsAreEnabled = True
            End If
        End If
        OldWindowState = Me.WindowState
        LimitFormPosition(Me)
    End Sub

    Private Sub gbox_Graph_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbox_Graph.Resize
        If Not EventsAreEnabled Then Exit Sub

        ' Many resize events in a row cause only one redraw, on the next Timer1 tick.
        TimeGraphRefreshFlag = True
    End Sub

    Private Sub gbox_Graph_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbox_Graph.MouseLeave

        ' Clearing TrackInfo keeps ShowTrackInfo from showing the label again on the next tick.
        lbl_TrackInfo.Visible = False
        GraphPaper1.TrackInfo = ""

    End Sub
    ''' <summary>
    ''' The hover label is also cleared when the pointer moves onto any of the three trackbars.
    ''' </summary>
    Private Sub TrackBar1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.MouseEnter, TrackBar3.MouseEnter, TrackBar2.MouseEnter
        lbl_TrackInfo.Visible = False
        GraphPaper1.TrackInfo = ""
    End Sub

    Private Sub ShowForm2()
        ' Form2 is placed at its saved coordinates before showing, with Form1 as its owner.
        If Form2_VisibleAtStart Then
            Form2.Location = New Point(Form2_PositionX, Form2_PositionY)
            Form2.Show(Me)
        End If
    End Sub

    Private Sub btn_SaveImage_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btn_SaveImage.ClickButtonArea
        ' The saved image covers the whole group box around the graph, not just the picture box.
        SaveControlImage("Image_", gbox_Graph)
    End Sub

    Private Sub pbox_Graph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbox_Graph.Click
        SaveControlImage("Image_", gbox_Graph)
    End Sub


    Private Sub BTN_SelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectFile.Click
        SelectDataFile()
        GraphPaper1.UpdateGraph()
    End Sub

    Private Sub BTN_EditFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditFile.Click
        ' Any failure to launch the editor is ignored silently.
        On Error Resume Next
        ' Mono's Process.Start runs only programs, so there the desktop's opener gets the file.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Process.Start("xdg-open", """" & DataFilePathAndName & """")
        Else
            Process.Start(DataFilePathAndName)
        End If
    End Sub

    Private Sub BTN_SelectOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectOptions.Click
        SelectOptionsFile()
        Form2.ShowAxisOptions()
        GraphPaper1.UpdateGraph()
    End Sub

    Private Sub BTN_EditOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditOptions.Click
        ' Form2 is toggled, and Form2_IsVisible records the resulting visibility whichever way it
        ' went.
        If Form2.Visible Then
            Form2.Hide()
        Else
            Form2.Location = New Point(Form2_PositionX, Form2_PositionY)
            ' Form2 is clamped to be completely visible before it is shown.
            LimitFormPosition_CompletelyVisible(Form2)
            Form2.Show(Me)
            Form2.ShowAxisOptions()
        End If
        Form2_IsVisible = Form2.Visible
    End Sub

    Private Sub BTN_FastDrawing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_FastDrawing.Click
        FastDrawing = Not FastDrawing
        SetFastDrawingButtonColors()
        TimeGraphRefreshFlag = True
    End Sub


    Private Sub SetFastDrawingButtonColors()
        If FastDrawing Then
            BTN_FastDrawing.BackColor = Color.FromArgb(255, 240, 100)
        Else
            BTN_FastDrawing.BackColor = Color.WhiteSmoke
        End If
    End Sub

    Private Sub BTN_ChangeGraphType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ChangeGraphType.Click
        ' Cycles through three graph types, for example 2 becomes (2+1) Mod 3 = 0.
        GraphPaper1.GraphType = (GraphPaper1.GraphType + 1) Mod 3
        TimeGraphRefreshFlag = True
    End Sub


    Private Sub TrackBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.valueChanged
        If Not EventsAreEnabled Then Exit Sub
        TrackBar1.Refresh()
        ' TrackBar1 re-reads the data file and redoes the time unit, while TrackBar2 and TrackBar3
        ' only recompute smoothing; all three redraw immediately instead of waiting for the flag.
        ReadDataFile(True)
        SetXaxisTimeUnit()
        GraphPaper1.UpdateGraph()
        pbox_Graph.Refresh()
    End Sub
    Private Sub TrackBar2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.valueChanged
        If Not EventsAreEnabled Then Exit Sub
        TrackBar2.Refresh()
        SetSmoothing()
        GraphPaper1.UpdateGraph()
        pbox_Graph.Refresh()
    End Sub
    Private Sub TrackBar3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar3.valueChanged
        If Not EventsAreEnabled Then Exit Sub
        TrackBar3.Refresh()
        SetSmoothing()
        GraphPaper1.UpdateGraph()
        pbox_Graph.Refresh()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The data file is checked on every tick, about every 30 ms.
        TestDataFile()

        ' The flag is cleared before drawing, so a new request made during UpdateGraph is served
        ' on the next tick.
        If TimeGraphRefreshFlag Then
            TimeGraphRefreshFlag = False
            GraphPaper1.UpdateGraph()
        End If

        ShowTrackInfo()
    End Sub

    Private Sub pbox_Graph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbox_Graph.MouseMove

        ' The label is moved and filled by ShowTrackInfo on the next Timer1 tick, not here.
        GraphPaper1.PrepareTrackInfo(e.X, e.Y)

        ' Definisco la scadenza del timer per aggiornare il grafico, all'ultimo movimento
        TrackInfo_UpdateGraphTimer.Interval = 200
        TrackInfo_UpdateGraphTimer.Start()
        ' perchè in questo modo se il mouse muove molto velocemente o se ci sono blocchi
        ' temporanei del pc, il grafico in ogni caso verrà aggiornato con la posizione finale

    End Sub

    ''' <summary>
    ''' Works as a one-shot timer because its Tick handler stops it.
    ''' </summary>
    Private WithEvents TrackInfo_UpdateGraphTimer As New Timer()

    Private Sub TrackInfo_UpdateGraphTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackInfo_UpdateGraphTimer.Tick
        TrackInfo_UpdateGraphTimer.Stop()           'Ricordati di bloccare il timer sennò continua a ticchettare per sempre!
        GraphPaper1.UpdateGraph()                   'Ed ecco chiamata la funzione stessa che fanno tutti gli altri timer

    End Sub

    Private Sub pbox_Graph_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbox_Graph.MouseLeave
        ' A SelectedTrack of -1 means no track is selected, so a redraw is done only when clearing
        ' an actual selection.
        If GraphPaper1.SelectedTrack >= 0 Then
            GraphPaper1.SelectedTrack = -1
            GraphPaper1.UpdateGraph()
        End If
    End Sub

    Private Sub ShowTrackInfo()
        If GraphPaper1.TrackInfo = "" Then
            lbl_TrackInfo.Visible = False
        Else
            Dim p As Point = pbox_Graph.PointToClient(Cursor.Position)
            ' The label sits 20 pixels right of and 10 above the pointer. With the pointer at
            ' (100, 50) it goes to (120, 40). In a 300-pixel-high box with the pointer at y 315,
            ' lp.Y is 305, so the label is hidden.
            Dim lp As Point = Point.Add(p, New Size(20, -10))
            If lp.Y < pbox_Graph.Height Then
                lbl_TrackInfo.Text = GraphPaper1.TrackInfo
                lbl_TrackInfo.Location = lp
                lbl_TrackInfo.Visible = True
            Else
                lbl_TrackInfo.Visible = False
            End If
        End If
    End Sub

End Class
