' Stand-in for DevExpress.XtraCharts (the commercial WinForms suite's charts): a plain GDI+ chart bound to a list
' with series, argument and value columns, and its printer; no 3-D drawing. Written from SoftKuB2's calls only.
Namespace DevExpress.XtraCharts

    ''' <summary>
    ''' Chart types: one member per chart gallery caption. Documents store the number (Line = 6 is the default).
    ''' </summary>
    Public Enum ViewType
        Bar = 0
        StackedBar = 1
        FullStackedBar = 2
        Pie = 3
        Doughnut = 4
        Point = 5
        Line = 6
        StepLine = 7
        Spline = 8
        Area = 9
        StackedArea = 10
        FullStackedArea = 11
        SplineArea = 12
        StackedSplineArea = 13
        FullStackedSplineArea = 14
        Bubble = 15
        RadarPoint = 16
        RadarLine = 17
        RadarArea = 18
        PolarPoint = 19
        PolarLine = 20
        PolarArea = 21
        RangeBar = 22
        SideBySideRangeBar = 23
        Gantt = 24
        SideBySideGantt = 25
        ManhattanBar = 26
        Bar3D = 27
        StackedBar3D = 28
        FullStackedBar3D = 29
        Pie3D = 30
        Doughnut3D = 31
        Line3D = 32
        StepLine3D = 33
        Spline3D = 34
        Area3D = 35
        StackedArea3D = 36
        FullStackedArea3D = 37
        SplineArea3D = 38
        StackedSplineArea3D = 39
        FullStackedSplineArea3D = 40
    End Enum

    Public Enum NumericFormat
        General = 0
        Number = 1
        FixedPoint = 2
        Percent = 3
    End Enum

    ''' <summary>How a point value is written: Percent is the value's share of its series total.</summary>
    Public Class NumericOptions
        Friend Changed As Action
        Private _format As NumericFormat = NumericFormat.General
        Private _precision As Integer = 2

        Public Property Format As NumericFormat
            Get
                Return _format
            End Get
            Set(ByVal value As NumericFormat)
                _format = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Precision As Integer
            Get
                Return _precision
            End Get
            Set(ByVal value As Integer)
                _precision = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Friend Function FormatValue(ByVal value As Double, ByVal total As Double) As String
            Dim p = Math.Max(0, Math.Min(15, _precision)).ToString()
            Select Case _format
                Case NumericFormat.Number : Return value.ToString("N" & p)
                Case NumericFormat.FixedPoint : Return value.ToString("F" & p)
                Case NumericFormat.Percent : Return If(total = 0, 0.0, value / total).ToString("P" & p)
                Case Else : Return value.ToString()
            End Select
        End Function
    End Class

    ''' <summary>The text of a point: Pattern with {A} (argument) and {V} (formatted value).</summary>
    Public Class PointOptions
        Friend Changed As Action
        Private _pattern As String = "{V}"

        Public Sub New()
            ValueNumericOptions.Changed = Sub() If Changed IsNot Nothing Then Changed()
        End Sub

        Public Property Pattern As String
            Get
                Return _pattern
            End Get
            Set(ByVal value As String)
                _pattern = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public ReadOnly Property ValueNumericOptions As New NumericOptions

        Friend Function GetText(ByVal argument As String, ByVal value As Double, ByVal total As Double) As String
            Return If(_pattern, "{V}").Replace("{A}", argument).Replace("{V}", ValueNumericOptions.FormatValue(value, total))
        End Function
    End Class

    Public Class SeriesLabelBase
        ''' <summary>True draws a leader line from a pie slice to its label.</summary>
        Public Property LineVisibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
    End Class

    Public Class SideBySideBarSeriesLabel
        Inherits SeriesLabelBase
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A series of the designer's fixed series list (the chart here has none).</summary>
    Public Class Series
    End Class

    Public Class ValueDataMemberCollection
        Friend Changed As Action
        Private ReadOnly _members As New List(Of String)

        Public Sub AddRange(ByVal members As String())
            _members.AddRange(members)
            If Changed IsNot Nothing Then Changed()
        End Sub

        Friend ReadOnly Property First As String
            Get
                Return If(_members.Count > 0, _members(0), Nothing)
            End Get
        End Property
    End Class

    ''' <summary>The pattern every series made from the data source follows: columns, view type, labels.</summary>
    Public Class SeriesTemplate
        Private ReadOnly _chart As ChartControl
        Private _argumentDataMember As String
        Private _labelsVisibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private _label As SeriesLabelBase = New SideBySideBarSeriesLabel()

        Friend Sub New(ByVal chart As ChartControl)
            _chart = chart
            ValueDataMembers.Changed = AddressOf Changed
            PointOptions.Changed = AddressOf Changed
            LegendPointOptions.Changed = AddressOf Changed
        End Sub

        Friend Property View As ViewType = ViewType.Bar

        Private Sub Changed()
            _chart.Invalidate()
        End Sub

        Public Property ArgumentDataMember As String
            Get
                Return _argumentDataMember
            End Get
            Set(ByVal value As String)
                _argumentDataMember = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property ValueDataMembers As New ValueDataMemberCollection

        Public ReadOnly Property PointOptions As New PointOptions

        Public ReadOnly Property LegendPointOptions As New PointOptions

        Public Property LabelsVisibility As DevExpress.Utils.DefaultBoolean
            Get
                Return _labelsVisibility
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                _labelsVisibility = value
                Changed()
            End Set
        End Property

        Public Property Label As SeriesLabelBase
            Get
                Return _label
            End Get
            Set(ByVal value As SeriesLabelBase)
                _label = value
                Changed()
            End Set
        End Property

        ''' <summary>Sets the view type; a 3-D type gives the chart a Diagram3D, any other a plain Diagram.</summary>
        Public Sub ChangeView(ByVal viewType As ViewType)
            View = viewType
            _chart.SetDiagram(ChartControl.Is3D(viewType))
            Changed()
        End Sub
    End Class

    ''' <summary>The chart's plotting area (a plain 2-D one).</summary>
    Public Class Diagram
    End Class

    ''' <summary>The diagram of a 3-D view type. The stand-in draws 3-D types flat, so the runtime options are kept only.</summary>
    Public Class Diagram3D
        Inherits Diagram
        Public Property RuntimeRotation As Boolean
        Public Property RuntimeZooming As Boolean
        Public Property RuntimeScrolling As Boolean
    End Class

    ''' <summary>
    ''' Draws the rows of its DataSource (an IListSource, IList or DataTable) as one series per SeriesDataMember value,
    ''' with the ArgumentDataMember values along the axis and ValueDataMembers(0) as the values, plus a legend.
    ''' Redraws when the list raises ListChanged or the template changes.
    ''' </summary>
    Public Class ChartControl
        Inherits System.Windows.Forms.Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {
            Color.FromArgb(0, 114, 198), Color.FromArgb(237, 125, 49), Color.FromArgb(112, 173, 71),
            Color.FromArgb(255, 192, 0), Color.FromArgb(91, 155, 213), Color.FromArgb(165, 165, 165),
            Color.FromArgb(158, 72, 14), Color.FromArgb(99, 37, 135), Color.FromArgb(38, 68, 120),
            Color.FromArgb(67, 104, 43), Color.FromArgb(216, 27, 96), Color.FromArgb(0, 150, 136)}

        Private _dataSource As Object
        Private _seriesDataMember As String
        Private _boundList As IBindingList
        Private _diagram As Diagram

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            SeriesTemplate = New SeriesTemplate(Me)
        End Sub

        Public ReadOnly Property SeriesTemplate As SeriesTemplate

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                _dataSource = value
                ResolveList()
                Invalidate()
            End Set
        End Property

        Public Property SeriesDataMember As String
            Get
                Return _seriesDataMember
            End Get
            Set(ByVal value As String)
                _seriesDataMember = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Diagram As Diagram
            Get
                Return _diagram
            End Get
        End Property

        ''' <summary>
        ''' HardwareAcceleration is stored but never read in this stub. DevExpress uses it to switch
        ''' the chart to DirectX rendering.
        ''' </summary>
        Public Property HardwareAcceleration As Boolean

        ''' <summary>
        ''' PaletteName is stored but never read in this stub, so colours always come from the fixed
        ''' Palette array, indexed by series or by argument. DevExpress recolours the chart with the
        ''' named palette.
        ''' </summary>
        Public Property PaletteName As String

        ''' <summary>
        ''' Series set here are kept but never drawn in this stub; only the series built from
        ''' DataSource through SeriesTemplate appear. DevExpress draws these fixed series as well.
        ''' </summary>
        Public Property SeriesSerializable As Series()

        Public ReadOnly Property IsPrintingAvailable As Boolean
            Get
                ' This stub always returns True, whereas DevExpress reports whether its printing
                ' library can be loaded.
                Return True
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Friend Shared Function Is3D(ByVal v As ViewType) As Boolean
            Return v.ToString().EndsWith("3D") OrElse v = ViewType.ManhattanBar
        End Function

        Friend Sub SetDiagram(ByVal threeD As Boolean)
            If threeD AndAlso Not TypeOf _diagram Is Diagram3D Then
                _diagram = New Diagram3D()
            ElseIf Not threeD AndAlso (_diagram Is Nothing OrElse TypeOf _diagram Is Diagram3D) Then
                _diagram = New Diagram()
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso _boundList IsNot Nothing Then RemoveHandler _boundList.ListChanged, AddressOf OnListChanged
            _boundList = Nothing
            MyBase.Dispose(disposing)
        End Sub

