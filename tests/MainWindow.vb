Imports TrendViewerForMVS
Imports App = TrendViewerForMVS.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The main window as the program makes it: its default instance, shown.</summary>
Public Module MainWindow

    Public Function Open() As Statistics
        Dim old As Statistics = App.MyProject.Forms.Statistics
        If old IsNot Nothing Then old.Dispose()
        Dim form As Statistics = App.MyProject.Forms.Statistics
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function Chart(ByVal form As Statistics, ByVal i As Integer) As StatisticsChartControl
        Return CType(form.FlowLayoutPanel1.Controls("StatisticsChartControl" & i), StatisticsChartControl)
    End Function

End Module

Public Class StartTests

    <Fact>
    Public Sub MainWindowShowsSevenTitledChartsAndHidesTheOtherThree()
        Dim form As Statistics = MainWindow.Open()
        Dim titles As String() = {App.Resources.ピーク値, App.Resources.ピーク到達時間, App.Resources.t秒後圧力値, App.Resources.突き出し圧力値, App.Resources.積分値, App.Resources.ピーク到達積分値, App.Resources.トリガ間隔}
        For i As Integer = 1 To 7
            Assert.True(Chart(form, i).Visible)
            Assert.Equal(titles(i - 1), Chart(form, i).Chart1.Titles(0).Text)
        Next
        For i As Integer = 8 To 10
            Assert.False(Chart(form, i).Visible)
        Next
        Assert.Equal("ピーク値", Chart(form, 1).Chart1.Titles(0).Text)
        Assert.StartsWith("Version1.0.0", form.ToolStripStatusLabel6.Text)
    End Sub

End Class
