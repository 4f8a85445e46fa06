''' <summary>
''' The options editor: a RichTextBox with its own undo and redo of the user's edits, commenting of
''' the selected lines, Ctrl + wheel zoom, and a first visible line that can be read and set.
''' </summary>
Public Class SimpleRTB
    Inherits RichTextBox

    ' Each undo or redo step is the whole text before the change.
    Private UndoList As New List(Of String)
    Private RedoList As New List(Of String)
    Private LastText As String = ""
    Private Recording As Boolean = True
    Private SavedFirstLine As Integer
    Private Zoom As Single = 1
    Private BaseFont As Font

#Region " Text and Undo "
    ''' <summary>
    ''' Loads a text as the starting point, so the load itself is no undo step.
    ''' </summary>
    Friend Sub InitWithText(ByVal NewText As String)
        SetText(NewText)
        UndoList.Clear()
        RedoList.Clear()
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        If Recording AndAlso Text <> LastText Then
            UndoList.Add(LastText)
            RedoList.Clear()
            LastText = Text
        End If
        MyBase.OnTextChanged(e)
    End Sub

    Friend Function Editor_CanUndo() As Boolean
        Return UndoList.Count > 0
    End Function

    Friend Function Editor_CanRedo() As Boolean
        Return RedoList.Count > 0
    End Function

    Friend Sub ExecUndo()
        MoveStep(UndoList, RedoList)
    End Sub

    Friend Sub ExecRedo()
        MoveStep(RedoList, UndoList)
    End Sub

    ''' <summary>
    ''' Shows the last text of one list, keeping the current text on the other.
    ''' </summary>
    Private Sub MoveStep(ByVal FromList As List(Of String), ByVal ToList As List(Of String))
        If FromList.Count = 0 Then Exit Sub
        ToList.Add(Text)
        ShowText(FromList(FromList.Count - 1))
        FromList.RemoveAt(FromList.Count - 1)
    End Sub

    ''' <summary>
    ''' Shows a text in place of the current one, keeping the first visible line, with the caret
    ''' where the two first differ.
    ''' </summary>
    Private Sub ShowText(ByVal NewText As String)
        Dim OldText As String = Text
        Dim Caret As Integer = 0
        Do While Caret < OldText.Length AndAlso Caret < NewText.Length AndAlso OldText(Caret) = NewText(Caret)
            Caret += 1
        Loop
        Dim FirstLine As Integer = GetFirstVisibleLine()
        SetText(NewText)
        SetFirstVisibleLine(FirstLine)
        SelectionStart = Caret
    End Sub

    ''' <summary>
    ''' Sets the text without recording it. The selection is emptied first: Mono's RichTextBox
    ''' throws when the text is set while lines that it leaves out are selected.
    ''' </summary>
    Private Sub SetText(ByVal NewText As String)
        Recording = False
        [Select](0, 0)
        Text = NewText
        Recording = True
        LastText = Text
    End Sub
#End Region

#Region " Comments "
    ''' <summary>
    ''' Adds (True) or removes (False) the comment marker at the start of every line that the
    ''' selection touches, as one undo step.
    ''' </summary>
    Friend Sub CommentSelectedLines(ByVal Comment As Boolean)
        ' The end is found through SelectedText, as Mono's SelectionLength counts each line break twice.
        Dim FirstLine As Integer = LineOf(SelectionStart)
        Dim LastLine As Integer = LineOf(SelectionStart + Math.Max(SelectedText.Length - 1, 0))
        Dim NewLines() As String = Lines
        For i = FirstLine To LastLine
            If Comment Then
                NewLines(i) = CommentMarker & NewLines(i)
            ElseIf NewLines(i).StartsWith(CommentMarker) Then
                NewLines(i) = NewLines(i).Substring(CommentMarker.Length)
            End If
        Next

        UndoList.Add(Text)
        RedoList.Clear()
        ShowText(String.Join(ControlChars.Lf, NewLines))
        Dim Start As Integer = StartOf(FirstLine)
        [Select](Start, StartOf(LastLine) + NewLines(LastLine).Length - Start)
    End Sub
#End Region

#Region " Lines "
    ' These are the text's own lines: GetLineFromCharIndex counts the wrapped lines on screen.
    Private Function LineOf(ByVal Index As Integer) As Integer
        Return Text.Substring(0, Math.Min(Index, TextLength)).Split(ControlChars.Lf).Length - 1
    End Function

    Private Function StartOf(ByVal Line As Integer) As Integer
        Dim AllText As String = Text
        Dim Start As Integer = 0
        For i = 1 To Line
            Start = AllText.IndexOf(ControlChars.Lf, Start) + 1
        Next
        Return Start
    End Function
#End Region

#Region " Scroll and Zoom "
    Friend Function GetFirstVisibleLine() As Integer
        Return LineOf(GetCharIndexFromPosition(New Point(2, 2)))
    End Function

    ''' <summary>
    ''' Scrolls to the end first, so that scrolling back to the line leaves it at the top.
    ''' </summary>
    Friend Sub SetFirstVisibleLine(ByVal Line As Integer)
        If Line < 0 OrElse Line >= Lines.Length Then Exit Sub
        SelectionStart = TextLength
        ScrollToCaret()
        SelectionStart = StartOf(Line)
        ScrollToCaret()
    End Sub

    ''' <summary>
    ''' The zoom scales the font, which Mono's RichTextBox does not do for its own ZoomFactor.
    ''' </summary>
    Public Shadows Property ZoomFactor As Single
        Get
            Return Zoom
        End Get
        Set(ByVal value As Single)
            If BaseFont Is Nothing Then BaseFont = Font
            Zoom = value
            Font = New Font(BaseFont.FontFamily, BaseFont.Size * Zoom, BaseFont.Style)
        End Set
    End Property

    ''' <summary>
    ''' Ctrl + wheel zooms by 10% a notch, between 50% and 400%, before MouseWheel is raised.
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        If ModifierKeys = Keys.Control Then
            ZoomFactor = CSng(Math.Max(0.5, Math.Min(4, Math.Round(Zoom + Math.Sign(e.Delta) * 0.1, 1))))
        End If
        MyBase.OnMouseWheel(e)
    End Sub

    Friend Sub SaveScroll()
        SavedFirstLine = GetFirstVisibleLine()
    End Sub

    Friend Sub RestoreScroll()
        SetFirstVisibleLine(SavedFirstLine)
    End Sub
#End Region

End Class
