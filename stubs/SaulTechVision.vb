' Stand-in for the camera library: a camera whose live view puts a blank frame on the display.
Imports Cognex.VisionPro.Display

Namespace SaulTechVision

    Public Class CCD
        Public Sub New(Name As String)
            CameraName = Name
        End Sub

        Public ReadOnly Property CameraName As String
        Public Property ExposureTime_ms As Double = 10
        Public ReadOnly Property LiveDisplay As CogDisplay

        Public Sub StartLive(Display As CogDisplay)
            _LiveDisplay = Display
            Display.Image = New Bitmap(1280, 1024)
            Using g As Graphics = Graphics.FromImage(Display.Image)
                g.Clear(Color.DimGray)
            End Using
            Display.Redraw()
        End Sub

        Public Sub EndLive()
            _LiveDisplay = Nothing
        End Sub
    End Class

End Namespace
