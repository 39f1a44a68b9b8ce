<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Statistics
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Statistics))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.StatisticsChartControl1 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl2 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl3 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl4 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl5 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl6 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl7 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl8 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl9 = New TrendViewerForMVS.StatisticsChartControl
        Me.StatisticsChartControl10 = New TrendViewerForMVS.StatisticsChartControl
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.画面切替ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.計測ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.統計ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.列表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.列表示ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.トレンドToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.波形ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.印刷ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdditionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.日本語ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.中文ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.中文ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl1)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl2)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl3)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl4)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl5)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl6)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl7)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl8)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl9)
        Me.FlowLayoutPanel1.Controls.Add(Me.StatisticsChartControl10)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'StatisticsChartControl1
        '
        Me.StatisticsChartControl1.CursorPosition = 1
        Me.StatisticsChartControl1.Filename = Nothing
        Me.StatisticsChartControl1.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl1, "StatisticsChartControl1")
        Me.StatisticsChartControl1.Name = "StatisticsChartControl1"
        '
        'StatisticsChartControl2
        '
        Me.StatisticsChartControl2.CursorPosition = 1
        Me.StatisticsChartControl2.Filename = Nothing
        Me.StatisticsChartControl2.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl2, "StatisticsChartControl2")
        Me.StatisticsChartControl2.Name = "StatisticsChartControl2"
        '
        'StatisticsChartControl3
        '
        Me.StatisticsChartControl3.CursorPosition = 1
        Me.StatisticsChartControl3.Filename = Nothing
        Me.StatisticsChartControl3.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl3, "StatisticsChartControl3")
        Me.StatisticsChartControl3.Name = "StatisticsChartControl3"
        '
        'StatisticsChartControl4
        '
        Me.StatisticsChartControl4.CursorPosition = 1
        Me.StatisticsChartControl4.Filename = Nothing
        Me.StatisticsChartControl4.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl4, "StatisticsChartControl4")
        Me.StatisticsChartControl4.Name = "StatisticsChartControl4"
        '
        'StatisticsChartControl5
        '
        Me.StatisticsChartControl5.CursorPosition = 1
        Me.StatisticsChartControl5.Filename = Nothing
        Me.StatisticsChartControl5.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl5, "StatisticsChartControl5")
        Me.StatisticsChartControl5.Name = "StatisticsChartControl5"
        '
        'StatisticsChartControl6
        '
        Me.StatisticsChartControl6.CursorPosition = 1
        Me.StatisticsChartControl6.Filename = Nothing
        Me.StatisticsChartControl6.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl6, "StatisticsChartControl6")
        Me.StatisticsChartControl6.Name = "StatisticsChartControl6"
        '
        'StatisticsChartControl7
        '
        Me.StatisticsChartControl7.CursorPosition = 1
        Me.StatisticsChartControl7.Filename = Nothing
        Me.StatisticsChartControl7.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl7, "StatisticsChartControl7")
        Me.StatisticsChartControl7.Name = "StatisticsChartControl7"
        '
        'StatisticsChartControl8
        '
        Me.StatisticsChartControl8.CursorPosition = 1
        Me.StatisticsChartControl8.Filename = Nothing
        Me.StatisticsChartControl8.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl8, "StatisticsChartControl8")
        Me.StatisticsChartControl8.Name = "StatisticsChartControl8"
        '
        'StatisticsChartControl9
        '
        Me.StatisticsChartControl9.CursorPosition = 1
        Me.StatisticsChartControl9.Filename = Nothing
        Me.StatisticsChartControl9.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl9, "StatisticsChartControl9")
        Me.StatisticsChartControl9.Name = "StatisticsChartControl9"
        '
        'StatisticsChartControl10
        '
        Me.StatisticsChartControl10.CursorPosition = 1
        Me.StatisticsChartControl10.Filename = Nothing
        Me.StatisticsChartControl10.IntervalX = 0
        resources.ApplyResources(Me.StatisticsChartControl10, "StatisticsChartControl10")
        Me.StatisticsChartControl10.Name = "StatisticsChartControl10"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.画面切替ToolStripMenuItem, Me.ファイルToolStripMenuItem, Me.LanguageToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        '画面切替ToolStripMenuItem
        '
        Me.画面切替ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.計測ToolStripMenuItem, Me.統計ToolStripMenuItem, Me.列表示ToolStripMenuItem, Me.列表示ToolStripMenuItem1, Me.設定ToolStripMenuItem})
        Me.画面切替ToolStripMenuItem.Name = "画面切替ToolStripMenuItem"
        resources.ApplyResources(Me.画面切替ToolStripMenuItem, "画面切替ToolStripMenuItem")
        '
        '計測ToolStripMenuItem
        '
        Me.計測ToolStripMenuItem.Name = "計測ToolStripMenuItem"
        resources.ApplyResources(Me.計測ToolStripMenuItem, "計測ToolStripMenuItem")
        '
        '統計ToolStripMenuItem
        '
        Me.統計ToolStripMenuItem.Name = "統計ToolStripMenuItem"
        resources.ApplyResources(Me.統計ToolStripMenuItem, "統計ToolStripMenuItem")
        '
        '列表示ToolStripMenuItem
        '
        Me.列表示ToolStripMenuItem.Name = "列表示ToolStripMenuItem"
        resources.ApplyResources(Me.列表示ToolStripMenuItem, "列表示ToolStripMenuItem")
        '
        '列表示ToolStripMenuItem1
        '
        Me.列表示ToolStripMenuItem1.Name = "列表示ToolStripMenuItem1"
        resources.ApplyResources(Me.列表示ToolStripMenuItem1, "列表示ToolStripMenuItem1")
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        resources.ApplyResources(Me.設定ToolStripMenuItem, "設定ToolStripMenuItem")
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.トレンドToolStripMenuItem, Me.波形ToolStripMenuItem, Me.印刷ToolStripMenuItem, Me.AdditionToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        resources.ApplyResources(Me.ファイルToolStripMenuItem, "ファイルToolStripMenuItem")
        '
        'トレンドToolStripMenuItem
        '
        Me.トレンドToolStripMenuItem.Name = "トレンドToolStripMenuItem"
        resources.ApplyResources(Me.トレンドToolStripMenuItem, "トレンドToolStripMenuItem")
        '
        '波形ToolStripMenuItem
        '
        Me.波形ToolStripMenuItem.Name = "波形ToolStripMenuItem"
        resources.ApplyResources(Me.波形ToolStripMenuItem, "波形ToolStripMenuItem")
        '
        '印刷ToolStripMenuItem
        '
        Me.印刷ToolStripMenuItem.Name = "印刷ToolStripMenuItem"
        resources.ApplyResources(Me.印刷ToolStripMenuItem, "印刷ToolStripMenuItem")
        '
        'AdditionToolStripMenuItem
        '
        Me.AdditionToolStripMenuItem.Name = "AdditionToolStripMenuItem"
        resources.ApplyResources(Me.AdditionToolStripMenuItem, "AdditionToolStripMenuItem")
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.日本語ToolStripMenuItem, Me.中文ToolStripMenuItem, Me.中文ToolStripMenuItem1})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        resources.ApplyResources(Me.LanguageToolStripMenuItem, "LanguageToolStripMenuItem")
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        '
        '日本語ToolStripMenuItem
        '
        Me.日本語ToolStripMenuItem.Name = "日本語ToolStripMenuItem"
        resources.ApplyResources(Me.日本語ToolStripMenuItem, "日本語ToolStripMenuItem")
        '
        '中文ToolStripMenuItem
        '
        Me.中文ToolStripMenuItem.Name = "中文ToolStripMenuItem"
        resources.ApplyResources(Me.中文ToolStripMenuItem, "中文ToolStripMenuItem")
        '
        '中文ToolStripMenuItem1
        '
        Me.中文ToolStripMenuItem1.Name = "中文ToolStripMenuItem1"
        resources.ApplyResources(Me.中文ToolStripMenuItem1, "中文ToolStripMenuItem1")
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel6})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        resources.ApplyResources(Me.ToolStripStatusLabel3, "ToolStripStatusLabel3")
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        resources.ApplyResources(Me.ToolStripStatusLabel5, "ToolStripStatusLabel5")
        Me.ToolStripStatusLabel5.Spring = True
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        resources.ApplyResources(Me.ToolStripStatusLabel6, "ToolStripStatusLabel6")
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'Statistics
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Statistics"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents StatisticsChartControl1 As StatisticsChartControl
    Friend WithEvents StatisticsChartControl2 As StatisticsChartControl
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 画面切替ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 計測ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 統計ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatisticsChartControl3 As StatisticsChartControl
    Friend WithEvents StatisticsChartControl4 As StatisticsChartControl
    Friend WithEvents StatisticsChartControl5 As StatisticsChartControl
    Friend WithEvents StatisticsChartControl6 As StatisticsChartControl
    Friend WithEvents StatisticsChartControl7 As StatisticsChartControl
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents トレンドToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 波形ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents 列表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 列表示ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 印刷ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 日本語ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 中文ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 中文ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatisticsChartControl8 As StatisticsChartControl
    Friend WithEvents StatisticsChartControl9 As StatisticsChartControl
    Friend WithEvents StatisticsChartControl10 As StatisticsChartControl
    Friend WithEvents AdditionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

End Class
