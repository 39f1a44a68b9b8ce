Imports TrendViewerForMVS
Imports System.Reflection

Public Class TrendTests

    <Fact>
    Public Sub TrendOpensALog()
        Dim form As Statistics = MainWindow.Open()
        Dialogs.AnswerNext("/tmp/data/2026_12/Trend_LineA_Press_001_MODULE1_261215.csv")
        GetType(Statistics).GetMethod("トレンドToolStripMenuItem_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
        Dim grid As DataGridView = Chart(form, 1).DataGridViewStatistics
        For Each r As DataGridViewRow In grid.Rows
            Console.WriteLine(String.Join(" | ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue & "")))
        Next
        Assert.Equal(20, Chart(form, 1).Chart1.Series("Series1").Points.Count)
    End Sub

End Class
