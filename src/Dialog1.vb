''' <summary>
''' Settings dialog: one check box per chart of the owner's FlowLayoutPanel1, labelled with the
''' chart's title and checked while the chart is shown. OK shows or hides the charts; Cancel
''' changes nothing. The caller lays the charts out afterwards.
''' </summary>
Public Class Dialog1

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        For i As Integer = 1 To 10
            Chart(i).Visible = CType(Me.Controls("CheckBox" & i), CheckBox).Checked
        Next
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For i As Integer = 1 To 10
            With CType(Me.Controls("CheckBox" & i), CheckBox)
                .Text = Chart(i).Chart1.Titles(0).Text
                .Checked = Chart(i).Visible
            End With
        Next
    End Sub

    Private Function Chart(ByVal i As Integer) As StatisticsChartControl
        Return CType(CType(Me.Owner, Statistics).FlowLayoutPanel1.Controls("StatisticsChartControl" & i), StatisticsChartControl)
    End Function

End Class
