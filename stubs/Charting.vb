' Stand-in for System.Windows.Forms.DataVisualization.Charting: Mono's assembly of that name throws
' from Chart.BeginInit. Only the types and members the program uses; a Chart draws each series as
' a line through its points, scaled from their own X and Y range to the control.
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Enum ScrollBarButtonStyles
        All
    End Enum

    Public Enum SeriesChartType
        Line
        FastLine
    End Enum

    Public Enum ChartDashStyle
        Dash
        Dot
    End Enum

    Public Enum Docking
        Top
    End Enum

    Public Enum LegendStyle
        Row
    End Enum

    Public Enum LegendTableStyle
        Wide
    End Enum

    Public Enum ChartColorPalette
        Bright
    End Enum

    Public Class ChartNamedElement
        Public Property Name As String
        Friend Chart As Chart
    End Class

    Public Class NamedCollection(Of T As ChartNamedElement)
        Inherits ObjectModel.Collection(Of T)

        Private ReadOnly Chart As Chart

        Friend Sub New(chart As Chart)
            Me.Chart = chart
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Return Me.First(Function(element) element.Name = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Chart = Chart
            MyBase.InsertItem(index, item)
            Chart.Invalidate()
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)(Me)
        Public ReadOnly Property Series As New NamedCollection(Of Series)(Me)
        Public ReadOnly Property Legends As New NamedCollection(Of Legend)(Me)
        Public Property Palette As ChartColorPalette

        Public Sub New()
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Unlike the library's Chart, which draws axes, grid lines and legends and plots each
        ''' series against its chart area's axes in palette colours, this paint ignores ChartAreas,
        ''' Legends, Palette, ChartType and dash style, and scales each series to its own X and Y
        ''' range. With X from 0 to 2 and Width 201, a point at X 1 lands at pixel 100.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim colors = {Color.RoyalBlue, Color.OrangeRed}
            For s = 0 To Series.Count - 1
                Dim points = Series(s).Points
                If points.Count < 2 Then Continue For
                Dim xMin = points.Min(Function(p) p.XValue), xMax = points.Max(Function(p) p.XValue)
                Dim yMin = points.Min(Function(p) p.YValues(0)), yMax = points.Max(Function(p) p.YValues(0))
                Dim line = points.Select(Function(p) New PointF(
                    CSng((p.XValue - xMin) / If(xMax > xMin, xMax - xMin, 1) * (Width - 1)),
                    CSng((yMax - p.YValues(0)) / If(yMax > yMin, yMax - yMin, 1) * (Height - 1)))).ToArray()
                Using pen As New Pen(colors(s Mod colors.Length), Series(s).BorderWidth)
                    e.Graphics.DrawLines(pen, line)
                End Using
            Next
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public ReadOnly Property Position As New ElementPosition
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property CursorX As New Cursor

        ''' <summary>
        ''' Does nothing in this stub, unlike the library, where it recomputes the axis scales from
        ''' the data.
        ''' </summary>
        Public Sub RecalculateAxesScale()
        End Sub
    End Class

    Public Class ElementPosition
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Auto As Boolean
    End Class

    Public Class Axis
        Public Property IntervalAutoMode As IntervalAutoMode
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property ScrollBar As New AxisScrollBar
        Public ReadOnly Property ScaleView As New AxisScaleView
        Public Property IsStartedFromZero As Boolean
        Public Property Maximum As Double
        Public Property Minimum As Double
        Public Property TitleFont As Font
    End Class

    Public Class Grid
        Public Property Enabled As Boolean
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean
        Public Property Format As String
        Public Property Font As Font
    End Class

    Public Class AxisScrollBar
        Public Property ButtonStyle As ScrollBarButtonStyles
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean
    End Class

    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle
        Public Property Legend As String
        Public Property LegendText As String
        Public ReadOnly Property SmartLabelStyle As New SmartLabelStyle
        Public ReadOnly Property Points As New DataPointCollection(Me)
    End Class

    Public Class SmartLabelStyle
        Public Property MinMovingDistance As Double
    End Class

    Public Class DataPointCollection
        Inherits ObjectModel.Collection(Of DataPoint)

        Private ReadOnly Series As Series

        Friend Sub New(series As Series)
            Me.Series = series
        End Sub

        Public Sub AddXY(xValue As Double, yValue As Double)
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Series.Chart?.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Series.Chart?.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        ''' <summary>
        ''' Only stored here: this stub shows no tooltip on hover, unlike the library's chart.
        ''' </summary>
        Public Property ToolTip As String
    End Class

    Public Class Legend
        Inherits ChartNamedElement

        Public Property Alignment As StringAlignment
        Public Property Docking As Docking
        Public Property LegendStyle As LegendStyle
        Public Property TableStyle As LegendTableStyle
    End Class
End Namespace
