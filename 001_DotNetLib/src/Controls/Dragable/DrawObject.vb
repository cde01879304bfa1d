' Base for shapes painted on a DrawPanel owner: subclasses implement Draw(Graphics), and the
' public Draw skips objects outside the paint clip. Position is stored independent of scrolling,
' converted to screen coordinates on read, and every move repaints both the old and new areas.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Controls.Dragable
Public MustInherit Class DrawObject
    Inherits AddAble(Of DrawObject)
    Protected _Owner As DrawPanel
    Protected _IsSelected As Boolean
    Protected MustOverride Sub Draw(ByVal G As Graphics)
    Public Sub Draw(ByVal e As PaintEventArgs)
        If DrawRange().IntersectsWith(e.ClipRectangle) = False Then Return
        Draw(e.Graphics)
    End Sub
    Protected _LogicalDrawRect As Rectangle

    ''' <summary>
    ''' Keeps the current size; only the corner moves.
    ''' </summary>
    Public Function Location(ByVal NewValue As Point) As DrawObject
        Return DrawRange(New Rectangle(NewValue, _LogicalDrawRect.Size))
    End Function

    ''' <summary>
    ''' Adds the owner's AutoScrollPosition, negative once scrolled, to map stored coordinates to
    ''' the visible area; _Owner must already be set.
    ''' </summary>
    Public Function DrawRange() As Rectangle
        DrawRange = _LogicalDrawRect
        DrawRange.Offset(_Owner.AutoScrollPosition) 'Berücksichtige Scrollbalken
    End Function
    ''' <summary>
    ''' The incoming rectangle is in screen coordinates and is stored unscrolled; invalidating
    ''' before and after erases the old image and draws the new one.
    ''' </summary>
    Protected Function DrawRange(ByVal NewRect As Rectangle) As DrawObject
        _Owner.Invalidate(DrawRange())
        _LogicalDrawRect = NewRect
        With _Owner.AutoScrollPosition
            _LogicalDrawRect.Offset(-.X, -.Y) 'Berücksichtige Scrollbalken
        End With
        _Owner.Invalidate(DrawRange())
        Return Me
    End Function
    Public Function [Select](ByVal Value As Boolean) As DrawObject
        With Me
            ' When the state is unchanged, it returns early and leaves the list order and the
            ' painting alone.
            If ._IsSelected = Value Then Return Me
            ._IsSelected = Value
            ' Re-adding moves the object to the end of the list on both select and deselect.
            With _Owner.DragObjects
                .Remove(Me)
                .Add(Me) 'DragObject drawn at last fängt alle MouseEvents
            End With
            _Owner.Invalidate(.DrawRange())
            Return Me
        End With
    End Function

End Class 'DrawObject
End Namespace  ' DotNetLib.Controls.Dragable
