' Stand-in for the chart library System.Windows.Forms.DataVisualization (Mono's copy throws
' NotImplementedException): the chart areas, axes, series, points, titles, legends and
' annotations the chart window sets, with only the members it uses. Chart.vb draws them.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line = 3
        StepLine = 5
        Bar = 7
        Column = 10
        Stock = 19
        Candlestick = 20
    End Enum

    Public Enum ChartDashStyle
        Dash = 1
        Solid = 5
    End Enum

    Public Enum AxisEnabled
        Auto = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum GradientStyle
        None = 0
        DiagonalLeft = 4
    End Enum

    ' Adding, removing or clearing a chart's areas, series, titles or annotations repaints it.
    Public Class ChartElementCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)
        Private Owner As Control

        Public Sub New(ByVal OwnerChart As Control)
            Owner = OwnerChart
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            Owner.Invalidate()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Owner.Invalidate()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner.Invalidate()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartElementCollection(Of ChartArea)
        Public Sub New(ByVal OwnerChart As Control)
            MyBase.New(OwnerChart)
        End Sub
        Public Overloads Function Add(ByVal name As String) As ChartArea
            Dim Area As New ChartArea
            Area.Name = name
            Add(Area)
            Return Area
        End Function
    End Class

    Public Class TitleCollection
        Inherits ChartElementCollection(Of Title)
        Public Sub New(ByVal OwnerChart As Control)
            MyBase.New(OwnerChart)
        End Sub
        Public Overloads Function Add(ByVal text As String) As Title
            Dim T As New Title
            T.Text = text
            Add(T)
            Return T
        End Function
    End Class

    Public Class Title
        ''' <summary>
        ''' Text is Friend here, unlike the library, where it is public. In this stub a title gets
        ''' its text only through TitleCollection.Add.
        ''' </summary>
        Friend Property Text As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
    End Class

    Public Class Legend
        Public Property Name As String = ""
    End Class

    Public Class ElementPosition
        ' Percent of the chart area; a Width or Height of 0 means automatic.
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class Cursor
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public Property BackColor As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle = GradientStyle.None
        Public Property BorderColor As Color = Color.Empty
        Public ReadOnly Property InnerPlotPosition As New ElementPosition
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
        Public ReadOnly Property CursorX As New Cursor
        Public ReadOnly Property CursorY As New Cursor
        Friend PlotRect As RectangleF ' Pixels of the plot at the last drawing.
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
    End Class

    Public Class TickMark
        Inherits Grid
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property Format As String = ""
    End Class

    Public Class CustomLabel
        ''' <summary>
        ''' FromPosition, ToPosition and Text are Friend here but public in the library. In this
        ''' stub they are set only through CustomLabelsCollection.Add.
        ''' </summary>
        Friend Property FromPosition As Double
        Friend Property ToPosition As Double
        Friend Property Text As String = ""
    End Class

    Public Class CustomLabelsCollection
        Inherits System.Collections.ObjectModel.Collection(Of CustomLabel)
        ' The label is centred between the two positions.
        Public Overloads Function Add(ByVal fromPosition As Double, ByVal toPosition As Double, ByVal text As String) As CustomLabel
            Dim L As New CustomLabel
            L.FromPosition = fromPosition
            L.ToPosition = toPosition
            L.Text = text
            Add(L)
            Return L
        End Function
    End Class

    Public Class AxisScaleView
        ' A zoomed view shows Position to Position + Size; NaN when not zoomed.
        Public Property Position As Double = Double.NaN
        Public Property Size As Double = Double.NaN
    End Class

    Public Class Axis
        Public Property Minimum As Double = Double.NaN ' NaN: from the data.
        Public Property Maximum As Double = Double.NaN
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
        Public Property Title As String = ""
        Public Property TitleFont As Font = New Font("Microsoft Sans Serif", 8)
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property MinorTickMark As New TickMark With {.Enabled = False}
        Public ReadOnly Property CustomLabels As New CustomLabelsCollection
        Public ReadOnly Property ScaleView As New AxisScaleView

        ' Set at each drawing: the values shown and the pixels they span. A vertical axis has
        ' its maximum at the top.
        Friend ViewMin As Double = 0.0
        Friend ViewMax As Double = 1.0
        Friend PixStart As Double = 0.0
        Friend PixLength As Double = 0.0
        Friend Vertical As Boolean = False

        Friend Sub SetView(ByVal DataMin As Double, ByVal DataMax As Double, ByVal FirstPixel As Double, ByVal Pixels As Double, ByVal IsVertical As Boolean)
            ViewMin = DataMin : ViewMax = DataMax
            If Not Double.IsNaN(Minimum) Then ViewMin = Minimum
            If Not Double.IsNaN(Maximum) Then ViewMax = Maximum
            If Not Double.IsNaN(ScaleView.Size) And Not Double.IsNaN(ScaleView.Position) Then
                ViewMin = ScaleView.Position
                ViewMax = ScaleView.Position + ScaleView.Size
            End If
            If ViewMax <= ViewMin Then ViewMax = ViewMin + 1
            PixStart = FirstPixel : PixLength = Pixels : Vertical = IsVertical
        End Sub

        Friend Function ValueToPixel(ByVal Value As Double) As Single
            If Vertical Then Return PixStart + PixLength - (Value - ViewMin) / (ViewMax - ViewMin) * PixLength
            Return PixStart + (Value - ViewMin) / (ViewMax - ViewMin) * PixLength
        End Function

        ' The exact inverse of ValueToPixel.
        Public Function PixelPositionToValue(ByVal position As Double) As Double
            If Vertical Then Return ViewMin + (PixStart + PixLength - position) / PixLength * (ViewMax - ViewMin)
            Return ViewMin + (position - PixStart) / PixLength * (ViewMax - ViewMin)
        End Function

        Friend Sub ZoomTo(ByVal Pixel1 As Double, ByVal Pixel2 As Double)
            Dim V1 As Double = PixelPositionToValue(Pixel1)
            Dim V2 As Double = PixelPositionToValue(Pixel2)
            ScaleView.Position = Math.Min(V1, V2)
            ScaleView.Size = Math.Abs(V2 - V1)
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double() = New Double() {0.0}
        Public Property Color As Color = Color.Empty ' Empty: the series colour.
        Public Property BorderColor As Color = Color.Empty
        Private CustomProps As New Dictionary(Of String, String)

        ' Custom properties such as PriceUpColor and PriceDownColor.
        Public Property Item(ByVal name As String) As String
            Get
                If CustomProps.ContainsKey(name) Then Return CustomProps(name)
                Return ""
            End Get
            Set(ByVal value As String)
                CustomProps(name) = value
            End Set
        End Property

        ''' <summary>
        ''' Every value goes through CDbl, so a Date argument throws here. The library accepts
        ''' DateTime X and Y values and converts them to numbers.
        ''' </summary>
        Public Sub SetValueXY(ByVal xValue As Object, ByVal ParamArray yValue As Object())
            Dim K As Integer
            Dim Ys(yValue.Length - 1) As Double
            For K = 0 To yValue.Length - 1
                Ys(K) = CDbl(yValue(K))
            Next
            Me.XValue = CDbl(xValue)
            YValues = Ys
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits System.Collections.ObjectModel.Collection(Of DataPoint)
        ' Points added without an X value are drawn at X = 1, 2, 3 ... in order.
        Public Overloads Function Add(ByVal ParamArray y As Double()) As DataPoint
            Dim P As New DataPoint
            P.YValues = y
            Add(P)
            Return P
        End Function
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = "" ' Blank: the first chart area.
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public MustInherit Class Annotation
        Public Property Name As String = ""
        Public Property AxisX As Axis ' Nothing: X and Y are percent of the chart.
        Public Property AxisY As Axis
        Public Property X As Double
        Public Property Y As Double

        Friend Function PixelX(ByVal Value As Double, ByVal ChartWidth As Integer) As Single
            If AxisX Is Nothing Then Return Value * ChartWidth / 100
            Return AxisX.ValueToPixel(Value)
        End Function
        Friend Function PixelY(ByVal Value As Double, ByVal ChartHeight As Integer) As Single
            If AxisY Is Nothing Then Return Value * ChartHeight / 100
            Return AxisY.ValueToPixel(Value)
        End Function
        Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal ChartSize As Size)
    End Class

    Public Class TextAnnotation
        Inherits Annotation
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property ForeColor As Color = Color.Black

        ' The text's top left corner is at (X, Y).
        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal ChartSize As Size)
            Using B As New SolidBrush(ForeColor)
                g.DrawString(Text, Font, B, PixelX(X, ChartSize.Width), PixelY(Y, ChartSize.Height))
            End Using
        End Sub
    End Class

    Public Class LineAnnotation
        Inherits Annotation
        Public Property Width As Double
        Public Property Height As Double
        Public Property IsSizeAlwaysRelative As Boolean = True
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid

        ' From (X, Y) to (X + Width, Y + Height): in axis values, or with IsSizeAlwaysRelative the
        ' size in percent of the chart.
        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal ChartSize As Size)
            Dim X1 As Single = PixelX(X, ChartSize.Width)
            Dim Y1 As Single = PixelY(Y, ChartSize.Height)
            Dim X2 As Single = PixelX(X + Width, ChartSize.Width)
            Dim Y2 As Single = PixelY(Y + Height, ChartSize.Height)
            If IsSizeAlwaysRelative Then
                X2 = X1 + Width * ChartSize.Width / 100
                Y2 = Y1 + Height * ChartSize.Height / 100
            End If
            Using Pn As Pen = Chart.MakePen(LineColor, LineWidth, LineDashStyle)
                g.DrawLine(Pn, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

End Namespace
