Imports System.Text.RegularExpressions

''' <summary>
''' RichTextBox for tool descriptions: shows the matches of its patterns in their colour and font
''' style, closes brackets as they are typed and offers the usual editing commands on right-click.
''' </summary>
Public Class SyntaxRtb
    Inherits RichTextBox

    Private ReadOnly _Patterns As New List(Of Tuple(Of Regex, Color, FontStyle))
    ''' <summary>
    ''' Set while the text is being coloured, so that the selection changes made for it do not
    ''' start another pass.
    ''' </summary>
    Private _Colouring As Boolean

    Public Property SyntaxColoring As Boolean
    ''' <summary>
    ''' Typing {, ( or [ puts the closing bracket after the caret.
    ''' </summary>
    Public Property AutoCloseClips As Boolean
    Public Property AutoTaging As Boolean
    Public Property LineNumbers As Boolean
    Public Property ToolTips As Boolean

    ''' <summary>
    ''' Adds a regular expression whose matches are shown in the colour and style given, and
    ''' colours the text anew.
    ''' </summary>
    Public Sub AddPattern(pattern As String, color As Color, bold As Boolean, italic As Boolean, underline As Boolean)
        Dim style As FontStyle = If(bold, FontStyle.Bold, FontStyle.Regular) Or If(italic, FontStyle.Italic, FontStyle.Regular) Or If(underline, FontStyle.Underline, FontStyle.Regular)
        _Patterns.Add(Tuple.Create(New Regex(pattern), color, style))
        ColorText()
    End Sub

    ''' <summary>
    ''' Right-click menu with Undo, Cut, Copy, Paste and Select All.
    ''' </summary>
    Public Sub AddContextMenu()
        Dim menu As New ContextMenuStrip
        menu.Items.Add("Undo", Nothing, Sub() Undo())
        menu.Items.Add("Cut", Nothing, Sub() Cut())
        menu.Items.Add("Copy", Nothing, Sub() Copy())
        menu.Items.Add("Paste", Nothing, Sub() Paste())
        menu.Items.Add("Select All", Nothing, Sub() SelectAll())
        ContextMenuStrip = menu
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        ColorText()
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        Dim clip As Integer = "{([".IndexOf(e.KeyChar)
        If Not AutoCloseClips OrElse e.Handled OrElse clip < 0 Then Return
        e.Handled = True
        SelectedText = e.KeyChar & "})]"(clip)
        SelectionStart -= 1
    End Sub

    ''' <summary>
    ''' Resets the whole text to the plain font, then colours each pattern's matches in the order
    ''' the patterns were added. The caret and selection are kept. Word wrap is off meanwhile,
    ''' because Mono's RichTextBox loses the formats of a wrapped line when they change.
    ''' </summary>
    Private Sub ColorText()
        If Not SyntaxColoring OrElse _Colouring Then Return
        _Colouring = True
        Dim start As Integer = SelectionStart
        Dim length As Integer = SelectionLength
        Dim wrap As Boolean = WordWrap
        WordWrap = False
        SelectAll()
        SelectionColor = ForeColor
        SelectionFont = Font
        Dim plain As String = Text
        For Each p In _Patterns
            Dim styled As New Font(Font, p.Item3)
            For Each m As Match In p.Item1.Matches(plain)
                [Select](m.Index, m.Length)
                SelectionColor = p.Item2
                SelectionFont = styled
            Next
        Next
        WordWrap = wrap
        [Select](start, length)
        _Colouring = False
    End Sub

End Class
