' Shows a grey hint label over a text box while the box is empty and unfocused. Entering the box
' or clicking the label hides the label. Leaving an empty box brings it back, and so does a text
' change that empties an unfocused box.
Imports System.Windows.Forms
Imports System.Drawing

Namespace Controls
Public Class InTextboxLabel
    Protected box As TextBoxBase
    Protected hint As String

    Sub New(box As TextBoxBase, hint As String)
        Me.box = box
        Me.hint = hint
        AddHandler box.Enter, AddressOf box_Enter
        AddHandler box.Leave, AddressOf box_Leave
        AddHandler box.TextChanged, AddressOf box_TextChanged

        label = New Label()
        label.Text = hint
        label.ForeColor = SystemColors.ActiveBorder
        ' As a child of the box with Fill docking, the label covers the whole text area.
        box.Controls.Add(label)
        label.Dock = DockStyle.Fill
        AddHandler label.Click, AddressOf label_Click

        If String.IsNullOrEmpty(box.Text) Then
            label.Show()
        Else
            label.Hide()
        End If
    End Sub

    Private Sub box_TextChanged(sender As Object, e As EventArgs)
        If Not String.IsNullOrEmpty(box.Text) Then
            label.Hide()
        ElseIf Not box.Focused Then
            label.Show()
        End If

    End Sub

    Private Sub label_Click(sender As Object, e As EventArgs)
        label.Hide()
        box.Select()
    End Sub

    Protected label As Label
    Private Sub box_Leave(sender As Object, e As EventArgs)
        If String.IsNullOrEmpty(box.Text) Then
            label.Show()
        End If
    End Sub

    Private Sub box_Enter(sender As Object, e As EventArgs)
        label.Hide()
    End Sub
End Class
End Namespace
