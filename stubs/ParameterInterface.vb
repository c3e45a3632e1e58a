' Stand-in for the maker's ParameterInterface library: PixelSize, an image size and its centre.

Namespace ParameterInterface

    Public Class PixelSize
        Private mWidth As Double, mHeight As Double

        Public Sub New(ByVal Width As Double, ByVal Height As Double)
            mWidth = Width
            mHeight = Height
        End Sub

        Public ReadOnly Property CenterX_Pixel As Double
            Get
                Return mWidth / 2
            End Get
        End Property

        Public ReadOnly Property CenterY_Pixel As Double
            Get
                Return mHeight / 2
            End Get
        End Property
    End Class

End Namespace
