' Loads comma-separated waveform text files, read as Shift_JIS, into a chart control that clears
' and refills series Series1 to Series24 and hands the values to the control's table. ReadWaveForm
' loads one file and keeps its lines in module1Lines. AddReadWaveForm then merges those lines with
' a second file and, for three modules, a third, placing the later modules' columns 8 and 16
' series further on. Both paths rebuild the WaveData lists, then pass them and the sample interval
' to TableUpdateInteg and the row indices to SetShotNo. Arrow keys and cursor moves are forwarded
' to the Statistics form, whose LastSelection chart drives keyboard stepping and the status bar
' value display.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks.Printing
Public Class WaveForm
    Private FCursor As System.Windows.Forms.DataVisualization.Charting.Cursor
    Private ShotNo As ArrayList
    ''' <summary>
    ''' Per-channel value lists indexed by series number 1 to 24; slot 0 is allocated but never
    ''' filled here, since field 0 of each row is the X value.
    ''' </summary>
    Private WaveData(24) As ArrayList
    ''' <summary>
    ''' Lines of the last file given to ReadWaveForm; AddReadWaveForm reads them again, so they must
    ''' stay set between the two calls.
    ''' </summary>
    Public module1Lines As System.Array
    Public module2Lines As System.Array
    Public module3Lines As System.Array
    Private rowCount As Integer
    Private module2array As System.Array
    Private module3array As System.Array
    Public showValues As Boolean = False
    ''' <summary>
    ''' Fields of the current module 1 row, held as a field and overwritten for each row.
    ''' </summary>
    Private chdata As System.Array
   
    Private Sub WaveForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling and hiding keeps this form instance, its loaded data and its chart alive, so
        ' it can be shown again without reloading.
        e.Cancel = True

        Me.Hide()

    End Sub
    Private Sub WaveForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Console.Write(e.KeyValue)
        ' Each arrow key drives the matching Statistics button with the last selected chart as
        ' sender, then refreshes the main chart through its WaveButton_Click.
        Select Case e.KeyCode
            Case Keys.Left
                Statistics.Button1_Click(Statistics.LastSelection, e)
                Statistics.StatisticsChartControl1.WaveButton_Click()
            Case Keys.Right
                Statistics.Button2_Click(Statistics.LastSelection, e)
                Statistics.StatisticsChartControl1.WaveButton_Click()
            Case Keys.Down
                Statistics.Button3_Click(Statistics.LastSelection, e)
                Statistics.StatisticsChartControl1.WaveButton_Click()
            Case Keys.Up
                Statistics.Button4_Click(Statistics.LastSelection, e)
                Statistics.StatisticsChartControl1.WaveButton_Click()
        End Select
        ' Set for every key, not only the arrows, so no key press reaches the focused control.
        e.SuppressKeyPress = True
    End Sub
    Private Sub WaveForm_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop


        ' Only the first path of a multi-file drop is used.
        Dim FullPath As String = e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop)(0)

      
            If FullPath <> "" Then
            ReadWaveForm(FullPath)
            End If

    End Sub

    Private Sub WaveForm_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        'e.DataオブジェクトにFileDropizpが含まれていない時は、ドロップを許可しない
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = System.Windows.Forms.DragDropEffects.Copy
        End If

    End Sub

    Private Sub WaveForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FCursor = New System.Windows.Forms.DataVisualization.Charting.Cursor()
        FCursor.LineColor = System.Drawing.Color.Red

        FCursor.IsUserEnabled = True '手動
        FCursor.IsUserSelectionEnabled = True '選択

        With StatisticsChartControl11.Chart1.ChartAreas("ChartArea1")
            .CursorX = FCursor
            ' CursorX is now the FCursor object, so this turns off the IsUserEnabled set above,
            ' while IsUserSelectionEnabled stays True.
            .CursorX.IsUserEnabled = False
            .CursorY.IsUserEnabled = False

        End With

        Me.Text = My.Resources.波形
        ' Hides the Min, Max, Avg and Sigma columns and the WaveButton; two columns are added
        ' below.
        StatisticsChartControl11.DataGridViewStatistics.Columns("Min").Visible = False
        StatisticsChartControl11.DataGridViewStatistics.Columns("Max").Visible = False
        StatisticsChartControl11.DataGridViewStatistics.Columns("Avg").Visible = False
        StatisticsChartControl11.DataGridViewStatistics.Columns("Sigma").Visible = False
        StatisticsChartControl11.WaveButton.Visible = False

        Dim newColumn As New DataGridViewTextBoxColumn()
        ' The resource string is both the Name and the header, and the Item lookups below find the
        ' column by that Name.
        newColumn.Name = My.Resources.ピーク
        newColumn.HeaderText = My.Resources.ピーク
        With StatisticsChartControl11.DataGridViewStatistics.Columns
            .Add(newColumn)
            .Item(My.Resources.ピーク).Width = 60
            .Item(My.Resources.ピーク).SortMode = DataGridViewColumnSortMode.Automatic
            With .Item(My.Resources.ピーク).DefaultCellStyle
                ' N1 shows one decimal place; the next column uses N0, with none.
                .Format = "N1"
                .Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
        End With

        newColumn = New DataGridViewTextBoxColumn()
        newColumn.Name = My.Resources.積分値
        newColumn.HeaderText = My.Resources.積分値
        With StatisticsChartControl11.DataGridViewStatistics.Columns
            .Add(newColumn)
            .Item(My.Resources.積分値).Width = 70
            .Item(My.Resources.積分値).SortMode = DataGridViewColumnSortMode.Automatic
            With .Item(My.Resources.積分値).DefaultCellStyle
                .Format = "N0"
                .Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
        End With

        With StatisticsChartControl11
            .Chart1.Titles(0).Text = My.Resources.積分値
            .DataGridViewStatistics.Width = 200
            ' The chart gets the control's width less the 200-pixel grid, e.g. a 900-wide control
            ' leaves 700 for the chart.
            .Chart1.Width = .Width - .DataGridViewStatistics.Width
        End With


    End Sub

    Private Sub ChartValueStatusUpdate(ByRef sender As StatisticsChartControl)
        ' The values at the cursor from channel 1 on, as the main window's status bar shows them.
        ToolStripStatusLabel1.Text = String.Join("/", sender.Value.Skip(1))
    End Sub
    Public Sub ReadWaveForm(ByVal filename As String)
        ' FileShare.ReadWrite lets the file be opened while another process still has it open for
        ' writing.
        Dim myFS As New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myReader As New StreamReader(myFS, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Dim alltext As String = myReader.ReadToEnd()
        myReader.Close()
        myFS.Close()
        ' Lines are split on CRLF only; this array is what AddReadWaveForm later merges with.
        module1Lines = Split(alltext, vbCrLf)
        ShotNo = New ArrayList()

        For i As Integer = 0 To 24 Step 1
            WaveData(i) = New ArrayList()
        Next
        Dim dT As Double
        dT = CInt(module1Lines(1).Split(":")(2).Split("m")(0)) / 1000
        StatisticsChartControl11.IntervalX = dT

        With StatisticsChartControl11.Chart1.ChartAreas(0)
            ' The cursor and the small scroll step both move by one sample interval.
            .CursorX.Interval = dT
            .AxisX.ScaleView.SmallScrollSize = dT
            .AxisX.ScaleView.SmallScrollMinSize = dT
        End With


        For ch As Integer = 1 To 24
            StatisticsChartControl11.Chart1.Series("Series" & ch).Points.Clear()

        Next

        ' Data rows start at line index 7. Field 0 is X, and field n goes to Series n and
        ' WaveData(n), so a row "0.5,1.2, ,3" adds 1.2 to channel 1, 0 to channel 2 and 3 to
        ' channel 3.
        For I As Integer = 7 To module1Lines.Length - 1
            chdata = Split(module1Lines(I), ",")
            Dim V As Double
            For i2 As Integer = 1 To chdata.Length - 1 Step 1
                ' Only an empty field or a single space becomes 0; other non-numeric text makes
                ' CDbl throw.
                If chdata(i2) = " " Or chdata(i2) = "" Then
                    chdata(i2) = "0"

                End If
                V = CDbl(chdata(i2))
                StatisticsChartControl11.Chart1.Series("Series" & CStr(i2)).Points.AddXY(CDbl(chdata(0)), V)

                WaveData(i2).Add(V)
            Next
            ' ShotNo gets the line index, starting at 7. A blank line, such as the one after a
            ' final CRLF, splits to one empty field, so it adds no points but still adds its
            ' index.
            ShotNo.Add(I)

        Next


        With StatisticsChartControl11.Chart1.ChartAreas(0)
            ' The view returns to the start and X is fixed to begin at 0 for the new data.
            .AxisX.ScaleView.Position = 0
            .AxisX.Minimum = 0
            .AxisX.IsMarginVisible = True
        End With
        ' Table, file name and shot numbers are refreshed only after all series and lists are
        ' complete.
        StatisticsChartControl11.TableUpdateInteg(WaveData, dT)
        StatisticsChartControl11.Filename = filename
        StatisticsChartControl11.SetShotNo(ShotNo)


        Me.Text = Path.GetFileNameWithoutExtension(filename)
    End Sub


    ''' <summary>
    ''' Merges a second or third module file onto the module 1 lines left in module1Lines, so
    ''' ReadWaveForm must have run first. Only modulecount 2 and 3 are handled.
    ''' </summary>
    Public Sub AddReadWaveForm(ByVal filename As String)
        ' The file is opened before a branch is chosen, and each branch closes it after reading.
        Dim myFS As New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim myReader As New StreamReader(myFS, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Dim alltext As String
        ' Every module's values are added again below, so the lists start fresh as in ReadWaveForm.
        For i As Integer = 0 To 24 Step 1
            WaveData(i) = New ArrayList()
        Next

        ' The MODULE2 file of a three-module merge is merged here too, as modules 1 and 2; the
        ' MODULE3 file then adds module 3 below.
        If Statistics.modulecount = 2 Or filename Like "*MODULE2*" Then


            alltext = myReader.ReadToEnd()
            myReader.Close()
            myFS.Close()

            module2Lines = Split(alltext, vbCrLf)

            ' Row count is taken from the shorter file, and both line arrays are indexed up to it.
            rowCount = module1Lines.Length

            ' With 1000 module 1 lines and 998 module 2 lines, rows 7 through 997 are merged.
            If rowCount > module2Lines.Length Then
                rowCount = module2Lines.Length


            End If

            ShotNo = New ArrayList()

            'Graph 基本設定
            Dim dT As Double
            dT = CInt(module1Lines(1).Split(":")(2).Split("m")(0)) / 1000
            StatisticsChartControl11.IntervalX = dT

            With StatisticsChartControl11.Chart1.ChartAreas(0)
                .CursorX.Interval = dT
                .AxisX.ScaleView.SmallScrollSize = dT
                .AxisX.ScaleView.SmallScrollMinSize = dT

            End With

            For ch As Integer = 1 To 24 Step 1
                StatisticsChartControl11.Chart1.Series("Series" & ch.ToString).Points.Clear()

            Next

            For i As Integer = 7 To rowCount - 1 Step 1

                chdata = Split(module1Lines(i), ",")
                module2array = Split(module2Lines(i), ",")


                ' The column count comes from the shorter of the module 1 and module 2 rows.
                For i2 = 1 To Math.Min(chdata.Length, module2array.Length) - 1 Step 1

                    If chdata(i2) = " " Or chdata(i2) = "" Then
                        chdata(i2) = "0"
                    End If

                    ' The string converts implicitly to Double, so non-numeric text throws as it
                    ' would with CDbl.
                    Dim V As Double = chdata(i2)

                    If module2array(i2) = " " Or module2array(i2) = "" Then
                        module2array(i2) = "0"
                    End If

                    Dim V2 As Double = module2array(i2)

                    ' With modulecount 1 nothing is plotted, but the values still reach WaveData
                    ' below; modulecount 2 and 3 plot the same two modules here.
                    If Statistics.modulecount = 1 Then
                    ElseIf Statistics.modulecount = 2 Then
                        StatisticsChartControl11.Chart1.Series("Series" & i2.ToString).Points.AddXY(CDbl(chdata(0)), V)
                        ' Module 2 column n maps to Series n+8, e.g. its column 3 feeds Series11,
                        ' and its own field 0 gives the X value.
                        StatisticsChartControl11.Chart1.Series("Series" & (i2 + 8).ToString).Points.AddXY(CDbl(module2array(0)), V2)
                    ElseIf Statistics.modulecount = 3 Then
                        StatisticsChartControl11.Chart1.Series("Series" & i2.ToString).Points.AddXY(CDbl(chdata(0)), V)
                        StatisticsChartControl11.Chart1.Series("Series" & (i2 + 8).ToString).Points.AddXY(CDbl(module2array(0)), V2)


                    End If

                    WaveData(i2).Add(V)
                    WaveData(i2 + 8).Add(V2)


                Next

                ShotNo.Add(i)

            Next


            With StatisticsChartControl11.Chart1.ChartAreas(0)
                .AxisX.ScaleView.Position = 0
                .AxisX.Minimum = 0
                .AxisX.IsMarginVisible = True
            End With


            StatisticsChartControl11.TableUpdateInteg(WaveData, dT)


            StatisticsChartControl11.Filename = filename


            StatisticsChartControl11.SetShotNo(ShotNo)

            Me.Text = Path.GetFileNameWithoutExtension(filename)

        ElseIf Statistics.modulecount = 3 Then

            ' This branch reuses module2Lines from an earlier MODULE2 merge, so the MODULE2 file
            ' must be added before the MODULE3 file.
            alltext = myReader.ReadToEnd()
            myReader.Close()
            myFS.Close()

            module3Lines = Split(alltext, vbCrLf)

            ' rowCount becomes the length of the shortest of the three line arrays.
            rowCount = module1Lines.Length

            If rowCount > module2Lines.Length Then
                rowCount = module2Lines.Length
            End If
            If rowCount > module3Lines.Length Then
                rowCount = module3Lines.Length

            End If

            ShotNo = New ArrayList()

            'Graph 基本設定
            Dim dT As Double
            dT = CInt(module1Lines(1).Split(":")(2).Split("m")(0)) / 1000
            StatisticsChartControl11.IntervalX = dT

            With StatisticsChartControl11.Chart1.ChartAreas(0)
                .CursorX.Interval = dT
                .AxisX.ScaleView.SmallScrollSize = dT
                .AxisX.ScaleView.SmallScrollMinSize = dT

            End With

            For ch As Integer = 1 To 24 Step 1
                ' All series are cleared, and modules 1 and 2 are plotted again from their stored
                ' lines along with module 3.
                StatisticsChartControl11.Chart1.Series("Series" & ch.ToString).Points.Clear()

            Next

            For i As Integer = 7 To rowCount - 1 Step 1

                chdata = Split(module1Lines(i), ",")
                module2array = Split(module2Lines(i), ",")
                module3array = Split(module3Lines(i), ",")

                ' The column count comes from the shortest of the three modules' rows.
                For i2 = 1 To Math.Min(chdata.Length, Math.Min(module2array.Length, module3array.Length)) - 1 Step 1

                    If chdata(i2) = " " Or chdata(i2) = "" Then
                        chdata(i2) = "0"
                    End If

                    Dim V As Double = chdata(i2)

                    If module2array(i2) = " " Or module2array(i2) = "" Then
                        module2array(i2) = "0"
                    End If

                    Dim V2 As Double = module2array(i2)


                    If module3array(i2) = " " Or module3array(i2) = "" Then
                        module3array(i2) = "0"
                    End If

                    Dim V3 As Double = module3array(i2)

                    StatisticsChartControl11.Chart1.Series("Series" & i2.ToString).Points.AddXY(CDbl(chdata(0)), V)
                    StatisticsChartControl11.Chart1.Series("Series" & (i2 + 8).ToString).Points.AddXY(CDbl(module2array(0)), V2)
                    ' Module 3 column n maps to Series n+16, so column 8 reaches Series24 and
                    ' WaveData(24), the last slot.
                    StatisticsChartControl11.Chart1.Series("Series" & (i2 + 16).ToString).Points.AddXY(CDbl(module3array(0)), V3)

                    WaveData(i2).Add(V)
                    WaveData(i2 + 8).Add(V2)
                    WaveData(i2 + 16).Add(V3)


                Next

                ShotNo.Add(i)

            Next


            StatisticsChartControl11.TableUpdateInteg(WaveData, dT)


            StatisticsChartControl11.Filename = filename


            StatisticsChartControl11.SetShotNo(ShotNo)

            Me.Text = Path.GetFileNameWithoutExtension(filename)

        End If


    End Sub
    Private Sub 開くToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 開くToolStripMenuItem.Click

        Dim ofd As New OpenFileDialog()
        ofd.FileName = ""
        ' The dialog starts in the MMS_DATA folder under the user profile; its filter and title
        ' come from resources.
        ofd.InitialDirectory = Environment.GetEnvironmentVariable("USERPROFILE") & "\MMS_DATA"
        ofd.Filter = My.Resources.String5
        ofd.FilterIndex = 1
        ofd.Title = My.Resources.String6
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True


        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Console.WriteLine(ofd.FileName)
        End If


        ' A cancelled dialog leaves FileName as set above, so the check below skips the read.
        Dim filename As String = ofd.FileName

        If filename <> "" Then
            ReadWaveForm(filename)
        End If

    End Sub
    Private Sub StatisticsChartControl11_CursorPositionChanged(sender As Object, e As EventArgs) Handles StatisticsChartControl11.CursorPositionChanged


        ' The sender becomes Statistics.LastSelection, which the arrow keys and the value display
        ' then act on.
        Dim senderchart As StatisticsChartControl = CType(sender, StatisticsChartControl)
        Statistics.LastSelection = senderchart
        Dim mainChart As StatisticsChartControl = Statistics.StatisticsChartControl1
        ' A chart other than the main one pushes its X view position, size and margin setting onto
        ' the main chart so both show the same span.
        If Not mainChart Is senderchart Then
            With mainChart.Chart1.ChartAreas(0)
                .AxisX.ScaleView.Position = senderchart.Chart1.ChartAreas(0).AxisX.ScaleView.Position
                .AxisX.ScaleView.Size = senderchart.Chart1.ChartAreas(0).AxisX.ScaleView.Size
                .AxisX.IsMarginVisible = senderchart.Chart1.ChartAreas(0).AxisX.IsMarginVisible
            End With
        End If

        Console.WriteLine(Me.StatisticsChartControl11.CursorPosition)

        If showValues = True Then

            ChartValueStatusUpdate(Statistics.LastSelection)
        End If


    End Sub

    Private Sub 印刷ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 印刷ToolStripMenuItem.Click

        With PrintForm1
            .PrintAction = Drawing.Printing.PrintAction.PrintToPreview
            ' Shows a print preview of the whole window, frame included.
            .Print(Me, PrintForm.PrintOption.FullWindow)

        End With

    End Sub

    Private Sub 値表示ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 値表示ToolStripMenuItem.Click
        ' The menu text is the on/off state: it reads 値表示 while values are hidden and 値非表示 while
        ' they are shown.
        If 値表示ToolStripMenuItem.Text = My.Resources.値表示 Then
            showValues = True
            ' Steps the selected chart's cursor back by one IntervalX, e.g. 2.0 with an interval
            ' of 0.5 becomes 1.5, then copies that position to the main chart and fills the status
            ' bar at once.
            Statistics.LastSelection.CursorPosition = Statistics.LastSelection.CursorPosition - Statistics.LastSelection.IntervalX

            Statistics.StatisticsChartControl1.CursorPosition = Statistics.LastSelection.CursorPosition
            ChartValueStatusUpdate(Statistics.LastSelection)
            値表示ToolStripMenuItem.Text = My.Resources.値非表示
        Else
            値表示ToolStripMenuItem.Text = My.Resources.値表示
            ' Turning the display off only stops later updates; the status bar keeps its last
            ' text.
            showValues = False
        End If

       
    End Sub
End Class
