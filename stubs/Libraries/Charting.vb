' Stand-in for the chart control of System.Windows.Forms.DataVisualization: Mono's build of that
' assembly lacks members that tech's designer sets (Axis.CustomLabels among them), so tech could
' not be created. The chart is a renderer: this plain control keeps what the designer sets and
' draws nothing.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum
    Public Enum DateTimeIntervalType
        Auto
        Number
    End Enum
    Public Enum ChartDashStyle
        NotSet
        Dash
        Solid
    End Enum
    Public Enum ChartColorPalette
        None
    End Enum
    Public Enum SeriesChartType
        Line
        SplineArea
    End Enum
    Public Enum TextOrientation
        Auto
        Rotated90
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' These plain collections take only an integer index, while the library's chart
        ''' collections also look an element up by its name.
        ''' </summary>
        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Series As New Collection(Of Series)
        Public ReadOnly Property Titles As New Collection(Of Title)
        Public ReadOnly Property Annotations As New Collection(Of Annotation)
        Public Property Palette As ChartColorPalette
        Public Property PaletteCustomColors As Color() = {}

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisX2 As New Axis
        Public ReadOnly Property AxisY2 As New Axis
    End Class

    Public Class Axis
        Public Property Crossing As Double
        Public Property Enabled As AxisEnabled
        Public Property IntervalType As DateTimeIntervalType
        Public Property IsLabelAutoFit As Boolean = True
        Public Property LabelAutoFitMaxFontSize As Integer
        Public Property LogarithmBase As Double
        ''' <summary>
        ''' Maximum and Minimum start at 0 here. In the library they start as Double.NaN, which lets
        ''' the axis scale itself.
        ''' </summary>
        Public Property Maximum As Double
        Public Property Minimum As Double
        Public Property MaximumAutoSize As Single
        Public Property TextOrientation As TextOrientation
        Public Property TitleAlignment As StringAlignment
        Public ReadOnly Property CustomLabels As New Collection(Of CustomLabel)
        Public ReadOnly Property StripLines As New Collection(Of StripLine)
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property ScaleView As New AxisScaleView
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property IntervalOffset As Double
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IntervalType As DateTimeIntervalType
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
    End Class

    Public Class TickMark
        Inherits Grid
        Public Property Size As Single
    End Class

    Public Class AxisScaleView
        Public Property SizeType As DateTimeIntervalType
    End Class

    Public Class CustomLabel
        Public Property ForeColor As Color
        Public Property FromPosition As Double
        Public Property ToPosition As Double
        Public Property Text As String = ""
    End Class

    Public Class StripLine
    End Class

    Public Class Annotation
        Public Property Name As String = ""
        Public Property Height As Double
        Public Property Width As Double
        Public Property X As Double
        Public Property Y As Double
    End Class

    Public Class LineAnnotation
        Inherits Annotation
        Public Property LineDashStyle As ChartDashStyle
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        ''' <summary>
        ''' ChartType starts at Line and Color at black here, while the library's series starts as
        ''' Column with an empty color.
        ''' </summary>
        Public Property ChartType As SeriesChartType
        Public Property Color As Color = Color.Black
        Public Property BackSecondaryColor As Color
    End Class

    Public Class Title
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Alignment As ContentAlignment
    End Class
End Namespace
