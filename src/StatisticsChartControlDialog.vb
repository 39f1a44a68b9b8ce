' Lets the user edit the visible X and Y ranges of chart area 0 on a StatisticsChartControl, along
' with the owner's Standard and Tolerance values. ShowDialog stores the owner and then opens the
' form modally. Load fills the NumericUpDown controls from the chart's axis limits and its current
' scale views, picking the step size and decimal places from the magnitude of the data. OK writes
' the values back to the chart and the owner. OwnerControl must be set through the ShowDialog
' overload before Load runs, because Load and OK both dereference it.
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting


Public Class StatisticsChartControlDialog

    ''' <summary>
    ''' Assigned only in ShowDialog, then read by Load and OK to reach the chart and its values.
    ''' </summary>
    Private OwnerControl As StatisticsChartControl

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        With OwnerControl
            With .Chart1.ChartAreas(0)
                .AxisX.ScaleView.Position = CDbl(Me.NumericUpDownXmin.Value)
                .AxisX.ScaleView.Size = CDbl(Me.NumericUpDownXsize.Value)

                .AxisY.ScaleView.Position = CDbl(Me.NumericUpDownYmin.Value)
                .AxisY.ScaleView.Size = CDbl(Me.NumericUpDownYsize.Value)
                ' An X start within ±0.0001 of zero counts as zero. For example, 0.00005 snaps the
                ' position to 0 and turns the axis margin on; any other start turns the margin
                ' off.
                If CDbl(NumericUpDownXmin.Value) < 0.0001 And CDbl(NumericUpDownXmin.Value) > -0.0001 Then
                    .AxisX.ScaleView.Position = 0
                    .AxisX.IsMarginVisible = True
                Else
                    .AxisX.IsMarginVisible = False
                End If
            End With
            ' These are written even when Load skipped setting them because CurrentSeries was
            ' Nothing. In that case the controls still hold their designer values.
            .Standard = CDbl(NumericUpDownSTD.Value)
            .Tolerance = CDbl(NumericUpDownTol.Value)
        End With
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub StatisticsChartControlDialog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        MsgBox(sender.ToString)

    End Sub


    Private Sub StatisticsChartControlDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With OwnerControl
            ' With no file loaded, the controls keep their designer ranges and values.
            If .Filename = "" Then Exit Sub
            With .Chart1.ChartAreas(0)
                Me.NumericUpDownXmin.Minimum = 0
                Me.NumericUpDownXmin.Maximum = CDec(.AxisX.Maximum)
                Me.NumericUpDownXsize.Minimum = 0
                Me.NumericUpDownXsize.Maximum = CDec(.AxisX.Maximum)
                ' A Y axis below zero, for negative values, lowers the start's Minimum to it and
                ' widens the size's Maximum by as much.
                Me.NumericUpDownYmin.Minimum = CDec(Math.Min(0, .AxisY.Minimum))
                Me.NumericUpDownYmin.Maximum = CDec(.AxisY.Maximum)
                Me.NumericUpDownYsize.Minimum = 0
                Me.NumericUpDownYsize.Maximum = CDec(.AxisY.Maximum - Math.Min(0, .AxisY.Minimum))
                ' ScaleView Position and Size are NaN when the chart is not zoomed. NaN fails both
                ' comparisons, so the Else branch shows the full axis.
                If .AxisX.ScaleView.Position >= 0 And .AxisX.ScaleView.Size >= 0 Then
                    Me.NumericUpDownXmin.Value = CDec(.AxisX.ScaleView.Position)
                    ' Size may exceed the axis-based Maximum. Raising the Maximum first keeps the
                    ' Value assignment inside the allowed range, since NumericUpDown throws on an
                    ' out-of-range Value.
                    If Me.NumericUpDownXsize.Maximum < .AxisX.ScaleView.Size Then
                        Me.NumericUpDownXsize.Maximum = CDec(.AxisX.ScaleView.Size)
                    End If
                    Me.NumericUpDownXsize.Value = CDec(.AxisX.ScaleView.Size)


                Else
                    ' For an axis from 0 to 200, this gives a start of 0 and a size of 200.
                    Me.NumericUpDownXmin.Value = CDec(.AxisX.Minimum)
                    Me.NumericUpDownXsize.Value = CDec(.AxisX.Maximum - .AxisX.Minimum)
                End If

                Dim dMaxVal As Double
                dMaxVal = .AxisY.Maximum
                ' Y precision follows the axis maximum. Above 50 the step is 1 with no decimals,
                ' and from 0 to 50 it is 0.1 with one decimal. A maximum of exactly 50 takes the
                ' integer branch. A negative maximum leaves the designer settings unchanged.
                If dMaxVal > 100 Then
                    Me.NumericUpDownYmin.Increment = 1
                    Me.NumericUpDownYsize.Increment = 1
                    Me.NumericUpDownYmin.DecimalPlaces = 0
                    Me.NumericUpDownYsize.DecimalPlaces = 0
                ElseIf dMaxVal >= 50 And dMaxVal <= 100 Then
                    Me.NumericUpDownYmin.Increment = 1
                    Me.NumericUpDownYsize.Increment = 1
                    Me.NumericUpDownYmin.DecimalPlaces = 0
                    Me.NumericUpDownYsize.DecimalPlaces = 0
                ElseIf dMaxVal >= 10 And dMaxVal <= 50 Then
                    Me.NumericUpDownYmin.Increment = CDec(0.1)
                    Me.NumericUpDownYsize.Increment = CDec(0.1)
                    Me.NumericUpDownYmin.DecimalPlaces = 1
                    Me.NumericUpDownYsize.DecimalPlaces = 1
                ElseIf dMaxVal >= 0 And dMaxVal <= 10 Then
                    Me.NumericUpDownYmin.Increment = CDec(0.1)
                    Me.NumericUpDownYsize.Increment = CDec(0.1)
                    Me.NumericUpDownYmin.DecimalPlaces = 1
                    Me.NumericUpDownYsize.DecimalPlaces = 1
                End If
                ' Same NaN test as for X: an unzoomed Y axis falls back to the full
                ' Minimum-to-Maximum range.
                If .AxisY.ScaleView.Position >= 0 And .AxisY.ScaleView.Size >= 0 Then
                    Me.NumericUpDownYmin.Value = CDec(.AxisY.ScaleView.Position)
                    If Me.NumericUpDownYsize.Maximum < .AxisY.ScaleView.Size Then
                        Me.NumericUpDownYsize.Maximum = CDec(.AxisY.ScaleView.Size)
                    End If
                    Me.NumericUpDownYsize.Value = CDec(.AxisY.ScaleView.Size)


                Else
                    Me.NumericUpDownYmin.Value = CDec(.AxisY.Minimum)
                    Me.NumericUpDownYsize.Value = CDec(.AxisY.Maximum - .AxisY.Minimum)
                End If
            End With
            ' Without a current series, the STD and Tol controls are left untouched.
            If .CurrentSeries IsNot Nothing Then
                Dim dTol As Double
                With OwnerControl
                    ' The range for STD tops out at twice the current Standard, so a Standard of 5
                    ' allows values up to 10.
                    NumericUpDownSTD.Maximum = CDec(.Standard * 2)
                    dTol = .Tolerance
                    ' Precision follows Tolerance: above 10 gives 0.1 steps, 1 to 10 gives 0.01,
                    ' and 0 to 1 gives 0.001. For example, a Tolerance of 0.5 steps by 0.001 and
                    ' shows three decimals.
                    If dTol > 100 Then
                        NumericUpDownSTD.Increment = CDec(0.1)
                        NumericUpDownTol.Increment = CDec(0.1)
                        NumericUpDownSTD.DecimalPlaces = 1
                        NumericUpDownTol.DecimalPlaces = 1
                    ElseIf dTol >= 10 And dTol <= 100 Then
                        NumericUpDownSTD.Increment = CDec(0.1)
                        NumericUpDownTol.Increment = CDec(0.1)
                        NumericUpDownSTD.DecimalPlaces = 1
                        NumericUpDownTol.DecimalPlaces = 1
                    ElseIf dTol >= 1 And dTol <= 10 Then
                        NumericUpDownSTD.Increment = CDec(0.01)
                        NumericUpDownTol.Increment = CDec(0.01)
                        NumericUpDownSTD.DecimalPlaces = 2
                        NumericUpDownTol.DecimalPlaces = 2
                    ElseIf dTol >= 0 And dTol <= 1 Then
                        NumericUpDownSTD.Increment = CDec(0.001)
                        NumericUpDownTol.Increment = CDec(0.001)
                        NumericUpDownSTD.DecimalPlaces = 3
                        NumericUpDownTol.DecimalPlaces = 3
                    End If

                    NumericUpDownSTD.Value = CDec(.Standard)
                    ' The Maximum of NumericUpDownTol is not adjusted here; it stays at its
                    ' designer value.
                    NumericUpDownTol.Value = CDec(.Tolerance)
                End With
            End If

        End With
    End Sub

    ''' <summary>
    ''' Sets the owner before the modal show begins, so that Load can read the owner's chart.
    ''' </summary>
    Public Sub ShowDialog(ByVal owner As StatisticsChartControl)
        Me.OwnerControl = owner
        MyBase.ShowDialog(owner)
    End Sub

    ''' <summary>
    ''' Handles only the two size controls. If the typed text parses above Maximum, Maximum rises to
    ''' match, so typing 250 against a Maximum of 200 keeps 250 instead of clamping it back.
    ''' </summary>
    Private Sub NumericUpDown_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDownXsize.KeyUp, NumericUpDownYsize.KeyUp
        Dim obj As NumericUpDown = CType(sender, NumericUpDown)
        Dim tmp As Decimal = New Decimal

        If Decimal.TryParse(obj.Text, tmp) Then
            If obj.Maximum < tmp Then
                obj.Maximum = tmp
            End If
        End If
    End Sub

End Class
