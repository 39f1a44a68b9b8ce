Imports System.Reflection
Imports TrendViewerForMVS
Imports App = TrendViewerForMVS.My

''' <summary>
''' Checks the waveform window reached from a chart's wave button, from its menu and from drag-drop,
''' against wave files written by TestData. The wave buttons of all charts share one window held in
''' a private shared field, read here by reflection. A test sets chart 1's cursor to a shot, clicks
''' the button and then inspects the window's chart and statistics grid, whose column 6 is read as
''' the peak and column 7 as the integral.
''' </summary>
Public Class WaveTests

    ''' <summary>The one waveform window that the wave buttons share.</summary>
    Private Shared Function SharedWaveWindow() As WaveForm
        Return CType(GetType(StatisticsChartControl).GetField("Wform", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), WaveForm)
    End Function

    ''' <summary>Opens the log, puts the cursor of chart 1 on the shot and presses its wave button.</summary>
    Private Shared Function WaveOfShot(ByVal form As Statistics, ByVal shot As Integer) As WaveForm
        Chart(form, 1).CursorPosition = shot
        Chart(form, 1).WaveButton_Click()
        Return SharedWaveWindow()
    End Function

    Private Shared Function Peaks(ByVal wave As WaveForm) As Double()
        ' An empty peak cell reads as -1, so a missing channel differs from a zero reading.
        Return wave.StatisticsChartControl11.DataGridViewStatistics.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(If(r.Cells(6).Value, -1))).ToArray()
    End Function

    <Fact>
    Public Sub TheWaveButtonShowsTheShotsWaveform()
        ' Shot 4 is logged at 10:17:00; its wave is stamped 3 seconds later, at 10:17:03, and is
        ' still found.
        WriteWave(4, 1, 3, "LineW")
        Dim form As Statistics = OpenLog(WriteLog(LogName(1, "LineW"), Shots(1, 6)))
        Dim wave As WaveForm = WaveOfShot(form, 4)
        Assert.True(wave.Visible)
        Assert.Equal("all_LineW_Press_Shot4_20261215_101703_MODULE1_261215", wave.Text)
        Dim ch8 = wave.StatisticsChartControl11.Chart1.Series("Series8").Points
        Assert.Equal({0.0, 0.002, 0.004, 0.006, 0.008}, ch8.Select(Function(p) p.XValue))
        ' Channel 8 of module 1 reads 180 + sample, and the blank cell of sample 1 reads as 0.
        Assert.Equal({180.0, 0.0, 182.0, 183.0, 184.0}, ch8.Select(Function(p) p.YValues(0)))
        ' Peak and integral (sum times the 2 ms period) per channel.
        Dim row As DataGridViewRow = wave.StatisticsChartControl11.DataGridViewStatistics.Rows(0)
        Assert.Equal(114.0, CDbl(row.Cells(6).Value))
        ' Channel 1 peaks at 110 + 4, and the sum of its five samples times 0.002 s is the
        ' integral.
        Assert.Equal((110 + 111 + 112 + 113 + 114) * 0.002, CDbl(row.Cells(7).Value), 9)
        ' Row 8, a ninth channel, stays empty for a single module.
        Assert.Null(wave.StatisticsChartControl11.DataGridViewStatistics.Rows(8).Cells(6).Value)
    End Sub

    <Fact>
    Public Sub WithoutAWaveFileTheButtonSaysSo()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1, "LineN"), Shots(1, 3)))
        Dialogs.Press("OK")
        WaveOfShot(form, 2)
        Assert.Equal(App.Resources.String10, Dialogs.Messages.Single())
    End Sub

    <Fact>
    Public Sub AfterAdditionTheModulesAreMergedIntoTheirOwnChannels()
        Dim files(3) As String
        For m As Integer = 1 To 3
            ' Offsets of -5, 20 and 45 seconds from shot 2's 10:16:00 give each module's file a
            ' different stamp.
            files(m) = WriteWave(2, m, -30 + 25 * m, "LineM")
            WriteLog(LogName(m, "LineM"), Shots(m, 3))
        Next
        ' Module 1 ends on a short row and module 2 has a row more: only what all hold is merged.
        IO.File.AppendAllText(files(1), vbCrLf & "0.01,1")
        IO.File.AppendAllText(files(2), vbCrLf & "0.01,1,1,1,1,1,1,1,1" & vbCrLf & "0.012,0,0,0,0,0,0,0,0")
        IO.File.AppendAllText(files(3), vbCrLf & "0.01,1,1,1,1,1,1,1,1")
        Dim form As Statistics = OpenLog(Path.Combine(LogFolder, LogName(1, "LineM")))
        Click(form, "AdditionToolStripMenuItem_Click")
        Dim wave As WaveForm = WaveOfShot(form, 2)
        ' Channel c of module m sits in slot (m - 1) * 8 + c and peaks at m * 100 + c * 10 + 4.
        ' The appended rows of 1 and 0 stay below these peaks.
        Assert.Equal({114.0, 124, 134, 144, 154, 164, 174, 184, 214, 224, 234, 244, 254, 264, 274, 284, 314, 324, 334, 344, 354, 364, 374, 384}, Peaks(wave))
        ' The integral of channel 1 of each module equals that of the module's file read alone.
        Dim rows As DataGridViewRowCollection = wave.StatisticsChartControl11.DataGridViewStatistics.Rows
        ' Rows 0, 8 and 16 are channel 1 of modules 1, 2 and 3.
        Dim merged As Double() = {0, 8, 16}.Select(Function(r) CDbl(rows(r).Cells(7).Value)).ToArray()
        For m As Integer = 1 To 3
            ' Reading one file alone refills row 0, which is then compared with that module's
            ' merged value.
            wave.ReadWaveForm(files(m))
            Assert.Equal(CDbl(rows(0).Cells(7).Value), merged(m - 1), 9)
        Next

        ' Without a module 3 waveform, channels 17-24 stay empty.
        WriteWave(3, 1, 0, "LineM")
        WriteWave(3, 2, 0, "LineM")
        Dialogs.Press("OK")
        WaveOfShot(form, 3)
        Assert.Equal(App.Resources.String10, Dialogs.Messages.Single())
        ' Module 2 channel 2 still reads 224, while slot 17 stays empty.
        Assert.Equal(224.0, Peaks(wave)(9))
        Assert.Equal(-1.0, Peaks(wave)(16))
        Assert.Equal(0, wave.StatisticsChartControl11.Chart1.Series("Series17").Points.Count)
    End Sub

    <Fact>
    Public Sub WaveFileNameNamesTheModuleAndTheDayFolder()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1, "LineF"), Shots(1, 3)))
        Dim ch As StatisticsChartControl = Chart(form, 1)
        Dim expected As String = Path.Combine(WaveFolder, "all_LineF_Press_Shot2_20261215_101547_MODULE1_261215.csv")
        ' Shot 2 is logged at 10:16:00, and an offset of -13 s gives 10:15:47 in the name.
        Assert.Equal(expected, ch.WaveFileName(ch.Filename, 2, -13).Replace("\", "/"))
        form.addmode = True
        ch.wavemodulecount = 3
        ' In addition mode, the module number in the name comes from wavemodulecount.
        Assert.Equal(expected.Replace("MODULE1", "MODULE3"), ch.WaveFileName(ch.Filename, 2, -13).Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub WaveformMenuOpenAndDropReadAWaveFile()
        Dim form As Statistics = Open()
        Click(form, "波形ToolStripMenuItem_Click")
        ' The menu opens a new, empty waveform window, the last one in OpenForms.
        Dim wave As WaveForm = Application.OpenForms.OfType(Of WaveForm).Last()
        Assert.True(wave.Visible)
        Assert.Equal(0, wave.StatisticsChartControl11.Chart1.Series("Series1").Points.Count)
        Dialogs.AnswerFile(WriteWave(1, 1, 0, "LineO"))
        Click(wave, "開くToolStripMenuItem_Click")
        Assert.Equal(5, wave.StatisticsChartControl11.Chart1.Series("Series1").Points.Count)
        Dim dropped As String = WriteWave(1, 2, 0, "LineO")
        ' A drop event carrying a file list is built by hand and passed to the private handler.
        Run(wave, "WaveForm_DragDrop", wave, New DragEventArgs(New DataObject(DataFormats.FileDrop, {dropped}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal(Path.GetFileNameWithoutExtension(dropped), wave.Text)
        ' The dropped module 2 file peaks at 200 + 10 + 4 on channel 1.
        Assert.Equal(214.0, Peaks(wave)(0))
    End Sub

    <Fact>
    Public Sub ValueDisplayTogglesAndShowsTheValuesAtTheCursor()
        WriteWave(4, 1, 0, "LineV")
        Dim form As Statistics = OpenLog(WriteLog(LogName(1, "LineV"), Shots(1, 5)))
        Dim wave As WaveForm = WaveOfShot(form, 4)
        Click(wave, "値表示ToolStripMenuItem_Click")
        Assert.True(wave.showValues)
        ' The menu item's text switches between two resource texts along with showValues.
        Assert.Equal(App.Resources.値非表示, wave.値表示ToolStripMenuItem.Text)
        Assert.Equal(3, form.LastSelection.CursorPosition)
        ' The status text lists the values at the main window's cursor, joined by slashes.
        Assert.StartsWith("102/1015/1016/1017/1018/1019/1020/1021/0/", wave.ToolStripStatusLabel1.Text)
        Click(wave, "値表示ToolStripMenuItem_Click")
        Assert.False(wave.showValues)
        Assert.Equal(App.Resources.値表示, wave.値表示ToolStripMenuItem.Text)
    End Sub

    <Fact>
    Public Sub ArrowKeysInTheWaveWindowStepTheMainCursorAndReloadTheWave()
        WriteWave(2, 1, 1, "LineK")
        WriteWave(3, 1, 1, "LineK")
        Dim form As Statistics = OpenLog(WriteLog(LogName(1, "LineK"), Shots(1, 5)))
        Dim wave As WaveForm = WaveOfShot(form, 2)
        ' The key goes through the wave chart's own key path; Right moves the main cursor from
        ' shot 2 to shot 3.
        PressKey(wave.StatisticsChartControl11.Chart1, Keys.Right)
        Assert.Equal(3, Chart(form, 1).CursorPosition)
        ' Shot 3 at 10:16:30 plus the 1 s offset gives 101631.
        Assert.Equal("all_LineK_Press_Shot3_20261215_101631_MODULE1_261215", wave.Text)
        PressKey(wave.StatisticsChartControl11.Chart1, Keys.Left)
        Assert.Equal("all_LineK_Press_Shot2_20261215_101601_MODULE1_261215", wave.Text)
    End Sub

    <Fact>
    Public Sub PrintShowsAPreviewAndClosingOnlyHides()
        WriteWave(2, 1, 0, "LineP")
        Dim form As Statistics = OpenLog(WriteLog(LogName(1, "LineP"), Shots(1, 3)))
        Dim wave As WaveForm = WaveOfShot(form, 2)
        Dialogs.ClosePreview()
        Click(wave, "印刷ToolStripMenuItem_Click")
        Assert.NotNull(Dialogs.Preview)
        ' Closing only hides the window, and the next wave press shows the same instance again.
        wave.Close()
        Assert.False(wave.Visible)
        Assert.False(wave.IsDisposed)
        WaveOfShot(form, 2)
        Assert.Same(wave, SharedWaveWindow())
        Assert.True(wave.Visible)
    End Sub

End Class
