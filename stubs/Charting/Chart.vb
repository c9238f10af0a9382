' Stand-in for the chart library System.Windows.Forms.DataVisualization (Mono's copy throws
' NotImplementedException): the Chart control of the chart window. It draws plainly what it
' holds, the same picture on screen and in DrawToBitmap: titles at the top, the chart areas
' stacked below them, each area's series, axis labels and titles, then the annotations. A left
' drag in an area with a selection cursor zooms it; a right click there shows it whole again.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As ChartElementCollection(Of Charting.Series)
        Public ReadOnly Property Legends As ChartElementCollection(Of Legend) ' Not drawn.
        Public ReadOnly Property Titles As TitleCollection
        Public ReadOnly Property Annotations As ChartElementCollection(Of Annotation)

        Private DragArea As ChartArea = Nothing ' Area of a zoom selection in progress.
        Private DragStart As Point
        Private DragNow As Point

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            Series = New ChartElementCollection(Of Charting.Series)(Me)
            Legends = New ChartElementCollection(Of Legend)(Me)
            Titles = New TitleCollection(Me)
            Annotations = New ChartElementCollection(Of Annotation)(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            DrawChart(e.Graphics)
            If DragArea IsNot Nothing Then
                e.Graphics.DrawRectangle(Pens.Gray, Math.Min(DragStart.X, DragNow.X), Math.Min(DragStart.Y, DragNow.Y), Math.Abs(DragNow.X - DragStart.X), Math.Abs(DragNow.Y - DragStart.Y))
            End If
            MyBase.OnPaint(e)
        End Sub

        Public Shadows Sub DrawToBitmap(ByVal bitmap As Bitmap, ByVal targetBounds As Rectangle)
            Using g As Graphics = Graphics.FromImage(bitmap)
                g.SetClip(targetBounds)
                g.TranslateTransform(targetBounds.X, targetBounds.Y)
                DrawChart(g)
            End Using
        End Sub

        Friend Shared Function MakePen(ByVal C As Color, ByVal Width As Integer, ByVal Style As ChartDashStyle) As Pen
            Dim Pn As New Pen(C, Width)
            If Style = ChartDashStyle.Dash Then Pn.DashStyle = Drawing.Drawing2D.DashStyle.Dash
            Return Pn
        End Function

        ' A colour given as an ARGB number in text ("-1") or by name ("Green").
        Private Shared Function ColorOf(ByVal Text As String) As Color
            If IsNumeric(Text) Then Return Color.FromArgb(CInt(Text))
            Return Color.FromName(Text)
        End Function

        Private Sub DrawChart(ByVal g As Graphics)
            Dim Section As String = "dims"
            Dim Top As Single = 0
            Dim A As Integer
            Dim AreaHeight As Single

            Try
                Section = " Chart back colour and titles. "
                Using B As New SolidBrush(BackColor)
                    g.FillRectangle(B, 0, 0, Width, Height)
                End Using
                Using B As New SolidBrush(ForeColor)
                    For Each T As Title In Titles
                        Dim Sz As SizeF = g.MeasureString(T.Text, T.Font)
                        g.DrawString(T.Text, T.Font, B, (Width - Sz.Width) / 2, Top + 2)
                        Top = Top + Sz.Height + 4
                    Next
                End Using

                Section = " Chart areas, split evenly below the titles. "
                If ChartAreas.Count > 0 Then
                    AreaHeight = (Height - Top) / ChartAreas.Count
                    For A = 0 To ChartAreas.Count - 1
                        DrawArea(g, ChartAreas(A), New RectangleF(0, Top + A * AreaHeight, Width, AreaHeight))
                    Next
                End If

                Section = " Annotations. "
                For Each An As Annotation In Annotations
                    An.Draw(g, Size)
                Next

            Catch ex As Exception
                Console.Error.WriteLine("Error in sub DrawChart" + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString)
            End Try
        End Sub

        Private Sub DrawArea(ByVal g As Graphics, ByVal Area As ChartArea, ByVal R As RectangleF)
            Dim P As RectangleF
            Dim Mine As New List(Of Charting.Series)
            Dim XMax As Double = 1.0
            Dim YMin As Double = Double.MaxValue
            Dim YMax As Double = Double.MinValue
            Dim J, K, NumY As Integer
            Dim X, Y, PrevX, PrevY, Lo, Op, Cl, BarW, Base As Single
            Dim C, Edge As Color
            Dim St As Drawing.Drawing2D.GraphicsState

            ' The inner plot position is in percent of the area; automatic leaves room around it.
            With Area.InnerPlotPosition
                If .Width > 0 And .Height > 0 Then
                    P = New RectangleF(R.X + R.Width * .X / 100, R.Y + R.Height * .Y / 100, R.Width * .Width / 100, R.Height * .Height / 100)
                Else
                    P = New RectangleF(R.X + R.Width * 0.1, R.Y + R.Height * 0.05, R.Width * 0.8, R.Height * 0.8)
                End If
            End With
            Area.PlotRect = P
            If P.Width < 1 Or P.Height < 1 Then Exit Sub

            ' The series of this area and the range of their values. Points sit at X = 1, 2, 3 ...;
            ' candles and OHLC bars use their four Y values (high, low, open, close), the others
            ' the first.
            For Each S As Charting.Series In Series
                If S.ChartArea = Area.Name Or (S.ChartArea = "" And Area Is ChartAreas(0)) Then Mine.Add(S)
            Next
            For Each S As Charting.Series In Mine
                If S.Points.Count + 1 > XMax Then XMax = S.Points.Count + 1
                NumY = 1
                If S.ChartType = SeriesChartType.Candlestick Or S.ChartType = SeriesChartType.Stock Then NumY = 4
                For Each Pt As DataPoint In S.Points
                    For K = 0 To Math.Min(NumY, Pt.YValues.Length) - 1
                        If Pt.YValues(K) < YMin Then YMin = Pt.YValues(K)
                        If Pt.YValues(K) > YMax Then YMax = Pt.YValues(K)
                    Next
                Next
            Next
            If YMin > YMax Then YMin = 0.0 : YMax = 1.0

            ' Series are drawn on AxisY; when only AxisY2 has limits, they apply to both.
            If Double.IsNaN(Area.AxisY.Minimum) And Not Double.IsNaN(Area.AxisY2.Minimum) Then YMin = Area.AxisY2.Minimum
            If Double.IsNaN(Area.AxisY.Maximum) And Not Double.IsNaN(Area.AxisY2.Maximum) Then YMax = Area.AxisY2.Maximum
            Area.AxisX.SetView(0.0, XMax, P.Left, P.Width, False)
            Area.AxisY.SetView(YMin, YMax, P.Top, P.Height, True)
            Area.AxisY2.SetView(Area.AxisY.ViewMin, Area.AxisY.ViewMax, P.Top, P.Height, True)

            ' Plot background, axis labels and titles, border.
            If Not Area.BackColor.IsEmpty Then
                If Area.BackGradientStyle = GradientStyle.DiagonalLeft Then
                    Using B As New Drawing.Drawing2D.LinearGradientBrush(P, Area.BackColor, Color.White, 45.0F)
                        g.FillRectangle(B, P)
                    End Using
                Else
                    Using B As New SolidBrush(Area.BackColor)
                        g.FillRectangle(B, P)
                    End Using
                End If
            End If
            If Area.AxisX.Enabled <> AxisEnabled.False Then DrawAxis(g, Area.AxisX, P, 0)
            If Area.AxisY.Enabled <> AxisEnabled.False Then DrawAxis(g, Area.AxisY, P, 1)
            If Area.AxisY2.Enabled = AxisEnabled.True Then DrawAxis(g, Area.AxisY2, P, 2)
            If Not Area.BorderColor.IsEmpty Then
                Using Pn As New Pen(Area.BorderColor)
                    g.DrawRectangle(Pn, P.X, P.Y, P.Width, P.Height)
                End Using
            End If

            ' The series, clipped to the plot. A line segment takes the colour of the point it
            ' ends at, a point without a colour that of its series.
            St = g.Save()
            g.SetClip(P, Drawing.Drawing2D.CombineMode.Intersect)
            BarW = 0.6 * P.Width / (Area.AxisX.ViewMax - Area.AxisX.ViewMin)
            Base = Area.AxisY.ValueToPixel(Math.Min(Math.Max(0.0, Area.AxisY.ViewMin), Area.AxisY.ViewMax))
            For Each S As Charting.Series In Mine
                For J = 0 To S.Points.Count - 1
                    Dim Pt As DataPoint = S.Points(J)
                    C = Pt.Color
                    If C.IsEmpty Then C = S.Color
                    If C.IsEmpty Then C = Color.Black
                    ' Every point is placed at X = J + 1, its position in the series, and XValue
                    ' is never read. The library places points by their XValue unless the series
                    ' is indexed or all its X values are zero.
                    X = Area.AxisX.ValueToPixel(J + 1)
                    Y = Area.AxisY.ValueToPixel(Pt.YValues(0))
                    Using Pn As Pen = MakePen(C, S.BorderWidth, S.BorderDashStyle)
                        Select Case S.ChartType
                            Case SeriesChartType.Line
                                If J > 0 Then g.DrawLine(Pn, PrevX, PrevY, X, Y)
                            Case SeriesChartType.StepLine
                                If J > 0 Then g.DrawLine(Pn, PrevX, PrevY, X, PrevY) : g.DrawLine(Pn, X, PrevY, X, Y)
                            ' A Bar series is drawn upright, the same as a Column. The library
                            ' draws Bar charts as horizontal bars.
                            Case SeriesChartType.Column, SeriesChartType.Bar
                                Using B As New SolidBrush(C)
                                    g.FillRectangle(B, X - BarW / 2, Math.Min(Y, Base), BarW, Math.Abs(Base - Y))
                                End Using
                            Case SeriesChartType.Stock
                                If Pt.YValues.Length >= 4 Then
                                    Lo = Area.AxisY.ValueToPixel(Pt.YValues(1))
                                    Op = Area.AxisY.ValueToPixel(Pt.YValues(2))
                                    Cl = Area.AxisY.ValueToPixel(Pt.YValues(3))
                                    g.DrawLine(Pn, X, Y, X, Lo)
                                    g.DrawLine(Pn, X - BarW / 2, Op, X, Op)
                                    g.DrawLine(Pn, X, Cl, X + BarW / 2, Cl)
                                End If
                            Case SeriesChartType.Candlestick
                                If Pt.YValues.Length >= 4 Then
                                    ' Wick and body edge in the point's border colour; the body
                                    ' filled with PriceUpColor when the close is above the open,
                                    ' else PriceDownColor (the point colour when not set).
                                    Lo = Area.AxisY.ValueToPixel(Pt.YValues(1))
                                    Op = Area.AxisY.ValueToPixel(Pt.YValues(2))
                                    Cl = Area.AxisY.ValueToPixel(Pt.YValues(3))
                                    Edge = Pt.BorderColor
                                    If Edge.IsEmpty Then Edge = C
                                    Using EdgePen As New Pen(Edge)
                                        g.DrawLine(EdgePen, X, Y, X, Lo)
                                        If Pt.YValues(3) > Pt.YValues(2) Then
                                            If Pt.Item("PriceUpColor") <> "" Then C = ColorOf(Pt.Item("PriceUpColor")) Else C = Area.BackColor
                                        Else
                                            If Pt.Item("PriceDownColor") <> "" Then C = ColorOf(Pt.Item("PriceDownColor"))
                                        End If
                                        Using B As New SolidBrush(C)
                                            g.FillRectangle(B, X - BarW / 2, Math.Min(Op, Cl), BarW, Math.Max(1, Math.Abs(Op - Cl)))
                                        End Using
                                        g.DrawRectangle(EdgePen, X - BarW / 2, Math.Min(Op, Cl), BarW, Math.Max(1, Math.Abs(Op - Cl)))
                                    End Using
                                End If
                        End Select
                    End Using
                    PrevX = X : PrevY = Y
                Next
            Next
            g.Restore(St)
        End Sub

        ' Labels, grid, tick marks and title of one axis. Side 0 is below the plot, 1 left, 2
        ' right. Custom labels sit midway between their two positions; without any, six labels
        ' split the range in five steps.
        Private Sub DrawAxis(ByVal g As Graphics, ByVal Ax As Axis, ByVal P As RectangleF, ByVal Side As Integer)
            Dim Marks As New List(Of Double)
            Dim Texts As New List(Of String)
            Dim K As Integer
            Dim Pix, Edge, Room As Single
            Dim Sz As SizeF
            Dim Centre As New StringFormat
            Centre.Alignment = StringAlignment.Center

            If Ax.CustomLabels.Count > 0 Then
                For Each L As CustomLabel In Ax.CustomLabels
                    Marks.Add((L.FromPosition + L.ToPosition) / 2) : Texts.Add(L.Text)
                Next
            Else
                ' The library picks a rounded label interval of its own. This stub always splits
                ' the view into five equal steps, so labels can fall on uneven values.
                For K = 0 To 5
                    Marks.Add(Ax.ViewMin + K * (Ax.ViewMax - Ax.ViewMin) / 5)
                    Texts.Add(Marks(K).ToString(Ax.LabelStyle.Format))
                Next
            End If

            Edge = P.Bottom
            If Side = 1 Then Edge = P.Left
            If Side = 2 Then Edge = P.Right
            Using B As New SolidBrush(ForeColor)
                For K = 0 To Marks.Count - 1
                    If Marks(K) < Ax.ViewMin Or Marks(K) > Ax.ViewMax Then Continue For
                    Pix = Ax.ValueToPixel(Marks(K))
                    Sz = g.MeasureString(Texts(K), Ax.LabelStyle.Font)
                    If Side = 0 Then
                        If Ax.MajorGrid.Enabled Then g.DrawLine(Pens.Gray, Pix, P.Top, Pix, P.Bottom)
                        If Ax.MajorTickMark.Enabled Then g.DrawLine(Pens.Black, Pix, Edge, Pix, Edge + 5)
                        If Ax.LabelStyle.Enabled Then
                            g.DrawString(Texts(K), Ax.LabelStyle.Font, B, New RectangleF(Pix - Sz.Width, Edge + 5, 2 * Sz.Width, Sz.Height), Centre)
                            Room = Math.Max(Room, Sz.Height + 5)
                        End If
                    Else
                        If Ax.MajorGrid.Enabled Then g.DrawLine(Pens.Gray, P.Left, Pix, P.Right, Pix)
                        If Ax.MajorTickMark.Enabled Then g.DrawLine(Pens.Black, Edge, Pix, Edge + If(Side = 1, -5, 5), Pix)
                        If Ax.LabelStyle.Enabled Then
                            g.DrawString(Texts(K), Ax.LabelStyle.Font, B, If(Side = 1, Edge - 5 - Sz.Width, Edge + 5), Pix - Sz.Height / 2)
                            Room = Math.Max(Room, Sz.Width + 5)
                        End If
                    End If
                Next

                If Ax.Title <> "" Then
                    Sz = g.MeasureString(Ax.Title, Ax.TitleFont)
                    If Side = 0 Then
                        g.DrawString(Ax.Title, Ax.TitleFont, B, P.Left + P.Width / 2, Edge + Room + 2, Centre)
                    Else
                        ' Turned a quarter, reading downwards.
                        Dim St As Drawing.Drawing2D.GraphicsState = g.Save()
                        g.TranslateTransform(If(Side = 1, Edge - Room - 2, Edge + Room + 2 + Sz.Height), P.Top + (P.Height - Sz.Width) / 2)
                        g.RotateTransform(90)
                        g.DrawString(Ax.Title, Ax.TitleFont, B, 0, 0)
                        g.Restore(St)
                    End If
                End If
            End Using
        End Sub

        ' Zoom: a left drag inside an area whose CursorX or CursorY allows selection shows the
        ' dragged range of that axis (AxisY2 follows AxisY); a right click there undoes it. The
        ' view is set before the MouseUp event is raised, and the chart repaints after it.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            For Each Area As ChartArea In ChartAreas
                If (Area.CursorX.IsUserSelectionEnabled Or Area.CursorY.IsUserSelectionEnabled) And Area.PlotRect.Contains(e.Location) Then
                    If e.Button = MouseButtons.Left Then
                        DragArea = Area : DragStart = e.Location : DragNow = e.Location
                    ElseIf e.Button = MouseButtons.Right Then
                        ' Resetting the zoom on a right click belongs to this stub alone. The
                        ' library undoes a zoom through the scroll bar's reset button or
                        ' ScaleView.ZoomReset.
                        For Each Ax As Axis In New Axis() {Area.AxisX, Area.AxisY, Area.AxisY2}
                            Ax.ScaleView.Position = Double.NaN : Ax.ScaleView.Size = Double.NaN
                        Next
                    End If
                End If
            Next
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If DragArea IsNot Nothing Then
                DragNow = e.Location
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            If DragArea IsNot Nothing Then
                ' The library raises SelectionRangeChanging and SelectionRangeChanged for a user
                ' selection. This stub raises no chart events, so handlers see only the control's
                ' own mouse events.
                If DragArea.CursorX.IsUserSelectionEnabled And Math.Abs(e.X - DragStart.X) > 4 Then DragArea.AxisX.ZoomTo(DragStart.X, e.X)
                If DragArea.CursorY.IsUserSelectionEnabled And Math.Abs(e.Y - DragStart.Y) > 4 Then
                    DragArea.AxisY.ZoomTo(DragStart.Y, e.Y)
                    DragArea.AxisY2.ZoomTo(DragStart.Y, e.Y)
                End If
                DragArea = Nothing
            End If
            MyBase.OnMouseUp(e)
            Invalidate()
        End Sub

    End Class

End Namespace
