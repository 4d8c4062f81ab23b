' Stand-in for the Chart control of System.Windows.Forms.DataVisualization: Mono's build of that
' assembly is an empty shell and no package serves a working one. It holds only the types and
' members that WD5 Monitor's form uses, keeps the points it is given and draws each series as a
' line in its chart area, with the chart's title and the series names.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartColorPalette
        None
        Bright
    End Enum

    Public Enum ChartDashStyle
        NotSet
        DashDot
    End Enum

    Public Enum SeriesChartType
        Line
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum TextOrientation
        Auto
        Rotated270
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly BrightColors() As Color = {Color.Green, Color.Blue, Color.Purple, Color.Orange}

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Titles As New Collection(Of Title)
        Public ReadOnly Property Series As SeriesCollection
        Public Property Palette As ChartColorPalette
        Public Property PaletteCustomColors As Color() = {}
        Public Property BorderlineDashStyle As ChartDashStyle

        Public Sub New()
            Series = New SeriesCollection(Me)
            BackColor = Color.White
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim plot As New Rectangle(60, 30, Width - 120, Height - 90)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Exit Sub
            For Each t As Title In Titles
                TextRenderer.DrawText(g, t.Text, Font, New Rectangle(0, 5, Width, 20), Color.Black, TextFormatFlags.HorizontalCenter)
            Next
            g.DrawRectangle(Pens.Gray, plot)
            Dim legendX As Integer = plot.Left
            For i As Integer = 0 To Series.Count - 1
                Dim s As Series = Series(i)
                Dim area As ChartArea = Nothing
                For Each a As ChartArea In ChartAreas
                    If a.Name = s.ChartArea Then area = a
                Next
                Dim colour As Color = BrightColors(i Mod BrightColors.Length)
                If Palette = ChartColorPalette.None AndAlso i < PaletteCustomColors.Length Then colour = PaletteCustomColors(i)
                Using pen As New Pen(colour, Math.Max(1, s.BorderWidth))
                    g.DrawLine(pen, legendX, plot.Bottom + 40, legendX + 20, plot.Bottom + 40)
                    TextRenderer.DrawText(g, s.Name, Font, New Point(legendX + 24, plot.Bottom + 32), Color.Black)
                    legendX += 120
                    If area Is Nothing Then Continue For
                    Dim yAxis As Axis = If(s.YAxisType = AxisType.Secondary, area.AxisY2, area.AxisY)
                    Dim last As PointF? = Nothing
                    For Each p As DataPoint In s.Points
                        Dim here As New PointF(ToPixel(p.XValue, area.AxisX, plot.Left, plot.Right), ToPixel(p.YValues(0), yAxis, plot.Bottom, plot.Top))
                        If last.HasValue Then g.DrawLine(pen, last.Value, here)
                        last = here
                    Next
                End Using
            Next
        End Sub

        Private Shared Function ToPixel(value As Double, ax As Axis, low As Integer, high As Integer) As Single
            ' Minimum and Maximum start at 0 and are never computed from the points, unlike the
            ' library's Axis, whose unset limits scale to the data; left equal here, every point
            ' is drawn on the low edge.
            If ax.Maximum = ax.Minimum Then Return low
            Return CSng(low + (value - ax.Minimum) / (ax.Maximum - ax.Minimum) * (high - low))
        End Function
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
    End Class

    Public Class Axis
        Public Property Minimum As Double
        Public Property Maximum As Double
        Public Property Interval As Double
        Public Property Title As String
        Public Property TextOrientation As TextOrientation
        ''' <summary>
        ''' Interval, Title, TextOrientation and LabelStyle are kept but never drawn, unlike the
        ''' library's chart, which draws axis titles and tick labels from them.
        ''' </summary>
        Public ReadOnly Property LabelStyle As New LabelStyle
    End Class

    Public Class LabelStyle
        Public Property Format As String
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property TitleFont As Font
    End Class

    Public Class Title
        Public Property Name As String
        Public Property Text As String
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property ChartType As SeriesChartType
        Public Property YAxisType As AxisType
        Public Property BorderWidth As Integer = 1
        Public Property MarkerBorderWidth As Integer
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class SeriesCollection
        Inherits KeyedCollection(Of String, Series)

        Private ReadOnly Owner As Chart

        Friend Sub New(chart As Chart)
            Owner = chart
        End Sub

        Protected Overrides Function GetKeyForItem(item As Series) As String
            Return item.Name
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Points.Owner = Owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()

        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = {yValue}
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Friend Owner As Chart

        ' The program hands its readings over as text, such as "55.4" or "-0.02".
        Public Function AddXY(xValue As Object, ParamArray yValue() As Object) As Integer
            Add(New DataPoint(Convert.ToDouble(xValue, CultureInfo.InvariantCulture), Convert.ToDouble(yValue(0), CultureInfo.InvariantCulture)))
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            Owner?.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner?.Invalidate()
        End Sub
    End Class

End Namespace
