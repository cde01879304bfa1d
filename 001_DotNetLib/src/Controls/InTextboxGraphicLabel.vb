' Extends the in-box hint label so that, while the box is empty, its label paints an image at its
' top-left corner.
Imports System.Windows.Forms
Imports System.Drawing

Namespace Controls
Public Class InTextboxGraphicLabel
    Inherits InTextboxLabel
    Protected bitmap As Image


    Sub New(box As TextBoxBase, hint As String)
        MyBase.New(box, hint)
    End Sub


    Sub New(box As TextBoxBase, bitmap As Image)
        ' The hint text is empty, so the painted image is the only visible hint.
        MyBase.New(box, "")
        Me.bitmap = bitmap
        AddHandler label.Paint, AddressOf label_Paint
    End Sub

    Private Sub label_Paint(sender As Object, e As PaintEventArgs)
        If String.IsNullOrEmpty(box.Text) Then
            e.Graphics.DrawImage(bitmap, 0, 0)
        End If
    End Sub
End Class
End Namespace
