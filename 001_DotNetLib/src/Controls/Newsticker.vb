Imports System.Windows.Forms
Imports System.Xml
Imports System.Drawing

Namespace Controls
<System.Drawing.ToolboxBitmap(GetType(Newsticker), "newsticker.png")> _
Public Class Newsticker
    Private hGraphics As Graphics

    Private x As Single = 0
    Private y As Single = 0
    Private msg As String
    Private Length As Single
    Private fnt As Font
    Private WithEvents Timer1 As New System.Windows.Forms.Timer

    Public Class Helpers
        Public Shared Function [AppPath]() As String
            Return My.Application.Info.DirectoryPath
        End Function
    End Class

    ''' <summary>
    ''' This handles Load. x starts at Width so the text enters from the right edge, and y fixes the
    ''' baseline offset at 50 px.
    ''' </summary>
    Private Sub Newsticker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load

        With Me
            ' Holen Sie sich ein Graphics-Objekt aus der neuen Leinwand unseres Formulars
            hGraphics = .CreateGraphics()
            ' Variablen initialisieren
            x = .Width
            y = 50
        End With
    End Sub

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Sub InitAndLoadNews(ByVal Filename As String)
        Try
            Text = "XML - News - Ticker..."

            'Initialize the Reader and pass the XML File
            Using Reader As New XmlTextReader(Filename)
                ' With no resolver, the reader does not fetch external resources such as DTDs.
                Reader.XmlResolver = Nothing

                'Read each element one by one
                While (Reader.Read())
                    'Check the type of node if  it is text
                    If (Reader.NodeType = XmlNodeType.Text) Then
                        ' Anhängen Sie jedes Element an unseren Frameartikel Variable "msg"
                        msg = msg + "  " + Reader.Value
                    End If
                End While
            End Using

            With Timer1
                .Interval = 100
                .Start()
            End With


            'Fonts and measurements:
            fnt = New Font("Times New Roman", 22, FontStyle.Italic Or FontStyle.Bold, GraphicsUnit.Pixel)

            ' Length is the drawn pixel width of msg, and Tick uses it to tell when the text has
            ' fully left the left edge. hGraphics comes from the Load handler, so the control must
            ' be loaded first.
            Length = hGraphics.MeasureString(msg, fnt).Width

        Catch e As Exception
            MessageBox.Show(e.Message, "Info")
        End Try
    End Sub

    Sub Send(ByVal message As String)
        Try
            Text = "XML - News - Ticker..."

            ' Unlike InitAndLoadNews, this replaces the text instead of appending.
            msg = message
            With Timer1
                .Interval = 100
                .Start()
            End With

            'Fonts and measurements:
            fnt = New Font("Times New Roman", 22, FontStyle.Italic Or FontStyle.Bold, GraphicsUnit.Pixel)

            Length = hGraphics.MeasureString(msg, fnt).Width

        Catch e As Exception
            MessageBox.Show(e.Message, "Info")
        End Try
    End Sub

    ''' <summary>
    ''' Each tick moves the text 5 px every 100 ms. Example: with Width 284 and text 600 px wide, x
    ''' needs 177 ticks (about 17.7 s) to reach -600 before it wraps to the right edge.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles Timer1.Tick
        ' Exceptions are swallowed so that one bad tick does not stop the timer.
        Try

            'Hintergrund Ihrer Backcolor
            hGraphics.Clear(BackColor)
            hGraphics.DrawString(msg, fnt, Brushes.Navy, x, y)

            'Text von rechts nach links scrollen:
            If x <= -Length Then
                x = Width
            Else
                x = x - 5
            End If
        Catch
        End Try
    End Sub

    Private Sub Newsticker_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
          Handles MyBase.MouseHover
        ' Hovering pauses the scroll. Leaving restarts the timer even if no text was ever loaded.
        Timer1.Stop()
    End Sub


    Private Sub Newsticker_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.MouseLeave
        Timer1.Start()
    End Sub

End Class
End Namespace
