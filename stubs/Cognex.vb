' Stand-in for the Cognex VisionPro display control (an ActiveX control in the machine).
' It paints the last frame a camera put on it and the cross lines drawn on it.
Imports System.ComponentModel

Namespace Cognex.VisionPro.Display

    Public Enum CogDisplayMouseWheelModeConstants
        None = 0
        Zoom = 1
    End Enum

    Public Class CogDisplay
        Inherits Control
        Implements ISupportInitialize

        Public Property MouseWheelMode As CogDisplayMouseWheelModeConstants
        Public Property MouseWheelSensitivity As Double
        Public Property OcxState As AxHost.State
        Public Property DrawingEnabled As Boolean = True
        ''' <summary>The frame shown, in camera pixels.</summary>
        Public Property Image As Bitmap
        ''' <summary>Cross centres drawn on the frame, keyed by the cross line that drew them.</summary>
        Public ReadOnly Crosses As New Dictionary(Of Object, PointF)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub Redraw()
            If DrawingEnabled Then Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.Clear(Color.Black)
            If Image Is Nothing Then Return
            e.Graphics.DrawImage(Image, ClientRectangle)
            Dim sx = ClientSize.Width / Image.Width, sy = ClientSize.Height / Image.Height
            For Each c In Crosses.Values
                e.Graphics.DrawLine(Pens.Red, 0, CSng(c.Y * sy), ClientSize.Width, CSng(c.Y * sy))
                e.Graphics.DrawLine(Pens.Red, CSng(c.X * sx), 0, CSng(c.X * sx), ClientSize.Height)
            Next
        End Sub
    End Class

End Namespace