#Region "Data"

        ''' <summary>The list behind DataSource; listens to it when it is a binding list (a DataView).</summary>
        Private Function ResolveList() As IList
            Dim src = _dataSource
            If TypeOf src Is IListSource Then src = CType(src, IListSource).GetList()
            Dim list = TryCast(src, IList)
            Dim bl = TryCast(list, IBindingList)
            If bl IsNot _boundList Then
                If _boundList IsNot Nothing Then RemoveHandler _boundList.ListChanged, AddressOf OnListChanged
                _boundList = bl
                If bl IsNot Nothing Then AddHandler bl.ListChanged, AddressOf OnListChanged
            End If
            Return list
        End Function

        Private Sub OnListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If IsHandleCreated AndAlso InvokeRequired Then
                BeginInvoke(New MethodInvoker(AddressOf Invalidate))
            Else
                Invalidate()
            End If
        End Sub

        Private Shared Function GetField(ByVal item As Object, ByVal member As String) As Object
            If item Is Nothing OrElse String.IsNullOrEmpty(member) Then Return Nothing
            Dim drv = TryCast(item, DataRowView)
            If drv IsNot Nothing Then
                If drv.Row.Table.Columns.Contains(member) Then Return drv(member)
                Return Nothing
            End If
            Dim p = TypeDescriptor.GetProperties(item).Find(member, True)
            Return If(p Is Nothing, Nothing, p.GetValue(item))
        End Function

        ''' <summary>Series names, arguments in order of appearance, and Values(series, argument) (NaN: no point).</summary>
        Private Class ChartData
            Public ReadOnly Names As New List(Of String)
            Public ReadOnly Args As New List(Of String)
            Public Values As Double(,)

            Public Function Total(ByVal s As Integer) As Double
                Dim t As Double = 0
                For a = 0 To Args.Count - 1
                    If Not Double.IsNaN(Values(s, a)) Then t += Values(s, a)
                Next
                Return t
            End Function
        End Class

        Private Function ReadData() As ChartData
            Dim d As New ChartData
            Dim points As New List(Of Tuple(Of Integer, Integer, Double))
            Dim list = ResolveList()
            If list IsNot Nothing Then
                ' Only the first value member is read. Range bar, Gantt and bubble types therefore
                ' get one value per point in this stub, while in DevExpress they take a second
                ' value or a weight from the next member.
                Dim valueMember = SeriesTemplate.ValueDataMembers.First
                For Each item In list
                    Dim raw = GetField(item, valueMember)
                    If raw Is Nothing OrElse IsDBNull(raw) Then Continue For
                    Dim v As Double
                    Try
                        v = Convert.ToDouble(raw)
                    Catch ex As Exception
                        Continue For
                    End Try
                    Dim s = If(String.IsNullOrEmpty(_seriesDataMember), "", Convert.ToString(GetField(item, _seriesDataMember)))
                    Dim a = Convert.ToString(GetField(item, SeriesTemplate.ArgumentDataMember))
                    If Not d.Names.Contains(s) Then d.Names.Add(s)
                    If Not d.Args.Contains(a) Then d.Args.Add(a)
                    points.Add(Tuple.Create(d.Names.IndexOf(s), d.Args.IndexOf(a), v))
                Next
            End If
            ReDim d.Values(Math.Max(0, d.Names.Count - 1), Math.Max(0, d.Args.Count - 1))
            For s = 0 To d.Values.GetUpperBound(0)
                For a = 0 To d.Values.GetUpperBound(1)
                    d.Values(s, a) = Double.NaN
                Next
            Next
            For Each p In points
                If Double.IsNaN(d.Values(p.Item1, p.Item2)) Then d.Values(p.Item1, p.Item2) = 0
                d.Values(p.Item1, p.Item2) += p.Item3
            Next
            Return d
        End Function

