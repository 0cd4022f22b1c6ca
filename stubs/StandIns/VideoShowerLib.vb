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

        Public Sub initSDL(ByVal handle As Integer) Implements video.initSDL
        End Sub

        Public Sub blankScreen() Implements video.blankScreen
        End Sub

        Public Sub unLoad() Implements video.unLoad
        End Sub

    End Class

End Namespace
