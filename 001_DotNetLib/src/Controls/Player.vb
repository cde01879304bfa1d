' Wraps the Windows MCI string interface (winmm mciSendString) in a hidden control that plays one
' media file at a time under a per-instance alias. Setting Current opens and closes files, and
' IsPlaying starts or stops playback. Changes to Position, LeftVolume and RightVolume are
' forwarded as MCI commands. While playing, a timer polls the position and raises PropertyChanged.
' The notify flag on play makes MCI post MM_MCINOTIFY to this control's window, which WndProc uses
' to rewind at the end. Every command goes through ExecuteMCI, which throws when MCI reports an
' error.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports DotNetLib.Controls

Namespace Controls
Public Class Player
    Inherits Control
    Implements INotifyPropertyChanged

    Public Event PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Enum MCI_NOTIFY As Integer
        SUCCESSFUL = &H1
        SUPERSEDED = &H2
        ABORTED = &H4
        FAILURE = &H8
    End Enum
    Public Declare Ansi Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As StringBuilder, ByVal uReturnLength As Integer, ByVal hwndCallback As IntPtr) As Integer
    Private Declare Ansi Function mciGetErrorString Lib "winmm" Alias "mciGetErrorStringA" (ByVal fdwError As Integer, ByVal lpszErrorText As StringBuilder, ByVal cchErrorText As Integer) As Integer
    ''' <summary>
    ''' MCI posts this window message to the callback window when a command issued with notify
    ''' finishes, with an MCI_NOTIFY flag in WParam.
    ''' </summary>
    Const MM_MCINOTIFY As Integer = &H3B9
    Public Sub New()
        InitializeComponent()
        ' The control is never shown, but its Handle is still needed: ExecuteMCI passes it as the
        ' callback window and Open passes it as the parent.
        Visible = False
    End Sub

    Public ReadOnly Property Length As Integer
        Get
            Return _Length
        End Get
    End Property
    Private _Length As Integer

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        With Me
            e.Graphics.DrawString(.Text, .Font, Brushes.Black, Point.Empty)
        End With
    End Sub

    ''' <summary> Interaxtive, evtl. ist Wiedergabe Starten </summary>
    Public Property IsPlaying As Boolean
        Get
            Return _IsPlaying
        End Get
        Set(value As Boolean)
            ' AssignSave returns False for an unchanged value, so setting the same state again
            ' issues no MCI command and raises no event.
            If Not AssignSave(_IsPlaying, value) Then Exit Property
            If _IsPlaying Then
                Play()
            Else
                [Stop]()
            End If
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IsPlaying"))
        End Set
    End Property
    Private _IsPlaying As Boolean 'Default false ;)
    Public Property Current As String
        Get
            Return _Current
        End Get
        Set(value As String)
            If _Current = value Then Exit Property
            ' Close clears _Current, so the new value must be assigned after it. Null or empty
            ' only closes. A file that fails to open is not kept as the current one.
            If Not String.IsNullOrEmpty(_Current) Then Close()
            If Not String.IsNullOrEmpty(value) Then Open(value)
            _Current = value
        End Set
    End Property
    Private _Current As String = Nothing

    ''' <summary> known Media, by their extension!</summary>
    Private Shared _KnownMedia As IList(Of String) = {".wma", ".mp3", ".asf", ".wmv", ".avi", ".qt", ".mov", ".mpg", ".mpeg"}
    Public Shared Function CanPlay(File As String) As Boolean
        ' Path.GetExtension keeps the dot, so "Song.MP3" gives ".mp3" and matches, while a name
        ' without an extension gives an empty string and fails.
        Return _KnownMedia.Contains(Path.GetExtension(File).ToLower())
    End Function

    Public Property LeftVolume As Integer
        Get
            Return _LeftVolume
        End Get
        Set(value As Integer)
            ' The value is stored before the MCI call, and Open reapplies both stored channel
            ' volumes to each newly opened file.
            If Not AssignSave(_LeftVolume, value) Then Exit Property
            LeftVolSet(_LeftVolume)
        End Set
    End Property
    Private _LeftVolume As Integer = 1000
    Public Property RightVolume As Integer
        Get
            Return _RightVolume
        End Get
        Set(value As Integer)
            If Not AssignSave(_RightVolume, value) Then Exit Property
            RightVolSet(_RightVolume)
        End Set
    End Property
    Private _RightVolume As Integer = 1000
    Public Property Position As Integer
        Get
            Return _Position
        End Get
        Set(value As Integer)

            ' Values are in milliseconds because Open sets that time format, e.g. 90000 seeks to
            ' 1:30.
            If Not AssignSave(_Position, value) Then Exit Property
            PositionSet(_Position)
            ' An MCI seek leaves the device stopped, so playback is restarted from the new
            ' position if it was running.
            If _IsPlaying Then Play()
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Position"))
        End Set
    End Property
    Private _Position As Integer

    Public Sub Pause()
        ExecuteMCI("pause", _ID)
    End Sub
    Public Sub [Resume]()
        ExecuteMCI("resume", _ID)
    End Sub


    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        ' SUCCESSFUL means play reached the end. Clearing IsPlaying stops the timer and Position 0
        ' seeks back.
        If m.Msg = MM_MCINOTIFY AndAlso m.WParam.ToInt32 = MCI_NOTIFY.SUCCESSFUL Then
            IsPlaying = False
            Position = 0
        End If
    End Sub

    ''' <summary>
    ''' Joins the arguments with spaces into one MCI command, e.g. ("seek", id, "to", 500) becomes
    ''' "seek &lt;id&gt; to 500". On a zero result it returns the reply text from the
    ''' ApiBuf.Singleton buffer. Any other code is turned into message text with mciGetErrorString
    ''' and thrown. The command and the buffer text are written to the console in both cases.
    ''' </summary>
    Private Function ExecuteMCI(ParamArray Elements() As Object) As String
        Dim Cmd As String = StrJoin(Elements, " ")
        Dim Result As Integer
        With ApiBuf.Singleton
            Try
                Result = mciSendString(Cmd, .ToApi, .Length, Handle)
                If Result = 0 Then Return .Result
                mciGetErrorString(Result, .ToApi, .Length)
                Throw XException.Sender(Me)("Fehler mit folgendem Command:\n'", Cmd, "'\nFehler ", Result, ": ", .Result)
            Finally
                DBG("Command: ", Cmd, vbTab, vbTab, "Result: ", .Result)
            End Try
        End With
    End Function

