''' <summary>
''' Repeats an undo or redo action while a mouse button stays held, the way a held key repeats.
''' AutorepeatStart runs the action once and arms the timer with the keyboard delay. Each tick then
''' repeats it at the keyboard repeat rate until the buttons are released or the editor cannot undo
''' or redo any further.
''' </summary>
Module Module_ButtonAutorepeat

  Private WithEvents Timer1 As New Timer

  Private InitialTime As Integer = 500              'primo click (una sola volta)
  Private RepeatTime As Integer = 25                'base tempo di ripetizione veloce
  Private mAction As String = ""

  '        ----------------------------------------------------------------------------------------------        AUTO REPEAT START
  Friend Sub AutorepeatStart(ByVal Action As String)

    mAction = Action

    ExecAction()

    ' KeyboardDelay 0 to 3 gives 250 to 1000 ms. With integer division, KeyboardSpeed 31 gives 550
    ' \ 32 = 17 ms and 0 gives 550 ms.
    InitialTime = (SystemInformation.KeyboardDelay + 1) * 250
    RepeatTime = 550 \ (SystemInformation.KeyboardSpeed + 1)

    Timer1.Interval = InitialTime
    Timer1.Enabled = True

  End Sub

  '        ----------------------------------------------------------------------------------------------        TIMER_TICK
  Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    If Control.MouseButtons = Windows.Forms.MouseButtons.None Then
      Timer1.Enabled = False
    Else

      ' Only the first tick still has the initial interval, so the switch to the fast rate happens
      ' once per start.
      If Timer1.Interval = InitialTime Then Timer1.Interval = RepeatTime
      ExecAction()
    End If

  End Sub

  '        ----------------------------------------------------------------------------------------------        EXEC ACTION
  Private Sub ExecAction()

    Select Case mAction.ToUpper()

      Case "UNDO"
        If Not Form2.TextBox1.Editor_CanUndo() Then Timer1.Enabled = False
        Form2.TextBox1.ExecUndo()
        Form2.TextBox1.Focus()
      Case "REDO"
        If Not Form2.TextBox1.Editor_CanRedo() Then Timer1.Enabled = False
        Form2.TextBox1.ExecRedo()
        Form2.TextBox1.Focus()

    End Select

  End Sub

End Module
