' Stand-in for the COM video player VideoShowerLib (interface video, class videoClass), which drew
' video into a window handle. Nothing is played here: its calls do nothing visible.
Namespace VideoShowerLib

    Public Interface video
        Sub initSDL(ByVal handle As Integer)
        Sub blankScreen()
        Sub unLoad()
    End Interface

    Public Class videoClass
        Implements video

        Private _handle As Integer

        Public Sub initSDL(ByVal handle As Integer) Implements video.initSDL
            _handle = handle
        End Sub

        Public Sub blankScreen() Implements video.blankScreen
        End Sub

        Public Sub unLoad() Implements video.unLoad
            _handle = 0
        End Sub

    End Class

End Namespace