#Region "Befehle gegenseitig"
    Public Sub Open(Path As String)
        ' The path is quoted so that spaces survive. The GUID alias keeps several players apart,
        ' and parent ties any video window to this control's handle.
        ExecuteMCI("open", """" & Path & """", "alias", _ID, "parent", Handle)
        ExecuteMCI("set", _ID, "time format milliseconds")
        ' Status replies come back as text, hence Integer.Parse. With milliseconds set, a
        ' three-minute file reports 180000.
        _Length = Integer.Parse(ExecuteMCI("status", _ID, "length"))
        ' Rewinds to the start. If Position is already 0, AssignSave skips the seek.
        Position = 0
        LeftVolSet(_LeftVolume)
        RightVolSet(_RightVolume)
    End Sub

    Public Sub Close()
        ' Going through IsPlaying stops playback and the timer and raises PropertyChanged before
        ' the alias is closed.
        IsPlaying = False
        ExecuteMCI("close", _ID)
        _Current = Nothing
    End Sub

    Public Sub Play()
        ExecuteMCI("play", _ID, "notify")
        ' The timer keeps polling the position for as long as playback runs.
        Timer1.Start()
    End Sub

    Public Sub [Stop]()
        ExecuteMCI("stop", _ID)
        Timer1.Stop()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        ' Writing the backing field instead of Position avoids a seek and a play restart on every
        ' poll.
        _Position = Integer.Parse(ExecuteMCI("status", _ID, "position"))
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Position"))
    End Sub

    Public Sub PositionSet(Value As Integer)
        ' Value is a millisecond offset from the start of the opened file.
        ExecuteMCI("seek", _ID, "to", Value)
    End Sub

    Private Sub RightVolSet(Value As Integer)
        ExecuteMCI("setaudio", _ID, "right volume to", Value)
    End Sub
    Private Sub LeftVolSet(Value As Integer)
        ExecuteMCI("setaudio", _ID, "left volume to", Value)
    End Sub

    ''' <summary>
    ''' Sets both channels at once without updating LeftVolume or RightVolume, so a later Open
    ''' reapplies those stored values instead.
    ''' </summary>
    Public Sub VolumeSet(Value As Integer)
        ExecuteMCI("setaudio", _ID, "volume to", Value)
    End Sub

    Public Function VolumeGet() As Integer
        Return Integer.Parse(ExecuteMCI("status", _ID, "volume"))
    End Function

    Private Function RightVolGet() As Integer
        Return Integer.Parse(ExecuteMCI("status", _ID, "right volume"))
    End Function
    Private Function LeftVolGet() As Integer
        Return Integer.Parse(ExecuteMCI("status", _ID, "left volume"))
    End Function

#End Region


    ''' <summary>
    ''' A fresh GUID for each instance serves as the MCI alias, so every command targets only this
    ''' player's device.
    ''' </summary>
    Public _ID As String = Guid.NewGuid.ToString

End Class
End Namespace
