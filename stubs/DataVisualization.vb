' Stand-in for the framework's chart control (System.Windows.Forms.DataVisualization), which Mono
' ships unimplemented: a line chart that draws its series, its axis titles and its axis range.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line = 3
    End Enum

    Public Class LabelStyle
        Public Property Interval As Double
    End Class

    Public Class Axis
        Public Property Title As String = ""
        Public Property TitleFont As Font = SystemFonts.DefaultFont
        Public Property Interval As Double
        Public ReadOnly Property LabelStyle As New LabelStyle
        ''' <summary>
        ''' This stub leaves this False, while the framework's chart defaults it to True, so Range
        ''' pads to zero only when it is set.
        ''' </summary>
        Public Property IsStartedFromZero As Boolean
        ''' <summary>NaN: taken from the data.</summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property IsReversed As Boolean
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>One point per X value, with the Y values at the same index.</summary>
        Public Sub DataBindXY(XValue As IEnumerable, ParamArray YValues As IEnumerable())
            Clear()
            Dim Ys = YValues.Select(Function(y) y.Cast(Of Object).ToArray()).ToArray()
            Dim i As Integer = 0
            For Each x In XValue
                Add(New DataPoint With {.XValue = CDbl(x), .YValues = Ys.Select(Function(y) CDbl(y(i))).ToArray()})
                i += 1
            Next
        End Sub
    End Class

    Public Class Series
        Public Sub New()
        End Sub

        Public Sub New(Name As String)
            Me.Name = Name
        End Sub

        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        ''' <summary>
        ''' Defaults to Line here, while the framework's Series defaults to Column.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property Color As Color = Color.Empty
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Public Overloads Function Add(Name As String) As Series
            Dim s As New Series(Name)
            Add(s)
            Return s
        End Function
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>An axis' range: its Minimum/Maximum where set, else the data's (with 0 when started from zero).</summary>
        Private Shared Function Range(Axis As Axis, Values As IEnumerable(Of Double)) As Double()
            Dim Lo = If(Values.Any(), Values.Min(), 0), Hi = If(Values.Any(), Values.Max(), 1)
            If Axis.IsStartedFromZero Then Lo = Math.Min(Lo, 0) : Hi = Math.Max(Hi, 0)
            If Not Double.IsNaN(Axis.Minimum) Then Lo = Axis.Minimum
            If Not Double.IsNaN(Axis.Maximum) Then Hi = Axis.Maximum
            If Hi <= Lo Then Hi = Lo + 1
            Return {Lo, Hi}
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.Clear(Color.White)
            If ChartAreas.Count = 0 Then Return
            ' Only the first area is drawn, and every series goes into it whatever its ChartArea
            ' or Legend says, unlike the framework's chart, which uses each series' named area.
            Dim Area = ChartAreas(0)
            Dim Points = Series.SelectMany(Function(s) s.Points).ToList()
            Dim X = Range(Area.AxisX, Points.Select(Function(p) p.XValue))
            Dim Y = Range(Area.AxisY, Points.SelectMany(Function(p) p.YValues))
            Dim Plot As New Rectangle(70, 20, Math.Max(1, Width - 100), Math.Max(1, Height - 80))
            Dim ToScreen = Function(px As Double, py As Double)
                               Dim fx = (px - X(0)) / (X(1) - X(0))
                               If Area.AxisX.IsReversed Then fx = 1 - fx
                               Return New PointF(CSng(Plot.Left + fx * Plot.Width), CSng(Plot.Bottom - (py - Y(0)) / (Y(1) - Y(0)) * Plot.Height))
                           End Function
            g.DrawRectangle(Pens.Black, Plot)
            g.DrawString(Area.AxisX.Title, Area.AxisX.TitleFont, Brushes.Black, Plot.Left, Plot.Bottom + 25)
            g.DrawString(Area.AxisY.Title, Area.AxisY.TitleFont, Brushes.Black, 2, Plot.Top)
            g.DrawString(X(0).ToString() & " .. " & X(1).ToString(), Font, Brushes.Black, Plot.Left, Plot.Bottom + 5)
            g.DrawString(Y(1).ToString(), Font, Brushes.Black, 2, Plot.Top + 25)
            Dim Palette = {Color.SteelBlue, Color.DarkOrange}
            For i As Integer = 0 To Series.Count - 1
                Dim s = Series(i)
                If s.Points.Count < 2 Then Continue For
                Using p As New Pen(If(s.Color.IsEmpty, Palette(i Mod 2), s.Color), 2)
                    ' Every series is drawn as lines of its first Y values whatever its ChartType,
                    ' and axis intervals are ignored, unlike the framework's chart.
                    g.DrawLines(p, s.Points.Select(Function(d) ToScreen(d.XValue, d.YValues(0))).ToArray())
                End Using
            Next
        End Sub
    End Class

End Namespace
