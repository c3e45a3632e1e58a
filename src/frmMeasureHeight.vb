' Shows measured flow against position as a line chart in a topmost window centred on screen. When
' IsFind is set, it adds a red vertical line at the touch position. Callers must fill the public
' fields before the form is shown, because the Load handler reads them only once.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class frmMeasureHeight
    Public X_Axis() As Double
    Public Y_Axis() As Integer
    Public AxisName As String
    Public Threadshold As Double
    Public IsFind As Boolean
    Private Sub frmMeasureHeight_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        Me.TopMost = True

        If IsFind Then
            ' The touch position is appended to the X title only when a threshold was found.
            Chart1.ChartAreas(0).AxisX.Title = AxisName + " Touch Position = " & Threadshold
        Else
            Chart1.ChartAreas(0).AxisX.Title = AxisName
        End If

        Chart1.ChartAreas(0).AxisX.TitleFont = New System.Drawing.Font(Me.Font.FontFamily, 14)
        Chart1.ChartAreas(0).AxisX.Interval = 100
        Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 200
        Chart1.ChartAreas(0).AxisX.IsStartedFromZero = True

        ' Length is used as a Boolean, so an empty array skips setting the axis bounds.
        If X_Axis.Length Then
            ' When every position is non-negative, the axis starts at 0. Otherwise its maximum is
            ' pinned at 0 and the axis is reversed, so 0 stays at the left and positions such as
            ' -300 extend to the right.
            If X_Axis.Min >= 0 Then
                Chart1.ChartAreas(0).AxisX.Minimum = 0
            Else
                Chart1.ChartAreas(0).AxisX.Maximum = 0
                Chart1.ChartAreas(0).AxisX.IsReversed = True
            End If
        End If

        Chart1.ChartAreas(0).AxisY.Title = "Flow"
        Chart1.ChartAreas(0).AxisY.TitleFont = New System.Drawing.Font(Me.Font.FontFamily, 14)
        Chart1.ChartAreas(0).AxisY.Interval = 100
        Chart1.ChartAreas(0).AxisY.LabelStyle.Interval = 100
        Chart1.ChartAreas(0).AxisY.IsStartedFromZero = True
        Chart1.ChartAreas(0).AxisY.Minimum = 0
        ' Removes any designer series so that index 0 is the measurement and index 1 is the
        ' threshold.
        Chart1.Series.Clear()
        Chart1.Series.Add("Measure Value")
        Chart1.Series(0).ChartType = SeriesChartType.Line
        Chart1.Series(0).Points.DataBindXY(X_Axis, Y_Axis)

        If IsFind Then
            Chart1.Series.Add("Threshold")
            ' Upper bound 1 gives two points, which draw a vertical line at Threadshold from 0 to
            ' the highest measured flow.
            Dim X0(1) As Double
            Dim Y0(1) As Integer
            X0(0) = Threadshold
            X0(1) = Threadshold
            Y0(0) = 0
            Y0(1) = Y_Axis.Max
            Chart1.Series(1).ChartType = SeriesChartType.Line
            Chart1.Series(1).Points.DataBindXY(X0, Y0)
            Chart1.Series(1).Color = Color.Red
        End If
    End Sub

End Class
