' Stand-in for the Steema TeeChart chart control (TChart and its Line series), which no package
' registry serves. It holds only the members that BriraVel's designer sets; it draws nothing,
' since BriraVel removes the chart's tab when it loads.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Steema.TeeChart

    Public Class TChart
        Inherits Control

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public ReadOnly Property Aspect As New Aspect
        Public ReadOnly Property Axes As New Axes
        Public ReadOnly Property Header As New TextShape
        Public ReadOnly Property Footer As New TextShape
        Public ReadOnly Property SubHeader As New TextShape
        Public ReadOnly Property SubFooter As New TextShape
        Public ReadOnly Property Legend As New TextShape
        Public ReadOnly Property Panel As New TextShape
        Public ReadOnly Property Series As New List(Of Styles.Line)
        Public ReadOnly Property Walls As New Walls
    End Class

    Public Class Aspect
        Public Property ElevationFloat As Double
        Public Property RotationFloat As Double
        Public Property View3D As Boolean = True
    End Class

    Public Class Axes
        Public ReadOnly Property Bottom As New Axis
        Public ReadOnly Property Depth As New Axis
        Public ReadOnly Property DepthTop As New Axis
        Public ReadOnly Property Left As New Axis
        Public ReadOnly Property Right As New Axis
        Public ReadOnly Property Top As New Axis
    End Class

    Public Class Axis
        Public Property Automatic As Boolean
        Public Property Visible As Boolean = True
        Public ReadOnly Property Grid As New Grid
        Public ReadOnly Property Labels As New TextShape
        Public ReadOnly Property Title As New TextShape
    End Class

    Public Class Grid
        Public Property Style As DashStyle
        Public Property ZPosition As Double
    End Class

    ''' <summary>
    ''' A titled, framed part of the chart: header, footer, legend, panel, axis labels and titles.
    ''' </summary>
    Public Class TextShape
        Public Property Lines As String()
        Public Property Visible As Boolean = True
        Public ReadOnly Property Font As New ChartFont
        Public ReadOnly Property Shadow As New Shadow
        Public ReadOnly Property Pen As New ChartPen
        Public ReadOnly Property Brush As New ChartBrush
        Public ReadOnly Property Title As TextShape
            Get
                If oTitle Is Nothing Then oTitle = New TextShape
                Return oTitle
            End Get
        End Property
        Private oTitle As TextShape
    End Class

    Public Class Walls
        Public ReadOnly Property Back As New Wall
        Public ReadOnly Property Bottom As New Wall
        Public ReadOnly Property Left As New Wall
        Public ReadOnly Property Right As New Wall
    End Class

    Public Class Wall
        Public Property AutoHide As Boolean
        Public ReadOnly Property Shadow As New Shadow
    End Class

    Public Class ChartFont
        Public Property Bold As Boolean
        Public Property Unit As GraphicsUnit = GraphicsUnit.Point
        Public ReadOnly Property Shadow As New Shadow
    End Class

    Public Class Shadow
        Public Property Visible As Boolean
    End Class

    Public Class ChartBrush
        Public Property Color As Color
    End Class

    Public Class ChartPen
        Public Property Color As Color
        Public Property Visible As Boolean = True
    End Class

End Namespace

Namespace Steema.TeeChart.Styles

    Public Enum ArrowHeadStyles
        None
    End Enum

    Public Enum PointerStyles
        Rectangle
    End Enum

    Public Enum ValueListOrder
        None
        Ascending
    End Enum

    Public Class Line
        Public Property Title As String
        Public ReadOnly Property Brush As New ChartBrush
        Public ReadOnly Property LinePen As New ChartPen
        Public ReadOnly Property Marks As New Marks
        Public ReadOnly Property Pointer As New Pointer
        Public ReadOnly Property XValues As New ValueList
        Public ReadOnly Property YValues As New ValueList
    End Class

    Public Class Marks
        Public ReadOnly Property Callout As New Callout
        Public ReadOnly Property Font As New ChartFont
    End Class

    Public Class Pointer
        Public Property Style As PointerStyles
        Public ReadOnly Property Brush As New ChartBrush
    End Class

    Public Class Callout
        Inherits Pointer
        Public Property ArrowHead As ArrowHeadStyles
        Public Property ArrowHeadSize As Integer
        Public Property Distance As Integer
        Public Property Draw3D As Boolean
        Public Property Length As Integer
    End Class

    Public Class ValueList
        Public Property DataMember As String
        Public Property Order As ValueListOrder
    End Class

End Namespace
