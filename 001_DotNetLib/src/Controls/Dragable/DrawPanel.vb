Imports System.Drawing
Imports System.Windows.Forms

Namespace Controls.Dragable
''' <summary>
''' Scrollable panel that paints its DragObjects in list order, so the last one is on top. A mouse
''' press selects the topmost object under the pointer and drags it until release.
''' </summary>
Public Class DrawPanel
    Inherits Panel
    Public ReadOnly Property DragObjects As New List(Of DrawObject)
    Private _Selected As DrawObject
    Private _GrabOffset As Size

    Public Sub New()
        AutoScroll = True
        DoubleBuffered = True
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        For Each obj As DrawObject In DragObjects
            obj.Draw(e)
        Next
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim hit As DrawObject = DragObjects.LastOrDefault(Function(o) o.DrawRange().Contains(e.Location))
        If _Selected IsNot Nothing AndAlso _Selected IsNot hit Then _Selected.Select(False)
        _Selected = hit
        If hit Is Nothing Then Return
        hit.Select(True)
        _GrabOffset = New Size(e.X - hit.DrawRange().X, e.Y - hit.DrawRange().Y)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If _Selected Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
        _Selected.Location(e.Location - _GrabOffset)
    End Sub
End Class
End Namespace
