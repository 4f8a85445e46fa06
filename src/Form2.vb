' Hosts an in-app editor for the options text, keeping the options file, the loaded data and the
' time graph in step with each edit while the global EventsAreEnabled flag is set. Closing by the
' user only hides the form, so the editor's text, first visible line and zoom carry over to the
' next showing. A 100 ms timer polls the editor's undo and redo state to enable the matching
' buttons, and each move of the window is stored and written to the INI file.
Imports System.ComponentModel

Public Class Form2
    ''' <summary>
    ''' Editor's top line, saved when the form hides and reapplied when it shows again, so scrolling
    ''' survives hide and show.
    ''' </summary>
    Friend Options_FirstVisibleLine As Integer

#Region " Form Events "
    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--- Title ---
        Me.Text = AppTitleAndVersion(False) & " - Options editor"

        '--- Position ---
        LimitFormPosition(Me)

        '--- Timer ---
        Timer100ms.Interval = 100
        Timer100ms.Start()
    End Sub

    Private Sub Form2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            TextBox1.SetFirstVisibleLine(Options_FirstVisibleLine)
        Else
            Options_FirstVisibleLine = TextBox1.GetFirstVisibleLine
        End If
    End Sub

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Windows shutdown and owner closing let the close go ahead; any other close hides the
        ' form and cancels, so this instance and its state stay alive.
        If e.CloseReason = CloseReason.WindowsShutDown Then Exit Sub
        If e.CloseReason = CloseReason.FormOwnerClosing Then Exit Sub
        ' for any other reason do the following
        Form2_IsVisible = False
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub Form2_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        If EventsAreEnabled = False Then Exit Sub
        Form2_PositionX = Me.Location.X
        Form2_PositionY = Me.Location.Y
        ' The stored coordinates are taken before LimitFormPosition runs.
        LimitFormPosition(Me)
        Save_INI()
    End Sub

    Private Sub Form2_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Refresh()
    End Sub

    Private Sub TextBox1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseWheel
        With My.Computer.Keyboard
            If .CtrlKeyDown Then
                ' Setting just leaves ZoomFactor at 0.1 
                ' when zooming out to more than 100% (why?)
                ZoomFactor_Form2 = TextBox1.ZoomFactor
                SetZoom()
            End If
        End With
    End Sub

    Friend Sub SetZoom()
        ' Zero is treated as unset and becomes 100%.
        If ZoomFactor_Form2 = 0 Then ZoomFactor_Form2 = 1
        TextBox1.SaveScroll()
        ' Stepping through 0.1 first makes the final assignment a real change even when the saved
        ' factor equals the current one; SaveScroll and RestoreScroll around it keep the view on
        ' the same text.
        TextBox1.ZoomFactor = 0.1
        TextBox1.ZoomFactor = ZoomFactor_Form2
        TextBox1.RestoreScroll()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_PARENTNOTIFY As Integer = &H210
        ' WM_PARENTNOTIFY reaches the form when a child window is created, destroyed or clicked;
        ' activating here lets a click on a child bring an inactive form forward before normal
        ' handling.
        If (m.Msg = WM_PARENTNOTIFY) AndAlso Not (Me.Focused) Then Activate()
        MyBase.WndProc(m)
    End Sub

#End Region

#Region " Support Routines "
    Friend Sub ShowAxisOptions()
        ' Carica le opzioni
        If EventsAreEnabled = False Then Exit Sub
        ' Options are read before the data is loaded, and the X-axis time unit is set last, after
        ' the data is in.
        ReadOptionsFile()
        ReadDataFile(False)
        SetXaxisTimeUnit()
    End Sub
#End Region

#Region " Controls "
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If EventsAreEnabled = False Then Exit Sub

        ' Each text change rewrites the options file and reloads the data, so edits take effect at
        ' once.
        WriteOptionsFile()
        ReadDataFile(False)
        SetXaxisTimeUnit()

        ' refresh and calculates stats
        TimeGraphRefreshFlag = True
    End Sub
#End Region


#Region " Buttons "


    ''' <summary>
    ''' With AutoCheck off, these checkboxes act as push buttons.
    ''' </summary>
    Private Sub chk_Load_Click(sender As Object, e As EventArgs) Handles chk_Load.Click
        ' Focus returns to the editor after each button so typing can continue.
        SelectOptionsFile()
        GraphPaper1.UpdateGraph()
        TextBox1.Focus()
    End Sub

    Private Sub chk_Save_Click(sender As Object, e As EventArgs) Handles chk_Save.Click
        SaveOptionsFile()
        TextBox1.Focus()
    End Sub

    Private Sub chk_Comment_Click(sender As Object, e As EventArgs) Handles chk_Comment.Click
        TextBox1.CommentSelectedLines(True)
        TextBox1.Focus()
    End Sub

    Private Sub chk_Uncomment_Click(sender As Object, e As EventArgs) Handles chk_Uncomment.Click
        TextBox1.CommentSelectedLines(False)
        TextBox1.Focus()
    End Sub

    Private Sub chk_Undo_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles chk_Undo.MouseDown
        ' Undo starts on mouse down, not click, handing the action name to AutorepeatStart.
        AutorepeatStart("UNDO")
    End Sub

    Private Sub chk_Redo_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles chk_Redo.MouseDown
        AutorepeatStart("REDO")
    End Sub

    Private Sub chk_Help_Click(sender As Object, e As EventArgs) Handles chk_Help.Click
        FormOptionsHelp.StartPosition = FormStartPosition.CenterScreen
        ' Hiding then showing reuses the existing help form and brings it forward; TopMost keeps
        ' it above this editor.
        FormOptionsHelp.Hide()
        FormOptionsHelp.Show()
        FormOptionsHelp.TopMost = True
    End Sub

    Private Sub Timer100ms_Tick(sender As Object, e As EventArgs) Handles Timer100ms.Tick
        ' Polled every 100 ms because the buttons' state follows the editor's undo history.
        chk_Undo.Enabled = TextBox1.Editor_CanUndo
        chk_Redo.Enabled = TextBox1.Editor_CanRedo
    End Sub

#End Region



End Class
