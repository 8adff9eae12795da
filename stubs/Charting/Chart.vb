' Stand-in for the chart control of .NET Framework (System.Windows.Forms.DataVisualization.Charting).
' Mono's copy is a shell (a new ChartArea has no axes, and printing is not implemented), so SWR
' Plotter is built against this one. It holds only the members that SWR Plotter calls, and draws a
' plain line chart: the titles, the plot area with its axis titles, labels and grid lines, and each
' series as a line through its points.

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
    End Enum

    Public Enum ChartValueType
        [Double]
    End Enum

    ''' <summary> A part of the chart: a change to it repaints the chart that holds it. </summary>
    Public MustInherit Class ChartElement

        Friend Owner As Object

        Friend Sub Changed()
            Repaint(Owner)
        End Sub

        ''' <summary> Follows the owners up to the chart, and repaints it. </summary>
        Friend Shared Sub Repaint(ByVal Owner As Object)
            Do While TypeOf Owner Is ChartElement
                Owner = DirectCast(Owner, ChartElement).Owner
            Loop
            If TypeOf Owner Is Chart Then DirectCast(Owner, Chart).Invalidate()
        End Sub

    End Class

    ''' <summary> The chart areas, series, titles or points of a chart; adding or clearing repaints it. </summary>
    Public Class ElementCollection(Of T As ChartElement)
        Inherits Collection(Of T)

        Private ReadOnly Owner As Object

        Friend Sub New(ByVal Owner As Object)
            Me.Owner = Owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            item.Owner = Owner
            MyBase.InsertItem(index, item)
            ChartElement.Repaint(Owner)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            ChartElement.Repaint(Owner)
        End Sub

    End Class

    Public Class DataPoint
        Inherits ChartElement

        Public Property XValue As Double
        Public Property YValues As Double()

    End Class

    Public Class DataPointCollection
        Inherits ElementCollection(Of DataPoint)

        Friend Sub New(ByVal Owner As Series)
            MyBase.New(Owner)
        End Sub

        Public Sub AddXY(ByVal XValue As Double, ByVal YValue As Double)
            Add(New DataPoint With {.XValue = XValue, .YValues = New Double() {YValue}})
        End Sub

    End Class

    Public Class Title
        Inherits ChartElement

        Private propText As String = ""

        Public Property Name As String
        Public Property Font As Font

        Public Property Text() As String
            Get
                Return propText
            End Get
            Set(ByVal Value As String)
                propText = Value
                Changed()
            End Set
        End Property

    End Class

    Public Class Series
        Inherits ChartElement

        Private propColor As Color

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Property Name As String
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer = 1
        Public Property XValueType As ChartValueType
        Public Property YValueType As ChartValueType
        Public ReadOnly Property Points As DataPointCollection

        Public Property Color() As Color
            Get
                Return propColor
            End Get
            Set(ByVal Value As Color)
                propColor = Value
                Changed()
            End Set
        End Property

    End Class

    ''' <summary> Grid lines, or tick marks, at every Interval along an axis. </summary>
    Public Class Grid
        Inherits ChartElement

        Private propInterval As Double

        Public Property Interval() As Double
            Get
                Return propInterval
            End Get
            Set(ByVal Value As Double)
                propInterval = Value
                Changed()
            End Set
        End Property

    End Class

    Public Class TickMark
        Inherits Grid
    End Class

    ''' <summary> The axis labels: one at every Interval, in Format. </summary>
    Public Class LabelStyle
        Inherits Grid

        Private propFormat As String = ""

        Public Property Font As Font

        Public Property Format() As String
            Get
                Return propFormat
            End Get
            Set(ByVal Value As String)
                propFormat = Value
                Changed()
            End Set
        End Property

    End Class

    Public Class Axis
        Inherits ChartElement

        Private propTitle As String = ""
        Private propMinimum As Double = Double.NaN
        Private propMaximum As Double = Double.NaN

        Friend Sub New(ByVal Owner As ChartArea)
            Me.Owner = Owner
            LabelStyle = New LabelStyle With {.Owner = Me}
            MajorGrid = New Grid With {.Owner = Me}
            MinorGrid = New Grid With {.Owner = Me}
            MajorTickMark = New TickMark With {.Owner = Me}
            MinorTickMark = New TickMark With {.Owner = Me}
        End Sub

        Public Property IsLabelAutoFit As Boolean = True
        Public Property TitleFont As Font
        Public ReadOnly Property LabelStyle As LabelStyle
        Public ReadOnly Property MajorGrid As Grid
        Public ReadOnly Property MinorGrid As Grid
        Public ReadOnly Property MajorTickMark As TickMark
        Public ReadOnly Property MinorTickMark As TickMark

        Public Property Title() As String
            Get
                Return propTitle
            End Get
            Set(ByVal Value As String)
                propTitle = Value
                Changed()
            End Set
        End Property

        Public Property Minimum() As Double
            Get
                Return propMinimum
            End Get
            Set(ByVal Value As Double)
                propMinimum = Value
                Changed()
            End Set
        End Property

        Public Property Maximum() As Double
            Get
                Return propMaximum
            End Get
            Set(ByVal Value As Double)
                propMaximum = Value
                Changed()
            End Set
        End Property

        ''' <summary> The values from Minimum to Maximum, one every Interval (none if either is unset). </summary>
        Friend Function Steps(ByVal Interval As Double) As List(Of Double)
            Steps = New List(Of Double)
            If Interval > 0 AndAlso Maximum >= Minimum Then
                For i As Integer = 0 To CInt(Math.Floor((Maximum - Minimum) / Interval + 0.000001))
                    Steps.Add(Minimum + i * Interval)
                Next i
            End If
        End Function

    End Class

    Public Class ChartArea
        Inherits ChartElement

        Private propVisible As Boolean = True

        Public Sub New()
            AxisX = New Axis(Me)
            AxisY = New Axis(Me)
        End Sub

        Public Property Name As String
        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis

        Public Property Visible() As Boolean
            Get
                Return propVisible
            End Get
            Set(ByVal Value As Boolean)
                propVisible = Value
                Changed()
            End Set
        End Property

    End Class

    Public Class PrintingManager

        Private ReadOnly Chart As Chart

        Friend Sub New(ByVal Chart As Chart)
            Me.Chart = Chart
        End Sub

        ''' <summary> Draws the chart, as on screen, into Position on the given graphics (a printed page). </summary>
        Public Sub PrintPaint(ByVal Graphics As Graphics, ByVal Position As Rectangle)
            Chart.Draw(Graphics, Position)
        End Sub

    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Sub New()
            ChartAreas = New ElementCollection(Of ChartArea)(Me)
            Series = New ElementCollection(Of Series)(Me)
            Titles = New ElementCollection(Of Title)(Me)
            Printing = New PrintingManager(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or _
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property ChartAreas As ElementCollection(Of ChartArea)
        Public ReadOnly Property Series As ElementCollection(Of Series)
        Public ReadOnly Property Titles As ElementCollection(Of Title)
        Public ReadOnly Property Printing As PrintingManager

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary> Draws the titles, one under the other, and below them each visible chart area. </summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal Bounds As Rectangle)
            g.FillRectangle(Brushes.White, Bounds)
            Dim top As Single = Bounds.Top + 4
            For Each t As Title In Titles
                Dim f As Font = If(t.Font, Font)
                Dim sz As SizeF = g.MeasureString(t.Text, f)
                DrawText(g, t.Text, f, Bounds.Left + (Bounds.Width - sz.Width) / 2, top, Nothing, 0)
                top += sz.Height
            Next t
            For Each area As ChartArea In ChartAreas
                If area.Visible Then DrawArea(g, area, RectangleF.FromLTRB(Bounds.Left, top, Bounds.Right, Bounds.Bottom))
            Next area
        End Sub

        Private Sub DrawArea(ByVal g As Graphics, ByVal area As ChartArea, ByVal r As RectangleF)
            Dim ax As Axis = area.AxisX
            Dim ay As Axis = area.AxisY
            Dim fx As Font = If(ax.LabelStyle.Font, Font)
            Dim fy As Font = If(ay.LabelStyle.Font, Font)
            Dim ftx As Font = If(ax.TitleFont, Font)
            Dim fty As Font = If(ay.TitleFont, Font)

            ' Room at the left for the Y title and labels, and below for the X labels and title.
            Dim ylabelWidth As Single = 0
            For Each v As Double In ay.Steps(ay.LabelStyle.Interval)
                ylabelWidth = Math.Max(ylabelWidth, g.MeasureString(v.ToString(ay.LabelStyle.Format), fy).Width)
            Next v
            Dim plot As RectangleF = RectangleF.FromLTRB(r.Left + fty.GetHeight(g) + ylabelWidth + 8, _
                                                         r.Top + fy.GetHeight(g) / 2, _
                                                         r.Right - 24, _
                                                         r.Bottom - fx.GetHeight(g) - ftx.GetHeight(g) - 8)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Exit Sub

            Dim center As New StringFormat With {.Alignment = StringAlignment.Center}
            DrawText(g, ax.Title, ftx, (plot.Left + plot.Right) / 2, r.Bottom - ftx.GetHeight(g) - 2, center, 0)
            ' The Y title reads upwards, centred beside the plot area.
            DrawText(g, ay.Title, fty, r.Left + 2, (plot.Top + plot.Bottom) / 2, center, -90)

            If ax.Maximum > ax.Minimum AndAlso ay.Maximum > ay.Minimum Then
                Dim sx As Double = plot.Width / (ax.Maximum - ax.Minimum)
                Dim sy As Double = plot.Height / (ay.Maximum - ay.Minimum)

                ' Grid lines, minor first so that the major ones are drawn over them.
                For Each v As Double In ax.Steps(ax.MinorGrid.Interval)
                    g.DrawLine(Pens.Gainsboro, CSng(plot.Left + (v - ax.Minimum) * sx), plot.Top, CSng(plot.Left + (v - ax.Minimum) * sx), plot.Bottom)
                Next v
                For Each v As Double In ax.Steps(ax.MajorGrid.Interval)
                    g.DrawLine(Pens.DarkGray, CSng(plot.Left + (v - ax.Minimum) * sx), plot.Top, CSng(plot.Left + (v - ax.Minimum) * sx), plot.Bottom)
                Next v
                For Each v As Double In ay.Steps(ay.MajorGrid.Interval)
                    g.DrawLine(Pens.DarkGray, plot.Left, CSng(plot.Bottom - (v - ay.Minimum) * sy), plot.Right, CSng(plot.Bottom - (v - ay.Minimum) * sy))
                Next v

                ' Labels, centred under and beside the values they name.
                For Each v As Double In ax.Steps(ax.LabelStyle.Interval)
                    DrawText(g, v.ToString(ax.LabelStyle.Format), fx, CSng(plot.Left + (v - ax.Minimum) * sx), plot.Bottom + 2, center, 0)
                Next v
                For Each v As Double In ay.Steps(ay.LabelStyle.Interval)
                    Dim strLabel As String = v.ToString(ay.LabelStyle.Format)
                    Dim sz As SizeF = g.MeasureString(strLabel, fy)
                    DrawText(g, strLabel, fy, plot.Left - sz.Width - 2, CSng(plot.Bottom - (v - ay.Minimum) * sy - sz.Height / 2), Nothing, 0)
                Next v

                ' Each series as a line through its points, clipped to the plot area.
                Dim saveClip As Region = g.Clip
                g.SetClip(plot)
                For Each s As Series In Series
                    If s.Points.Count > 1 Then
                        Dim pts(s.Points.Count - 1) As PointF
                        For i As Integer = 0 To s.Points.Count - 1
                            pts(i) = New PointF(CSng(plot.Left + (s.Points(i).XValue - ax.Minimum) * sx), _
                                                CSng(plot.Bottom - (s.Points(i).YValues(0) - ay.Minimum) * sy))
                        Next i
                        Using pen As New Pen(s.Color, s.BorderWidth)
                            g.DrawLines(pen, pts)
                        End Using
                    End If
                Next s
                g.Clip = saveClip
            End If

            g.DrawRectangle(Pens.Black, plot.Left, plot.Top, plot.Width, plot.Height)
        End Sub

        ''' <summary>
        ''' Draws text at (x, y), turned by Angle degrees. It is drawn at the origin of a moved page:
        ''' Mono's printer graphics take a string's own position in points, not in the page unit.
        ''' </summary>
        Private Shared Sub DrawText(ByVal g As Graphics, ByVal Text As String, ByVal Font As Font, _
                                    ByVal x As Single, ByVal y As Single, ByVal Format As StringFormat, ByVal Angle As Single)
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.TranslateTransform(x, y)
            g.RotateTransform(Angle)
            g.DrawString(Text, Font, Brushes.Black, 0, 0, If(Format, StringFormat.GenericDefault))
            g.Restore(state)
        End Sub

    End Class

End Namespace