#End Region

#Region "Drawing"

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            DrawChart(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>Draws the whole chart into r of any Graphics (the screen or a printed page).</summary>
        Friend Sub DrawChart(ByVal g As Graphics, ByVal r As Rectangle)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, r)
            End Using
            If r.Width < 40 OrElse r.Height < 40 Then Return
            Dim d = ReadData()
            If d.Names.Count = 0 OrElse d.Args.Count = 0 Then
                Using sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    g.DrawString("No data to display", Font, Brushes.Gray, r, sf)
                End Using
                Return
            End If
            Dim name = SeriesTemplate.View.ToString().Replace("3D", "")
            Dim isPie = name.Contains("Pie") OrElse name.Contains("Doughnut")

            ' Legend on the right: the arguments of a pie (LegendPointOptions), else the series.
            Dim legend As New List(Of String)
            If isPie Then
                Dim t = d.Total(0)
                For a = 0 To d.Args.Count - 1
                    legend.Add(SeriesTemplate.LegendPointOptions.GetText(d.Args(a), If(Double.IsNaN(d.Values(0, a)), 0, d.Values(0, a)), t))
                Next
            Else
                legend.AddRange(d.Names.Select(Function(n) If(n = "", "Series 1", n)))
            End If
            Dim lineH = CInt(Math.Ceiling(Font.GetHeight(g))) + 4
            Dim legendW = CInt(Math.Min(r.Width / 3, legend.Max(Function(t) g.MeasureString(t, Font).Width) + 30))
            Dim shown = Math.Max(1, Math.Min(legend.Count, (r.Height - 20) \ lineH))
            Dim lr As New Rectangle(r.Right - legendW - 8, r.Y + Math.Max(8, (r.Height - shown * lineH) \ 2), legendW, shown * lineH)
            g.DrawRectangle(Pens.Silver, lr)
            For i = 0 To shown - 1
                Using b As New SolidBrush(ColorOf(i))
                    g.FillRectangle(b, lr.X + 6, lr.Y + i * lineH + (lineH - 10) \ 2, 10, 10)
                End Using
                g.DrawString(legend(i), Font, Brushes.Black, New RectangleF(lr.X + 22, lr.Y + i * lineH + 2, legendW - 24, lineH))
            Next

            Dim plot As New Rectangle(r.X + 10, r.Y + 10, lr.X - r.X - 20, r.Height - 20)
            If plot.Width < 20 OrElse plot.Height < 20 Then Return
            Dim labels = SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
            If isPie Then
                DrawPies(g, plot, d, name.Contains("Doughnut"), labels)
            ElseIf name.StartsWith("Radar") OrElse name.StartsWith("Polar") Then
                DrawRadar(g, plot, d, name, labels)
            Else
                DrawXY(g, plot, d, name, labels)
            End If
        End Sub

        Private Shared Function ColorOf(ByVal i As Integer) As Color
            Return Palette(i Mod Palette.Length)
        End Function

        Private Shared Function NiceStep(ByVal range As Double, ByVal count As Integer) As Double
            If range <= 0 OrElse Double.IsNaN(range) OrElse Double.IsInfinity(range) Then Return 1
            Dim raw = range / count
            Dim mag = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim f = raw / mag
            Return If(f <= 1, 1, If(f <= 2, 2, If(f <= 5, 5, 10))) * mag
        End Function

        Private Sub DrawLabel(ByVal g As Graphics, ByVal text As String, ByVal x As Single, ByVal y As Single)
            Dim sz = g.MeasureString(text, Font)
            Dim rc As New RectangleF(x - sz.Width / 2, y - sz.Height / 2, sz.Width, sz.Height)
            Using b As New SolidBrush(Color.FromArgb(220, Color.White))
                g.FillRectangle(b, rc)
            End Using
            g.DrawString(text, Font, Brushes.Black, rc.Location)
        End Sub

        ''' <summary>Bars (also range and Gantt types), lines, points, bubbles and areas on value/argument axes.</summary>
        Private Sub DrawXY(ByVal g As Graphics, ByVal plot As Rectangle, ByVal d As ChartData, ByVal name As String, ByVal labels As Boolean)
            Dim ns = d.Names.Count, na = d.Args.Count
            Dim isArea = name.Contains("Area")
            Dim isBar = Not isArea AndAlso Not {"Line", "StepLine", "Spline", "Point", "Bubble"}.Contains(name)
            Dim stacked = name.Contains("Stacked")
            Dim full = name.StartsWith("FullStacked")

            ' Plotted bottom and top of each point; stacked types pile the series up, full-stacked to 100.
            Dim lo(ns - 1, na - 1) As Double, hi(ns - 1, na - 1) As Double
            For a = 0 To na - 1
                Dim sum As Double = 0
                For s = 0 To ns - 1
                    If Not Double.IsNaN(d.Values(s, a)) Then sum += Math.Abs(d.Values(s, a))
                Next
                Dim acc As Double = 0
                For s = 0 To ns - 1
                    Dim v = d.Values(s, a)
                    If Double.IsNaN(v) Then lo(s, a) = Double.NaN : hi(s, a) = Double.NaN : Continue For
                    If full Then v = If(sum = 0, 0, v / sum * 100)
                    lo(s, a) = If(stacked, acc, 0)
                    hi(s, a) = lo(s, a) + v
                    If stacked Then acc = hi(s, a)
                Next
            Next
            Dim yMin As Double = 0, yMax As Double = 0
            For Each v In hi
                If Not Double.IsNaN(v) Then yMin = Math.Min(yMin, v) : yMax = Math.Max(yMax, v)
            Next
            Dim stp = NiceStep(yMax - yMin, 5)
            yMin = Math.Floor(yMin / stp) * stp
            yMax = Math.Ceiling(yMax / stp) * stp
            If yMax <= yMin Then yMax = yMin + stp

            ' Axes: value labels on the left, argument labels below.
            Dim tickW As Single = 0
            Dim t = yMin
            While t <= yMax + stp / 2
                tickW = Math.Max(tickW, g.MeasureString(t.ToString("G6"), Font).Width)
                t += stp
            End While
            Dim fh = Font.GetHeight(g)
            Dim area As New RectangleF(plot.X + tickW + 6, plot.Y + fh / 2, plot.Width - tickW - 6, plot.Height - fh * 2 - 6)
            If area.Width < 10 OrElse area.Height < 10 Then Return
            Dim py = Function(v As Double) CSng(area.Bottom - (v - yMin) / (yMax - yMin) * area.Height)
            Dim slot = area.Width / na
            Dim px = Function(a As Integer) area.Left + (a + 0.5F) * slot
            t = yMin
            While t <= yMax + stp / 2
                Dim y = py(t)
                g.DrawLine(Pens.Gainsboro, area.Left, y, area.Right, y)
                Dim ts = t.ToString("G6")
                g.DrawString(ts, Font, Brushes.DimGray, area.Left - 4 - g.MeasureString(ts, Font).Width, y - fh / 2)
                t += stp
            End While
            g.DrawLine(Pens.Gray, area.Left, area.Top, area.Left, area.Bottom)
            g.DrawLine(Pens.Gray, area.Left, py(Math.Max(yMin, 0)), area.Right, py(Math.Max(yMin, 0)))
            Dim argW = d.Args.Max(Function(x) g.MeasureString(x, Font).Width) + 6
            Dim every = Math.Max(1, CInt(Math.Ceiling(argW / slot)))
            Using sf As New StringFormat With {.Alignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
                For a = 0 To na - 1 Step every
                    g.DrawString(d.Args(a), Font, Brushes.DimGray, New RectangleF(px(a) - slot * every / 2, area.Bottom + 3, slot * every, fh + 2), sf)
                Next
            End Using

            Dim base = py(Math.Max(yMin, 0))
            For s = 0 To ns - 1
                Dim c = ColorOf(s)
                Using br As New SolidBrush(c), pen As New Pen(c, 2), fill As New SolidBrush(Color.FromArgb(150, c))
                    If isBar Then
                        Dim groupW = slot * 0.8F
                        Dim bw = If(stacked, slot * 0.6F, groupW / ns)
                        For a = 0 To na - 1
                            If Double.IsNaN(hi(s, a)) Then Continue For
                            Dim x = If(stacked, px(a) - bw / 2, px(a) - groupW / 2 + s * bw)
                            Dim y1 = py(hi(s, a)), y0 = py(lo(s, a))
                            g.FillRectangle(br, x, Math.Min(y0, y1), Math.Max(1, bw - 1), Math.Max(1, Math.Abs(y0 - y1)))
                        Next
                    Else
                        Dim pts As New List(Of PointF), bottom As New List(Of PointF)
                        For a = 0 To na - 1
                            If Double.IsNaN(hi(s, a)) Then Continue For
                            pts.Add(New PointF(px(a), py(hi(s, a))))
                            bottom.Add(New PointF(px(a), If(stacked, py(lo(s, a)), base)))
                        Next
                        If pts.Count = 0 Then Continue For
                        If isArea Then
                            Using path As New Drawing2D.GraphicsPath
                                If name.Contains("Spline") AndAlso pts.Count > 2 Then path.AddCurve(pts.ToArray()) Else path.AddLines(pts.ToArray())
                                bottom.Reverse()
                                path.AddLines(bottom.ToArray())
                                path.CloseFigure()
                                g.FillPath(fill, path)
                            End Using
                            If pts.Count > 1 Then g.DrawLines(pen, pts.ToArray())
                        ElseIf name = "Bubble" Then
                            Dim maxAbs = 0.0
                            For Each v In d.Values
                                If Not Double.IsNaN(v) Then maxAbs = Math.Max(maxAbs, Math.Abs(v))
                            Next
                            Dim maxR = Math.Min(slot, area.Height) / 3
                            Dim i = 0
                            For a = 0 To na - 1
                                If Double.IsNaN(hi(s, a)) Then Continue For
                                Dim rr = CSng(Math.Max(3, maxR * Math.Sqrt(If(maxAbs = 0, 0, Math.Abs(d.Values(s, a)) / maxAbs))))
                                g.FillEllipse(fill, pts(i).X - rr, pts(i).Y - rr, rr * 2, rr * 2)
                                i += 1
                            Next
                        Else
                            If name = "StepLine" AndAlso pts.Count > 1 Then
                                Dim steps As New List(Of PointF) From {pts(0)}
                                For i = 1 To pts.Count - 1
                                    steps.Add(New PointF(pts(i).X, pts(i - 1).Y))
                                    steps.Add(pts(i))
                                Next
                                g.DrawLines(pen, steps.ToArray())
                            ElseIf name = "Spline" AndAlso pts.Count > 2 Then
                                g.DrawCurve(pen, pts.ToArray())
                            ElseIf name <> "Point" AndAlso pts.Count > 1 Then
                                g.DrawLines(pen, pts.ToArray())
                            End If
                            Dim m = If(name = "Point", 4.0F, 3.0F)
                            For Each p In pts
                                g.FillEllipse(br, p.X - m, p.Y - m, m * 2, m * 2)
                            Next
                        End If
                    End If
                End Using
            Next

            If labels Then
                For s = 0 To ns - 1
                    Dim total = d.Total(s)
                    For a = 0 To na - 1
                        If Double.IsNaN(hi(s, a)) Then Continue For
                        Dim x = px(a)
                        If isBar AndAlso Not stacked Then x = px(a) - slot * 0.4F + (s + 0.5F) * slot * 0.8F / ns
                        Dim y = If(stacked AndAlso isBar, (py(hi(s, a)) + py(lo(s, a))) / 2, py(hi(s, a)) - fh * 0.8F)
                        DrawLabel(g, SeriesTemplate.PointOptions.GetText(d.Args(a), d.Values(s, a), total), x, y)
                    Next
                Next
            End If
        End Sub

        ''' <summary>One pie (or doughnut) per series, slices coloured by argument.</summary>
        Private Sub DrawPies(ByVal g As Graphics, ByVal plot As Rectangle, ByVal d As ChartData, ByVal doughnut As Boolean, ByVal labels As Boolean)
            Dim ns = d.Names.Count
            Dim cols = CInt(Math.Ceiling(Math.Sqrt(ns))), rows = CInt(Math.Ceiling(ns / cols))
            Dim cw = plot.Width / cols, ch = plot.Height / rows
            Dim fh = Font.GetHeight(g)
            Dim leader = SeriesTemplate.Label IsNot Nothing AndAlso SeriesTemplate.Label.LineVisibility = DevExpress.Utils.DefaultBoolean.True
            For s = 0 To ns - 1
                Dim cell As New RectangleF(plot.X + (s Mod cols) * cw, plot.Y + (s \ cols) * ch, cw, ch)
                Using sf As New StringFormat With {.Alignment = StringAlignment.Center}
                    g.DrawString(d.Names(s), Font, Brushes.Black, New RectangleF(cell.X, cell.Y, cell.Width, fh + 2), sf)
                End Using
                Dim radius = Math.Min(cell.Width, cell.Height - fh) / 2 * If(labels, 0.7F, 0.9F)
                If radius < 4 Then Continue For
                Dim cx = cell.X + cell.Width / 2, cy = cell.Y + fh + (cell.Height - fh) / 2
                Dim pie As New RectangleF(cx - radius, cy - radius, radius * 2, radius * 2)
                Dim total As Double = 0
                For a = 0 To d.Args.Count - 1
                    If d.Values(s, a) > 0 Then total += d.Values(s, a)
                Next
                If total <= 0 Then g.DrawEllipse(Pens.Silver, pie) : Continue For
                Dim start = -90.0F
                For a = 0 To d.Args.Count - 1
                    Dim v = d.Values(s, a)
                    If Not v > 0 Then Continue For
                    Dim sweep = CSng(v / total * 360)
                    Using b As New SolidBrush(ColorOf(a))
                        g.FillPie(b, pie.X, pie.Y, pie.Width, pie.Height, start, sweep)
                    End Using
                    g.DrawPie(Pens.White, pie.X, pie.Y, pie.Width, pie.Height, start, sweep)
                    If labels Then
                        Dim mid = (start + sweep / 2) * Math.PI / 180
                        Dim lx = CSng(cx + Math.Cos(mid) * radius * 1.25), ly = CSng(cy + Math.Sin(mid) * radius * 1.25)
                        If leader Then g.DrawLine(Pens.Gray, CSng(cx + Math.Cos(mid) * radius), CSng(cy + Math.Sin(mid) * radius), lx, ly)
                        DrawLabel(g, SeriesTemplate.PointOptions.GetText(d.Args(a), v, total), lx, ly)
                    End If
                    start += sweep
                Next
                If doughnut Then
                    Using b As New SolidBrush(BackColor)
                        g.FillEllipse(b, cx - radius / 2, cy - radius / 2, radius, radius)
                    End Using
                End If
            Next
        End Sub

        ''' <summary>Radar and polar types: one spoke per argument, values outwards from the centre.</summary>
        Private Sub DrawRadar(ByVal g As Graphics, ByVal plot As Rectangle, ByVal d As ChartData, ByVal name As String, ByVal labels As Boolean)
            Dim na = d.Args.Count, ns = d.Names.Count
            Dim fh = Font.GetHeight(g)
            Dim radius = Math.Min(plot.Width, plot.Height) / 2 - fh * 2
            If radius < 10 Then Return
            Dim cx = plot.X + plot.Width / 2.0F, cy = plot.Y + plot.Height / 2.0F
            Dim yMax As Double = 0
            For Each v In d.Values
                If Not Double.IsNaN(v) Then yMax = Math.Max(yMax, v)
            Next
            Dim stp = NiceStep(yMax, 4)
            yMax = Math.Max(stp, Math.Ceiling(yMax / stp) * stp)
            Dim at = Function(a As Integer, v As Double)
                         Dim ang = (-90 + a * 360.0 / na) * Math.PI / 180
                         Dim rr = Math.Max(0, v) / yMax * radius
                         Return New PointF(CSng(cx + Math.Cos(ang) * rr), CSng(cy + Math.Sin(ang) * rr))
                     End Function
            Dim t = stp
            While t <= yMax + stp / 2
                If name.StartsWith("Polar") OrElse na < 3 Then
                    Dim rr = CSng(t / yMax * radius)
                    g.DrawEllipse(Pens.Gainsboro, cx - rr, cy - rr, rr * 2, rr * 2)
                Else
                    g.DrawPolygon(Pens.Gainsboro, Enumerable.Range(0, na).Select(Function(a) at(a, t)).ToArray())
                End If
                g.DrawString(t.ToString("G6"), Font, Brushes.DimGray, cx + 2, at(0, t).Y - fh)
                t += stp
            End While
            Using sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                For a = 0 To na - 1
                    Dim outer = at(a, yMax)
                    g.DrawLine(Pens.Silver, cx, cy, outer.X, outer.Y)
                    Dim lp = at(a, yMax * (1 + fh * 1.2 / radius))
                    g.DrawString(d.Args(a), Font, Brushes.DimGray, lp, sf)
                Next
            End Using
            For s = 0 To ns - 1
                Dim pts As New List(Of PointF)
                For a = 0 To na - 1
                    If Not Double.IsNaN(d.Values(s, a)) Then pts.Add(at(a, d.Values(s, a)))
                Next
                If pts.Count = 0 Then Continue For
                Dim c = ColorOf(s)
                Using br As New SolidBrush(c), pen As New Pen(c, 2), fill As New SolidBrush(Color.FromArgb(110, c))
                    If name.EndsWith("Area") AndAlso pts.Count > 2 Then g.FillPolygon(fill, pts.ToArray())
                    If Not name.EndsWith("Point") AndAlso pts.Count > 1 Then g.DrawPolygon(pen, pts.ToArray())
                    For Each p In pts
                        g.FillEllipse(br, p.X - 3, p.Y - 3, 6, 6)
                    Next
                End Using
                If labels Then
                    Dim total = d.Total(s)
                    For a = 0 To na - 1
                        If Double.IsNaN(d.Values(s, a)) Then Continue For
                        Dim p = at(a, d.Values(s, a))
                        DrawLabel(g, SeriesTemplate.PointOptions.GetText(d.Args(a), d.Values(s, a), total), p.X, p.Y - fh * 0.8F)
                    Next
                End If
            Next
        End Sub

#End Region
    End Class

End Namespace

Namespace DevExpress.XtraCharts.Printing

    Public Enum PrintSizeMode
        None
        Stretch
        Zoom
    End Enum

    ''' <summary>Draws a chart into the detail area of a print link.</summary>
    Public Class ChartPrinter
        Implements IDisposable

        Private _chart As ChartControl

        Public Sub New(ByVal chart As ChartControl)
            _chart = chart
        End Sub

        Public Property SizeMode As PrintSizeMode = PrintSizeMode.None

        Public Sub Initialize(ByVal ps As DevExpress.XtraPrinting.PrintingSystem, ByVal link As DevExpress.XtraPrinting.Link)
        End Sub

        ''' <summary>Stretch fills the page's area, Zoom fits it keeping the chart's proportions, None keeps its size.</summary>
        Public Sub CreateDetail(ByVal graph As DevExpress.XtraPrinting.BrickGraphics)
            If _chart Is Nothing OrElse graph Is Nothing Then Return
            Dim r = graph.Bounds
            Dim w = Math.Max(1, _chart.Width), h = Math.Max(1, _chart.Height)
            Select Case SizeMode
                Case PrintSizeMode.Stretch
                Case PrintSizeMode.Zoom
                    Dim k = Math.Min(r.Width / w, r.Height / h)
                    r = New Rectangle(r.X, r.Y, CInt(w * k), CInt(h * k))
                Case Else
                    r = New Rectangle(r.X, r.Y, Math.Min(w, r.Width), Math.Min(h, r.Height))
            End Select
            _chart.DrawChart(graph.Graphics, r)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _chart = Nothing
        End Sub
    End Class

End Namespace
