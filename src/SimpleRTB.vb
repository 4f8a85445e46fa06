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
        Recording = False
        Text = NewText
        Recording = True
        LastText = Text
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
        If UndoList.Count = 0 Then Exit Sub
        RedoList.Add(Text)
        ShowText(UndoList(UndoList.Count - 1))
        UndoList.RemoveAt(UndoList.Count - 1)
    End Sub

    Friend Sub ExecRedo()
        If RedoList.Count = 0 Then Exit Sub
        UndoList.Add(Text)
        ShowText(RedoList(RedoList.Count - 1))
        RedoList.RemoveAt(RedoList.Count - 1)
    End Sub

    ''' <summary>
    ''' Replaces only the part that differs from NewText, so the caret and the scroll stay near the
    ''' change. E.g. "a1b" to "a22b" replaces "1" with "22".
    ''' </summary>
    Private Sub ShowText(ByVal NewText As String)
        Dim OldText As String = Text
        Dim Prefix As Integer = 0
        Do While Prefix < OldText.Length AndAlso Prefix < NewText.Length AndAlso OldText(Prefix) = NewText(Prefix)
            Prefix += 1
        Loop
        Dim Suffix As Integer = 0
        Do While Suffix < OldText.Length - Prefix AndAlso Suffix < NewText.Length - Prefix AndAlso
                OldText(OldText.Length - 1 - Suffix) = NewText(NewText.Length - 1 - Suffix)
            Suffix += 1
        Loop
        ReplaceRange(Prefix, OldText.Length - Prefix - Suffix, NewText.Substring(Prefix, NewText.Length - Prefix - Suffix))
    End Sub

    Private Sub ReplaceRange(ByVal Start As Integer, ByVal Length As Integer, ByVal NewText As String)
        Recording = False
        [Select](Start, Length)
        SelectedText = NewText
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
        Dim FirstLine As Integer = GetLineFromCharIndex(SelectionStart)
        Dim LastLine As Integer = GetLineFromCharIndex(SelectionStart + Math.Max(SelectionLength - 1, 0))
        Dim Start As Integer = GetFirstCharIndexFromLine(FirstLine)
        Dim Finish As Integer = TextLength
        If LastLine + 1 < Lines.Length Then Finish = GetFirstCharIndexFromLine(LastLine + 1) - 1

        Dim Block() As String = Text.Substring(Start, Finish - Start).Split(ControlChars.Lf)
        For i = 0 To Block.Length - 1
            If Comment Then
                Block(i) = CommentMarker & Block(i)
            ElseIf Block(i).StartsWith(CommentMarker) Then
                Block(i) = Block(i).Substring(CommentMarker.Length)
            End If
        Next

        UndoList.Add(Text)
        RedoList.Clear()
        Dim NewBlock As String = String.Join(ControlChars.Lf, Block)
        ReplaceRange(Start, Finish - Start, NewBlock)
        [Select](Start, NewBlock.Length)
    End Sub
#End Region

#Region " Scroll and Zoom "
    Friend Function GetFirstVisibleLine() As Integer
        Return GetLineFromCharIndex(GetCharIndexFromPosition(New Point(2, 2)))
    End Function

    ''' <summary>
    ''' Scrolls to the end first, so that scrolling back to the line leaves it at the top.
    ''' </summary>
    Friend Sub SetFirstVisibleLine(ByVal Line As Integer)
        If Line < 0 OrElse Line >= Lines.Length Then Exit Sub
        SelectionStart = TextLength
        ScrollToCaret()
        SelectionStart = GetFirstCharIndexFromLine(Line)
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
