Namespace Controls
''' <summary>
''' Weil ein Scaleableprint result einfach viel zu viel Zeug ist um einfach so sinn zu haben.
''' </summary>
Public Class Logger
Inherits ComponentModel.Component
''' <summary>
''' Item source
''' </summary>
Public Property Source As ListBox
''' <summary>
''' Source must be set before Log or Clear is called.
''' </summary>
Public Property AutomateScroll As Boolean = True

Sub Log(message As String)
    Source.Items.Add(message)
    ' Selecting the last item makes the list box scroll it into view.
    If AutomateScroll Then Source.SelectedIndex = Source.Items.Count - 1
End Sub

Sub Clear()
    Source.Items.Clear()
End Sub
End Class
End Namespace
