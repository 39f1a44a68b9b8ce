' Stand-in for System.Windows.Forms.DataVisualization.Charting (MSChart). Mono's own assembly throws
' NotImplementedException in Chart.BeginInit, so this small replacement keeps the chart model
' (chart areas, series and points, titles, axes with their ScaleView, cursors) and draws it with
' ZedGraph. Only the members that the program calls are here.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows.Forms
Imports ZedGraph

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
    End Enum

    <Flags()> Public Enum LabelAutoFitStyles
        None = 0
        IncreaseFont = 1
        DecreaseFont = 2
        WordWrap = 4
    End Enum

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class

    Public Class AxisScrollBar
        Public Property Size As Double
    End Class

    Public Class AxisScaleView
        Private fPosition As Double = Double.NaN
        Private fSize As Double = Double.NaN

        Public Property Position As Double
            Get
                Return fPosition
            End Get
            Set(ByVal value As Double)
                fPosition = value
                Chart.Touch()
            End Set
        End Property

        Public Property Size As Double
            Get
                Return fSize
            End Get
            Set(ByVal value As Double)
                fSize = value
                Chart.Touch()
            End Set
        End Property

        Public Property SmallScrollSize As Double = Double.NaN
        Public Property SmallScrollMinSize As Double = 1
    End Class

    Public Class Axis
        Private ReadOnly owner As ChartArea
        Private fMinimum As Double = Double.NaN
        Private fMaximum As Double = Double.NaN
        Friend DrawnMin As Double = Double.NaN
        Friend DrawnMax As Double = Double.NaN

        Friend Sub New(ByVal area As ChartArea, ByVal axisName As String)
            owner = area
            Name = axisName
        End Sub

        Public Property Name As String
        Public Property LabelAutoFitStyle As LabelAutoFitStyles
        Public Property LabelStyle As New LabelStyle
        Public Property ScrollBar As New AxisScrollBar
        Public Property ScaleView As New AxisScaleView
        Public Property IsMarginVisible As Boolean = True

        ''' <summary>The set minimum, else the one last drawn.</summary>
        Public Property Minimum As Double
            Get
                If Not Double.IsNaN(fMinimum) Then Return fMinimum
                If Double.IsNaN(DrawnMin) AndAlso owner.Chart IsNot Nothing Then owner.Chart.BuildPane()
                Return DrawnMin
            End Get
            Set(ByVal value As Double)
                fMinimum = value
                Chart.Touch()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                If Not Double.IsNaN(fMaximum) Then Return fMaximum
                If Double.IsNaN(DrawnMax) AndAlso owner.Chart IsNot Nothing Then owner.Chart.BuildPane()
                Return DrawnMax
            End Get
            Set(ByVal value As Double)
                fMaximum = value
                Chart.Touch()
            End Set
        End Property

        ''' <summary>The range to draw: the ScaleView where one is set, else Minimum and Maximum where set.</summary>
        Friend Sub ApplyTo(ByVal scale As Scale)
            Dim min As Double = fMinimum
            Dim max As Double = fMaximum
            If Not Double.IsNaN(ScaleView.Position) AndAlso Not Double.IsNaN(ScaleView.Size) Then
                min = ScaleView.Position
                max = ScaleView.Position + ScaleView.Size
            End If
            If Not Double.IsNaN(min) Then scale.Min = min
            If Not Double.IsNaN(max) Then scale.Max = max
        End Sub
    End Class

    Public Class Cursor
        Public Property LineColor As Color = Color.Red
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
        Public Property Interval As Double = 1
        Private fPosition As Double = Double.NaN

        Public Property Position As Double
            Get
                Return fPosition
            End Get
            Set(ByVal value As Double)
                fPosition = value
                Chart.Touch()
            End Set
        End Property

        Public Property SelectionStart As Double = Double.NaN
        Public Property SelectionEnd As Double = Double.NaN
    End Class

    Public Class ChartArea
        Public Sub New()
            AxisX = New Axis(Me, "X axis")
            AxisY = New Axis(Me, "Y axis")
        End Sub

        Friend Property Chart As Chart
        Public Property Name As String = ""
        Public Property AxisX As Axis
        Public Property AxisY As Axis
        Public Property CursorX As New Cursor
        Public Property CursorY As New Cursor
        Public Property Position As New ElementPosition
        Public Property InnerPlotPosition As New ElementPosition
    End Class

    Public Class DataPoint
        Public Sub New(ByVal x As Double, ByVal y As Double)
            XValue = x
            YValues = New Double() {y}
        End Sub

        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>A point added by its Y value alone stands at X = 1, 2, 3 ...</summary>
        Public Overloads Function Add(ByVal y As Double) As Integer
            ' MSChart's Add of Y values returns the new DataPoint and leaves its XValue at 0, so
            ' the point is placed by its index; this stub returns the index instead and stores
            ' Count + 1 as a real X, so the fourth point added this way has XValue 4.
            MyBase.Add(New DataPoint(Count + 1, y))
            Return Count - 1
        End Function

        Public Function AddXY(ByVal x As Double, ByVal y As Double) As Integer
            MyBase.Add(New DataPoint(x, y))
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            Chart.Touch()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Chart.Touch()
        End Sub
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType
        Public Property IsVisibleInLegend As Boolean = True
        Private fEnabled As Boolean = True

        Public Property Enabled As Boolean
            Get
                Return fEnabled
            End Get
            Set(ByVal value As Boolean)
                fEnabled = value
                Chart.Touch()
            End Set
        End Property
        Public Property Color As Color = Color.Empty
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Title
        Public Property Name As String = ""
        Private fText As String = ""

        Public Property Text As String
            Get
                Return fText
            End Get
            Set(ByVal value As String)
                fText = value
                Chart.Touch()
            End Set
        End Property
        Public Property Position As New ElementPosition
    End Class

    ''' <summary>A list whose items are found by index or by name.</summary>
    Public Class NamedCollection(Of T)
        Inherits Collection(Of T)
        Private ReadOnly nameOfItem As Func(Of T, String)

        Friend Sub New(ByVal getName As Func(Of T, String))
            nameOfItem = getName
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each element As T In Me
                    If nameOfItem(element) = name Then Return element
                Next
                Throw New ArgumentException("No element named " & name)
            End Get
        End Property
    End Class

    Public Class ViewEventArgs
        Inherits EventArgs
        Public Sub New(ByVal eventAxis As Axis)
            Axis = eventAxis
        End Sub
        Public ReadOnly Property Axis As Axis
    End Class

    Public Class CursorEventArgs
        Inherits EventArgs
        Public Sub New(ByVal eventAxis As Axis)
            Axis = eventAxis
        End Sub
        Public ReadOnly Property Axis As Axis
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {Color.RoyalBlue, Color.Orange, Color.Green, Color.Red, Color.Purple, Color.Brown, Color.HotPink, Color.Gray, Color.Olive, Color.DarkCyan, Color.Navy, Color.DarkOrange, Color.Lime, Color.Maroon, Color.Indigo, Color.Chocolate, Color.Magenta, Color.DarkKhaki, Color.Gold, Color.Teal, Color.SkyBlue, Color.Salmon, Color.YellowGreen, Color.SlateBlue}
        Private Shared ReadOnly Live As New List(Of WeakReference)
        Private Shared WithEvents Repaint As Timer
        Private Shared changed As Boolean
        Private dragStart As Point
        Private dragging As Boolean

        Public Event AxisViewChanged As EventHandler(Of ViewEventArgs)
        Public Event SelectionRangeChanging As EventHandler(Of CursorEventArgs)
        Public Event SelectionRangeChanged As EventHandler(Of CursorEventArgs)
        Public Event CursorPositionChanged As EventHandler(Of CursorEventArgs)

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            Live.Add(New WeakReference(Me))
        End Sub

        ''' <summary>Notes a change of the model; the charts are repainted on the next tick.</summary>
        Friend Shared Sub Touch()
            ' A change to any chart only sets this shared flag, and a 100 ms timer then
            ' invalidates every live chart together; MSChart invalidates only the chart whose
            ' element changed.
            changed = True
            If Repaint Is Nothing Then Repaint = New Timer With {.Interval = 100, .Enabled = True}
        End Sub

        Private Shared Sub Repaint_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Repaint.Tick
            If Not changed Then Return
            changed = False
            Live.RemoveAll(Function(w) Not w.IsAlive)
            For Each w As WeakReference In Live
                Dim c As Chart = CType(w.Target, Chart)
                If c IsNot Nothing AndAlso Not c.IsDisposed Then c.Invalidate()
            Next
        End Sub


        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As New NamedCollection(Of Series)(Function(s) s.Name)
        Public ReadOnly Property Titles As New NamedCollection(Of Title)(Function(t) t.Name)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Gives each series without a colour one of its own.</summary>
        Public Sub ApplyPaletteColors()
            ' Colours come from the fixed list above; the stub has no Chart.Palette setting to
            ' choose another palette, as MSChart has.
            For i As Integer = 0 To Series.Count - 1
                Series(i).Color = ColorOf(i)
            Next
        End Sub

        ''' <summary>The series' own colour, else its place in the palette.</summary>
        Private Function ColorOf(ByVal i As Integer) As Color
            Return If(Series(i).Color.IsEmpty, Palette(i Mod Palette.Length), Series(i).Color)
        End Function

        ''' <summary>Builds the ZedGraph pane of the first chart area and keeps the range it drew.</summary>
        Friend Function BuildPane() As GraphPane
            Dim pane As New GraphPane(New RectangleF(0, 0, Math.Max(Width, 10), Math.Max(Height, 10)), If(Titles.Count > 0, Titles(0).Text, ""), "", "")
            pane.IsFontsScaled = False
            pane.Legend.IsVisible = False
            pane.Title.FontSpec.Size = 10
            pane.XAxis.Title.IsVisible = False
            pane.YAxis.Title.IsVisible = False
            pane.XAxis.Scale.FontSpec.Size = 9
            pane.YAxis.Scale.FontSpec.Size = 9
            pane.Margin.All = 2
            ' Only the first chart area is drawn, and every enabled series with points goes into
            ' it; Series.ChartArea, ChartType and IsVisibleInLegend, the axes' LabelStyle,
            ' IsMarginVisible and ScrollBar, and every ElementPosition are never read here,
            ' whereas MSChart honours each of them.
            If ChartAreas.Count = 0 Then Return pane
            Dim area As ChartArea = ChartAreas(0)
            For i As Integer = 0 To Series.Count - 1
                Dim s As Series = Series(i)
                If Not s.Enabled OrElse s.Points.Count = 0 Then Continue For
                Dim list As New PointPairList
                For Each p As DataPoint In s.Points
                    list.Add(p.XValue, p.YValues(0))
                Next
                pane.AddCurve(s.Name, list, ColorOf(i), SymbolType.None)
            Next
            area.AxisX.ApplyTo(pane.XAxis.Scale)
            area.AxisY.ApplyTo(pane.YAxis.Scale)
            Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
                pane.AxisChange(g)
            End Using
            area.AxisX.DrawnMin = pane.XAxis.Scale.Min
            area.AxisX.DrawnMax = pane.XAxis.Scale.Max
            area.AxisY.DrawnMin = pane.YAxis.Scale.Min
            area.AxisY.DrawnMax = pane.YAxis.Scale.Max
            AddCursorLine(pane, area.CursorX, True)
            AddCursorLine(pane, area.CursorY, False)
            Return pane
        End Function

        Private Shared Sub AddCursorLine(ByVal pane As GraphPane, ByVal c As Cursor, ByVal vertical As Boolean)
            If Double.IsNaN(c.Position) Then Return
            Dim line As LineObj
            If vertical Then
                line = New LineObj(c.LineColor, c.Position, pane.YAxis.Scale.Min, c.Position, pane.YAxis.Scale.Max)
            Else
                line = New LineObj(c.LineColor, pane.XAxis.Scale.Min, c.Position, pane.XAxis.Scale.Max, c.Position)
            End If
            line.Location.CoordinateFrame = CoordType.AxisXYScale
            line.IsClippedToChartRect = True
            pane.GraphObjList.Add(line)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            BuildPane().Draw(e.Graphics)
        End Sub

        ''' <summary>The arrow keys are input keys of the chart, for its cursor, not moves of the focus.</summary>
        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then
                dragStart = e.Location
                dragging = True
            End If
        End Sub

        ''' <summary>A click sets the cursors; a drag selects a range and zooms the X view to it.</summary>
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Not dragging OrElse ChartAreas.Count = 0 Then Return
            dragging = False
            Dim pane As GraphPane = BuildPane()
            If Not pane.Chart.Rect.Contains(dragStart) Then Return
            Dim area As ChartArea = ChartAreas(0)
            Dim x1, y1, x2, y2 As Double
            pane.ReverseTransform(dragStart, x1, y1)
            pane.ReverseTransform(e.Location, x2, y2)
            If Math.Abs(e.X - dragStart.X) < 5 Then
                If area.CursorX.IsUserEnabled Then
                    SetCursor(area.CursorX, x2)
                    RaiseEvent CursorPositionChanged(Me, New CursorEventArgs(area.AxisX))
                End If
                If area.CursorY.IsUserEnabled Then
                    SetCursor(area.CursorY, y2)
                    RaiseEvent CursorPositionChanged(Me, New CursorEventArgs(area.AxisY))
                End If
            ElseIf area.CursorX.IsUserSelectionEnabled Then
                area.CursorX.SelectionStart = Math.Min(x1, x2)
                area.CursorX.SelectionEnd = Math.Max(x1, x2)
                ' Raised once, at mouse-up and just before SelectionRangeChanged; MSChart raises
                ' SelectionRangeChanging repeatedly while the mouse drags the selection.
                RaiseEvent SelectionRangeChanging(Me, New CursorEventArgs(area.AxisX))
                RaiseEvent SelectionRangeChanged(Me, New CursorEventArgs(area.AxisX))
                ' The view zooms whenever selection is enabled: the stub has no
                ' ScaleView.Zoomable, which MSChart checks before zooming to a selection, and
                ' raises no AxisViewChanging before AxisViewChanged.
                area.AxisX.ScaleView.Position = area.CursorX.SelectionStart
                area.AxisX.ScaleView.Size = area.CursorX.SelectionEnd - area.CursorX.SelectionStart
                RaiseEvent AxisViewChanged(Me, New ViewEventArgs(area.AxisX))
            End If
            Invalidate()
        End Sub

        Private Shared Sub SetCursor(ByVal c As Cursor, ByVal value As Double)
            If c.Interval > 0 Then value = Math.Round(value / c.Interval) * c.Interval
            c.Position = value
            c.SelectionStart = value
            c.SelectionEnd = value
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits NamedCollection(Of ChartArea)
        Private ReadOnly owner As Chart

        Friend Sub New(ByVal chart As Chart)
            MyBase.New(Function(a) a.Name)
            owner = chart
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ChartArea)
            item.Chart = owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

End Namespace
