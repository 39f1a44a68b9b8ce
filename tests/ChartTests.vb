Imports TrendViewerForMVS
Imports App = TrendViewerForMVS.My

''' <summary>The jobs on one chart: cursor, channel selection, on/off, zoom and the axis dialog.</summary>
Public Class ChartTests

    ''' <summary>
    ''' Sends a press at x1 and a release at x2, both at half the chart's height, to Chart1's mouse
    ''' handlers by name; the chart treats a release less than 5 px across from the press as a click
    ''' that sets the cursors, and a wider one as a drag that selects and zooms the X range.
    ''' </summary>
    Private Shared Sub Mouse(ByVal ch As StatisticsChartControl, ByVal x1 As Integer, ByVal x2 As Integer)
        Dim y As Integer = ch.Chart1.Height \ 2
        Run(ch.Chart1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x1, y, 0))
        Run(ch.Chart1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x2, y, 0))
    End Sub

    ''' <summary>A mouse click at a point of a table, through the grid's own mouse events.</summary>
    Private Shared Sub ClickGrid(ByVal grid As DataGridView, ByVal x As Integer, ByVal y As Integer)
        ' The same event args go to down, up and click, so the grid sees a click with no movement
        ' between press and release.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        Run(grid, "OnMouseDown", e)
        Run(grid, "OnMouseUp", e)
        Run(grid, "OnMouseClick", e)
    End Sub

    ''' <summary>A click on the row header of the chart's table.</summary>
    Private Shared Sub SelectChannel(ByVal ch As StatisticsChartControl, ByVal row As Integer)
        Dim r = ch.DataGridViewStatistics.GetRowDisplayRectangle(row, False)
        ' Half of RowHeadersWidth puts the click inside the row header, and half the row's display
        ' height centres it on the row.
        ClickGrid(ch.DataGridViewStatistics, ch.DataGridViewStatistics.RowHeadersWidth \ 2, r.Y + r.Height \ 2)
    End Sub

    Private Shared Sub Key(ByVal form As Form, ByVal k As Keys)
        ' The key goes to the form's Statistics_KeyDown handler by name, with the form as sender,
        ' and not through a chart.
        Run(form, "Statistics_KeyDown", form, New KeyEventArgs(k))
    End Sub

    <Fact>
    Public Sub ClickAndLeftRightMoveTheCursorOnAllChartsAndFillTheStatusBar()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1), Shots(1, 10)))
        Dim ch As StatisticsChartControl = Chart(form, 3)
        ' Equal start and end x make this a click in the middle of the chart, not a drag.
        Mouse(ch, ch.Chart1.Width \ 2, ch.Chart1.Width \ 2)
        Dim pos As Integer = ch.CursorPosition
        ' Between 2 and 9, so that both pos + 1 after Right and pos - 1 after two Lefts stay among
        ' the ten shots.
        Assert.InRange(pos, 2, 9)
        Assert.True(ch.WaveButton.Visible)
        Assert.Same(ch, form.LastSelection)
        PressKey(ch.Chart1, Keys.Right)
        ' The Right key went to chart 3 only, yet every one of the ten charts is expected at the
        ' new cursor.
        For i As Integer = 1 To 10
            Assert.Equal(pos + 1, Chart(form, i).CursorPosition)
        Next
        Assert.Equal(App.Resources.t秒後圧力値, form.ToolStripStatusLabel1.Text)
        Assert.StartsWith("1030/1031/1032/1033/1034/1035/1036/1037/0/", form.ToolStripStatusLabel2.Text)
        ' The expected time is 30 seconds per shot after the literal time, so a cursor at 6
        ' expects 180 seconds later.
        Assert.Equal(CStr(#12/15/2026 10:15:00 AM#.AddSeconds(30 * (pos + 1))), form.ToolStripStatusLabel3.Text)
        Assert.Equal(CStr(pos + 1), form.ToolStripStatusLabel4.Text)
        PressKey(ch.Chart1, Keys.Left)
        PressKey(ch.Chart1, Keys.Left)
        ' Chart 1 is checked to show that the two Left keys on chart 3 moved the other charts as
        ' well.
        Assert.Equal(pos - 1, Chart(form, 1).CursorPosition)
    End Sub

    <Fact>
    Public Sub ARowHeaderSelectsAChannelAndUpDownFindTheShotsOutOfTolerance()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1), Shots(1, 10)))
        Dim ch As StatisticsChartControl = Chart(form, 1)
        SelectChannel(ch, 0)
        Assert.Same(ch.Chart1.Series("Series1"), ch.CurrentSeries)
        Assert.Equal(105.8, ch.Standard, 6)
        ch.CursorPosition = 1
        ' Up is expected to move from shot 1 to shot 7 and then stay there, and Down from shot 10
        ' to go back to 7, so with these data 7 is the only shot out of tolerance.
        Key(form, Keys.Up)
        Assert.Equal(7, ch.CursorPosition)
        Assert.Equal(150.0, ch.Chart1.ChartAreas(0).CursorY.Position)
        Key(form, Keys.Up)
        Assert.Equal(7, ch.CursorPosition)
        ch.CursorPosition = 10
        Key(form, Keys.Down)
        Assert.Equal(7, ch.CursorPosition)
        ' With the standard 100 and tolerance 1 of the axis dialog, 102 is out too.
        ch.Standard = 100
        ch.Tolerance = 1
        ' Narrowing the band makes shot 5 out of tolerance as well, so Down from 7 now stops at 5
        ' and Up from 5 returns to 7.
        Key(form, Keys.Down)
        Assert.Equal(5, ch.CursorPosition)
        Key(form, Keys.Up)
        Assert.Equal(7, ch.CursorPosition)
        ' With one module, the ninth row (channel 9, no data) selects nothing.
        SelectChannel(ch, 8)
        Assert.Same(ch.Chart1.Series("Series1"), ch.CurrentSeries)
    End Sub

    <Fact>
    Public Sub TheOnOffBoxHidesAndShowsAChannel()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1), Shots(1, 3)))
        Dim grid As DataGridView = Chart(form, 2).DataGridViewStatistics
        ' Column 0 of row 1 is the on/off box of the second channel; the first click clears it and
        ' the second sets it again.
        Dim box = grid.GetCellDisplayRectangle(0, 1, False)
        ClickGrid(grid, box.X + box.Width \ 2, box.Y + box.Height \ 2)
        Assert.False(Chart(form, 2).Chart1.Series("Series2").Enabled)
        ClickGrid(grid, box.X + box.Width \ 2, box.Y + box.Height \ 2)
        Assert.True(Chart(form, 2).Chart1.Series("Series2").Enabled)
        ' Row 2 is checked so that toggling row 1 is shown to leave the other channels on.
        Assert.True(CBool(Chart(form, 2).DataGridViewStatistics.Item(0, 2).Value))
    End Sub

    <Fact>
    Public Sub ZoomingOneChartZoomsTheOthers()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1), Shots(1, 10)))
        Dim ch As StatisticsChartControl = Chart(form, 2)
        ' A drag from a third to two thirds of the width selects a middle X range, which the zoom
        ' then shows.
        Mouse(ch, ch.Chart1.Width \ 3, ch.Chart1.Width * 2 \ 3)
        Dim view = ch.Chart1.ChartAreas(0).AxisX.ScaleView
        Assert.InRange(view.Size, 1, 9)
        For i As Integer = 1 To 10
            ' The loop includes the dragged chart itself, so every chart must carry exactly the
            ' same view.
            Assert.Equal(view.Position, Chart(form, i).Chart1.ChartAreas(0).AxisX.ScaleView.Position)
            Assert.Equal(view.Size, Chart(form, i).Chart1.ChartAreas(0).AxisX.ScaleView.Size)
        Next
        Assert.Same(ch, form.LastSelection)
    End Sub

    <Fact>
    Public Sub TheAxisDialogShowsTheViewAndOkAppliesIt()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1), Shots(1, 10)))
        Dim ch As StatisticsChartControl = Chart(form, 1)
        SelectChannel(ch, 0)
        Dim area = ch.Chart1.ChartAreas(0)
        area.AxisX.ScaleView.Position = 2
        ' A view from 2 to 8, which the dialog is expected to show as Xmin 2 and Xsize 6.
        area.AxisX.ScaleView.Size = 6
        Dim shown As Decimal() = Nothing
        Dialogs.Answer(Sub(f)
                           ' Reads the four values in the fixed order Xmin, Xsize, STD, Tol before
                           ' changing anything, so the assertion below compares them position by
                           ' position.
                           shown = {"Xmin", "Xsize", "STD", "Tol"}.Select(Function(n) CType(f.Controls.Find("NumericUpDown" & n, True)(0), NumericUpDown).Value).ToArray()
                           CType(f.Controls.Find("NumericUpDownYmin", True)(0), NumericUpDown).Value = 90
                           CType(f.Controls.Find("NumericUpDownYsize", True)(0), NumericUpDown).Value = 70
                           CType(f.Controls.Find("NumericUpDownTol", True)(0), NumericUpDown).Value = 3
                           Dialogs.FindButton(f, "OK").PerformClick()
                       End Sub)
        Run(ch, "座標軸設定ToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        ' The tolerance shown is expected to equal the value in column 5 of the channel's first
        ' table row.
        Assert.Equal(New Decimal() {2, 6, 105.8D, CDec(ch.DataGridViewStatistics.Rows(0).Cells(5).Value)}, shown)
        Assert.Equal(90.0, area.AxisY.ScaleView.Position)
        Assert.Equal(70.0, area.AxisY.ScaleView.Size)
        Assert.Equal(2.0, area.AxisX.ScaleView.Position)
        Assert.False(area.AxisX.IsMarginVisible)
        Assert.Equal(3.0, ch.Tolerance)

        ' Typing 9 and then cancelling must leave the tolerance and the Y view as the first dialog
        ' set them.
        Dialogs.Answer(Sub(f)
                           CType(f.Controls.Find("NumericUpDownTol", True)(0), NumericUpDown).Value = 9
                           CType(f.CancelButton, Button).PerformClick()
                       End Sub)
        Run(ch, "座標軸設定ToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal(3.0, ch.Tolerance)
        Assert.Equal(70.0, area.AxisY.ScaleView.Size)

        ' A negative value and no Y zoom: the dialog shows the whole Y axis.
        ch = Chart(OpenLog(WriteLog(LogName(1), Shots(1, 3).Concat({Line("2026/12/15 10:20:00", 4, 1, -50)}))), 1)
        Dim y As Decimal() = Nothing
        Dialogs.Answer(Sub(f)
                           y = {"Ymin", "Ysize"}.Select(Function(n) CType(f.Controls.Find("NumericUpDown" & n, True)(0), NumericUpDown).Value).ToArray()
                           CType(f.CancelButton, Button).PerformClick()
                       End Sub)
        Run(ch, "座標軸設定ToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        area = ch.Chart1.ChartAreas(0)
        ' With no Y range set, Minimum and Maximum come from the pane the chart last drew, so the
        ' dialog must show that drawn range, which the negative value widens below zero.
        Assert.Equal(New Decimal() {CDec(area.AxisY.Minimum), CDec(area.AxisY.Maximum - area.AxisY.Minimum)}, y)
    End Sub

End Class
