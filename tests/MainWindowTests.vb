Imports TrendViewerForMVS
Imports App = TrendViewerForMVS.My

''' <summary>
''' Drives the main window through its private menu handlers against generated trend logs, and
''' checks the private lists, charts and statistics grids that it fills. Each test opens a fresh
''' default instance and queues dialog answers before the click that raises them. Log columns hold
''' module * 1000 + column index, so an expected value tells which module and column it came from.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub TrendShowsTheLogPerChannelWithItsStatistics()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1), Shots(1, 10)))
        Dim peaks = Chart(form, 1).Chart1.Series("Series1").Points
        Assert.Equal(10, peaks.Count)
        ' Index 6 is shot 7, the one that Shots gives a ch1 peak of 150.
        Assert.Equal(150, peaks(6).YValues(0))
        ' Series2 is channel 2, read from column 15: 1000 + 15 = 1015. Chart 10's first series
        ' reads column 102.
        Assert.Equal(1015, Chart(form, 1).Chart1.Series("Series2").Points(0).YValues(0))
        Assert.Equal(1102, Chart(form, 10).Chart1.Series("Series1").Points(0).YValues(0))
        Dim row As DataGridViewRow = Chart(form, 1).DataGridViewStatistics.Rows(0)
        ' The ch1 peaks are 102 four times, 100 five times and 150 once: 1058 / 10 = 105.8.
        Assert.Equal(105.8, CDbl(row.Cells(2).Value), 6)
        Assert.Equal(150.0, CDbl(row.Cells(3).Value))
        Assert.Equal(100.0, CDbl(row.Cells(4).Value))
        ' Sigma divides by the count (population), not by the count less one.
        Assert.Equal(Math.Sqrt((4 * 3.8 ^ 2 + 5 * 5.8 ^ 2 + 44.2 ^ 2) / 10), CDbl(row.Cells(5).Value), 9)
        ' An empty channel's row holds its number, 0 as average and 0 as sigma.
        Dim empty As DataGridViewRow = Chart(form, 1).DataGridViewStatistics.Rows(8)
        Assert.Equal({True, 9, 0.0, 0.0, Nothing, Nothing}, empty.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
        Assert.Equal("MMS統計データ Trend_LineA_Press_001_MODULE1_261215", form.Text)
        Assert.False(Chart(form, 8).Visible)
        Assert.Empty(Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub OnlyLinesOfExactly110FieldsAreReadAndBlankOrStarsReadAsZero()
        ' The 110-field line gets a blank field 15 and a starred field 16. Split keeps empty
        ' fields, so the count stays 110.
        Dim blanks As String() = Line("", 3, 1, 100).Split(","c)
        blanks(15) = ""
        blanks(16) = "*******"
        Dim form As Statistics = Open()
        ' The line with ",extra" has 111 fields and is skipped, so the blanks line becomes the
        ' third shot.
        Dialogs.AnswerFile(WriteLog(LogName(1), Shots(1, 2).Concat({Line("2026/12/15 10:20:00", 9, 1, 100) & ",extra", String.Join(",", blanks)})))
        Dialogs.Press("Yes")
        Click(form, "トレンドToolStripMenuItem_Click")
        Assert.Equal(New Object() {1, 2, 3}, CType(Field(form, "ShotNo"), ArrayList).ToArray())
        ' A blank time reads as minute 0 of the file name's date.
        Assert.Equal(#12/15/2026#, CType(Field(form, "DateTime"), ArrayList)(2))
        ' Slot i holds field 13 + i, so slots 2 and 3 read the blank and starred fields as 0, and
        ' slot 4 reads field 17 as 1017.
        Assert.Equal(0.0, Slot(form, "PkPrs", 2)(2))
        Assert.Equal(0.0, Slot(form, "PkPrs", 3)(2))
        Assert.Equal(1017.0, Slot(form, "PkPrs", 4)(2))
    End Sub

    <Fact>
    Public Sub MinutesAndSecondsAskOnceAndTakeTheDateFromTheFileName()
        Dim lines As String() = {Line("58:10", 1, 1, 100), Line("59:20", 2, 1, 100), Line("00:30", 3, 1, 100), Line("01:40", 4, 1, 100)}
        Dim log As String = WriteLog("Trend_LineB_Press_002_MODULE1_261214.csv", lines)
        Dim form As Statistics = Open()
        Dialogs.AnswerFile(log)
        Dialogs.Press("Yes")
        Click(form, "トレンドToolStripMenuItem_Click")
        Assert.Equal(1, Dialogs.Messages.Count)
        Assert.Equal(App.Resources.String1 & vbNewLine & App.Resources.String2 & vbNewLine & App.Resources.String3 & vbNewLine & App.Resources.String4, Dialogs.Messages(0))
        ' The date 261214 comes from the file name. The drop from 59:20 to 00:30 advances the
        ' hour, so the third shot is at 1:00:30.
        Assert.Equal(New Object() {#12/14/2026 12:58:10 AM#, #12/14/2026 12:59:20 AM#, #12/14/2026 1:00:30 AM#, #12/14/2026 1:01:40 AM#}, CType(Field(form, "DateTime"), ArrayList).ToArray())

        form = Open()
        Dialogs.AnswerFile(log)
        ' No refuses the reading and OK dismisses the message that follows, leaving no file name
        ' and no points.
        Dialogs.Press("No")
        Dialogs.Press("OK")
        Click(form, "トレンドToolStripMenuItem_Click")
        Assert.Equal("", Field(form, "FileName"))
        Assert.Equal(0, Chart(form, 1).Chart1.Series("Series1").Points.Count)
    End Sub

    <Fact>
    Public Sub ALogWithoutDataSaysSo()
        Dim log As String = WriteLog("Trend_Empty_Press_003_MODULE1_261215.csv", {"not,a,data,line"})
        Dim form As Statistics = Open()
        Dialogs.AnswerFile(log)
        Dialogs.Press("OK")
        Click(form, "トレンドToolStripMenuItem_Click")
        Assert.Equal(App.Resources.String7 & log & App.Resources.String8 & vbNewLine & App.Resources.String9, Dialogs.Messages.Single())
        Assert.Equal("", Field(form, "FileName"))
    End Sub

    <Fact>
    Public Sub AdditionMergesModulesTwoAndThreeIntoTheirOwnSlots()
        ' Modules 2 and 3 get logs in the same folder, under names that differ only in the module
        ' number; module 2 has eight shots.
        WriteLog(LogName(2), Shots(2, 8))
        WriteLog(LogName(3), Shots(3, 10))
        Dim form As Statistics = OpenLog(WriteLog(LogName(1), Shots(1, 10)))
        Click(form, "AdditionToolStripMenuItem_Click")
        Assert.Equal(3, form.modulecount)
        For Each kind As String In {"PkPrs", "PkTime", "TsecDat", "EjctDat", "IntegDat", "IntegPkDat", "Avrg", "AvrgAtSection", "IntegAtSection"}
            ' Channel 2 sits one column after channel 1, so slot 2 less 1001 gives this kind's
            ' channel-1 column. For PkPrs, 1015 - 1001 = 14, so slot 9 should read 2014.
            Dim first As Integer = CInt(Slot(form, kind, 2)(0)) - 1001
            For m As Integer = 1 To 3
                For c As Integer = 0 To 7
                    ' PkPrs channel 1 of every module holds the peak, not the column value.
                    If c = 0 And kind = "PkPrs" Then Continue For
                    Assert.Equal(CDbl(m * 1000 + first + c), CDbl(Slot(form, kind, (m - 1) * 8 + c + 1)(0)))
                Next
            Next
            ' Module 2 has two shots fewer: its channels are padded with zeros.
            Assert.Equal(10, Slot(form, kind, 9).Count)
            ' Index 9 is the tenth shot, past module 2's eight.
            Assert.Equal(0.0, CDbl(Slot(form, kind, 16)(9)))
        Next
        Assert.Equal(10, Chart(form, 1).Chart1.Series("Series24").Points.Count)
        ' A single module opened next leaves no merged points, in the integral chart too.
        Dialogs.DropAnswers()
        ' The same window is reused, so this checks that the trend reading clears the merged
        ' points.
        Dialogs.AnswerFile(Path.Combine(LogFolder, LogName(1)))
        Click(form, "トレンドToolStripMenuItem_Click")
        Assert.Equal(0, Chart(form, 5).Chart1.Series("Series24").Points.Count)
    End Sub

    <Fact>
    Public Sub AdditionPadsModuleOneWhenTheAddedModuleIsLonger()
        WriteLog(LogName(2, "LineR"), Shots(2, 5))
        Dim form As Statistics = OpenLog(WriteLog(LogName(1, "LineR"), Shots(1, 3)))
        Click(form, "AdditionToolStripMenuItem_Click")
        Assert.Equal(2, form.modulecount)
        ' Module 1 had three shots and module 2 had five. Module 1's peaks are padded with two
        ' zeros, and slot 10 (module 2 channel 2) reads 2000 + 15 throughout.
        Assert.Equal(5, form.shotlogcount)
        Assert.Equal({102.0, 100.0, 102.0, 0.0, 0.0}, Slot(form, "PkPrs", 1).Cast(Of Double))
        Assert.Equal({2015.0, 2015, 2015, 2015, 2015}, Slot(form, "PkPrs", 10).Cast(Of Double))
    End Sub

    <Fact>
    Public Sub AdditionNeedsAModuleOneLog()
        Dim form As Statistics = OpenLog(WriteLog(LogName(2), Shots(2, 4)))
        Dialogs.Press("OK")
        Click(form, "AdditionToolStripMenuItem_Click")
        ' After this message, modulecount reads 2 and the chart still holds its four shots.
        Assert.Equal(App.Resources.String12, Dialogs.Messages.Single())
        Assert.Equal(2, form.modulecount)
        Assert.Equal(4, Chart(form, 1).Chart1.Series("Series1").Points.Count)
    End Sub

    <Fact>
    Public Sub MeasureFollowsTheGrowingLogUntilStatistics()
        Dim log As String = WriteLog(LogName(1), Shots(1, 5))
        Dim form As Statistics = OpenLog(log)
        ' Measuring starts here; Pump lets the window's timer run while the test waits.
        Click(form, "計測ToolStripMenuItem_Click")
        IO.File.AppendAllLines(log, Shots(1, 7).Skip(5))
        Pump(1500)
        Assert.Equal(7, Chart(form, 1).Chart1.Series("Series1").Points.Count)
        ' After the statistics menu, the eighth appended shot is no longer read.
        Click(form, "統計ToolStripMenuItem_Click")
        IO.File.AppendAllLines(log, Shots(1, 8).Skip(7))
        Pump(1000)
        Assert.Equal(7, Chart(form, 1).Chart1.Series("Series1").Points.Count)
    End Sub

    <Fact>
    Public Sub MeasureAfterAdditionReadsEachModuleInStep()
        ' Three logs of five shots each; the first is opened and the others are merged.
        Dim logs As String() = Enumerable.Range(1, 3).Select(Function(m) WriteLog(LogName(m), Shots(m, 5))).ToArray()
        Dim form As Statistics = OpenLog(logs(0))
        Click(form, "AdditionToolStripMenuItem_Click")
        Click(form, "計測ToolStripMenuItem_Click")
        For m As Integer = 1 To 3
            IO.File.AppendAllLines(logs(m - 1), Shots(m, 6).Skip(5))
        Next
        Pump(1500)
        Assert.Equal(6, Slot(form, "PkPrs", 1).Count)
        Assert.Equal(6, Slot(form, "PkPrs", 9).Count)
        ' Slot 20 is module 3 channel 4: 3000 + 14 + 3 = 3017 at index 5, the appended sixth shot.
        Assert.Equal(3017.0, Slot(form, "PkPrs", 20)(5))
        Assert.Equal(3102.0, Slot(form, "IntegAtSection", 17)(5))
        ' Each shot is drawn once, and every module's log is closed after each read.
        Assert.Equal(6, Chart(form, 1).Chart1.Series("Series9").Points.Count)
        For Each name As String In {"fs1", "fs2", "fs3"}
            ' A closed FileStream reports CanRead as False.
            Assert.False(CType(Field(form, name), FileStream).CanRead)
        Next
    End Sub

    <Fact>
    Public Sub ColumnsAndResizeLayTheChartsOut()
        Dim form As Statistics = Open()
        form.Width = 1100
        ' Two columns by default: 1100 / 2 - 20 = 530 wide.
        Assert.Equal(CInt(form.Width / 2 - 20), Chart(form, 1).Width)
        ' This item switches to one column at full width less 20, and the next item returns to
        ' two.
        Click(form, "列表示ToolStripMenuItem_Click")
        Assert.Equal(form.Width - 20, Chart(form, 1).Width)
        Click(form, "列表示ToolStripMenuItem1_Click")
        Assert.Equal(CInt(form.Width / 2 - 20), Chart(form, 1).Width)
        Assert.Equal(CInt(form.FlowLayoutPanel1.Height / 4 - 9), Chart(form, 1).Height)
    End Sub

    <Fact>
    Public Sub SettingsShowAndHideCharts()
        Dim form As Statistics = Open()
        ' The callback runs on the settings dialog: it shows chart 8 and hides chart 2 before
        ' pressing OK.
        Dialogs.Answer(Sub(f)
                           Assert.Equal(App.Resources.平均値, f.Controls("CheckBox8").Text)
                           CType(f.Controls("CheckBox8"), CheckBox).Checked = True
                           CType(f.Controls("CheckBox2"), CheckBox).Checked = False
                           Dialogs.FindButton(f, "OK").PerformClick()
                       End Sub)
        Click(form, "設定ToolStripMenuItem_Click")
        Assert.True(Chart(form, 8).Visible)
        Assert.False(Chart(form, 2).Visible)
        Assert.Equal(CInt(form.Width / 2 - 20), Chart(form, 8).Width)
        Dialogs.Answer(Sub(f)
                           CType(f.Controls("CheckBox9"), CheckBox).Checked = True
                           ' Cancel is found beside the accept button and focused before the
                           ' click, so the checked box is discarded.
                           CType(f.AcceptButton, Button).Parent.Controls("Cancel_Button").Focus()
                           CType(CType(f.AcceptButton, Button).Parent.Controls("Cancel_Button"), Button).PerformClick()
                       End Sub)
        Click(form, "設定ToolStripMenuItem_Click")
        Assert.False(Chart(form, 9).Visible)
    End Sub

End Class

Public Class PrintTests

    <Fact>
    Public Sub PrintShowsAPreviewOfTheWindow()
        Dim form As Statistics = OpenLog(WriteLog(LogName(1), Shots(1, 3)))
        ' The window is placed half past the primary screen's right edge before printing.
        form.Left = Screen.PrimaryScreen.Bounds.Right - form.Width \ 2
        ' The preview dialog is queued to close so that the click returns.
        Dialogs.ClosePreview()
        Click(form, "印刷ToolStripMenuItem_Click")
        Assert.NotNull(Dialogs.Preview.Document)
        Assert.Equal(Drawing.Printing.PrintAction.PrintToPreview, form.PrintForm1.PrintAction)
    End Sub

End Class
