''' <summary>
''' A user control that charts up to 24 channel series against shot number, shows per-channel
''' statistics in a grid beside the chart, and opens the waveform file recorded for the shot under
''' the X cursor. Callers hand in the shot-number list, shot-time list and log file name, and fill
''' the grid with one of the TableUpdate methods, whose check boxes switch series on and off. Moving
''' the red X cursor is clamped to the shot range, moves the Y cursor to the selected channel's
''' value and is re-raised as this control's own events. FCursor.Position, CursorPosition and the
''' two log lists all use 1-based shot positions, so position p reads list item p - 1.
''' </summary>
Public Class StatisticsChartControl

#Region "宣言"
    ''' <summary>
    ''' The X-axis cursor installed on ChartArea1 at load; with Interval 1 its Position steps in
    ''' whole shots and is kept in step with CursorPosition.
    ''' </summary>
    Dim FCursor As System.Windows.Forms.DataVisualization.Charting.Cursor
    ''' <summary>
    ''' On/off state per channel, indexed 1 to 24; element 0 is never used.
    ''' </summary>
    Private CHonoff(24) As Boolean
    ''' <summary>
    ''' Parallel to LogDateTime: item i - 1 holds the shot number shown at cursor position i.
    ''' </summary>
    Private LogShotNo As ArrayList
    Private LogDateTime As ArrayList
    Private ChartData As Object
    Public CurrentSeries As Object   '現在のチャンネル
    ''' <summary>
    ''' Shared, so every instance of this control opens waveforms in the same window, which is
    ''' created on first use and then reused.
    ''' </summary>
    Private Shared Wform As WaveForm
    Public Standard As Double    '中央線
    Public Tolerance As Double     '以下以上
    Private ChartIntervalX As Integer   'X軸間隔
    ''' <summary>
    ''' Set by WaveButton_Click: True while waveforms of several modules are being read into one
    ''' window.
    ''' </summary>
    Public addwavemode As Boolean = False
    ''' <summary>
    ''' Module number that WaveFileName writes into the MODULE part of the name in add mode, stepped
    ''' by WaveButton_Click.
    ''' </summary>
    Public wavemodulecount As Integer = 1
    ''' <summary>
    ''' A non-empty name is what enables cursor clamping, marker updates and the forward and
    ''' backward searches.
    ''' </summary>
    Private LogFilename As String

#End Region


#Region "プロパティ"
    '공유 변수 설정(ChartDIalog에서 사용)
    'Shared変数の設定(ChartDIalogから使用する)
    'Shared Variables Set(From ChartDialog)
    Public Property IntervalX() As Integer
        Get
            Return ChartIntervalX
        End Get
        Set(ByVal Value As Integer)
            ChartIntervalX = Value
        End Set
    End Property
#End Region

#Region "メソッド"

    '차트에 뿌려질 data(xy)
    'チャートに乗るデータ（ＸＹ）
    'Chart data (xy)
    Public Sub SetChartData(ByRef Data As Object)
        ' The object is kept as given and is not read anywhere in this control.
        ChartData = Data
    End Sub

    Public Sub SetShotNo(ByRef ShotNo As ArrayList)
        ' The caller's list is kept rather than copied, so later changes to it are seen here.
        LogShotNo = ShotNo
    End Sub

    Public Sub SetDateTime(ByRef DateTime As ArrayList)
        LogDateTime = DateTime
    End Sub

    '起動されるプロシージャ
    Private Sub StatisticsChartControl_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Writes the key code to the console and does nothing else.
        Console.WriteLine(e.KeyCode)
    End Sub


    Private Sub StatisticsChartControl_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        FCursor = New System.Windows.Forms.DataVisualization.Charting.Cursor
        FCursor.LineColor = Color.Red
        ' User enabling and selection let a click place the cursor and a drag select a range; a
        ' plain click is what shows the wave button.
        FCursor.IsUserEnabled = True
        FCursor.IsUserSelectionEnabled = True
        FCursor.Interval = 1
        Chart1.ChartAreas("ChartArea1").CursorX = FCursor
        ' All channels start switched on; element 0 is skipped to match the 1-based channel
        ' numbers.
        For i As Integer = 1 To 24
            CHonoff(i) = True
        Next
    End Sub


    'リサイズのためのプロージャー
    Private Sub StatisticsChartControl_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        ' Sender is late-bound, so width is looked up at run time; under 400 pixels the grid is
        ' hidden and the chart takes the full width.
        If sender.width < 400 Then
            Chart1.Width = sender.width
            DataGridViewStatistics.Visible = False
        Else
            '원도우즈 최대화/최소화 등의 경우 콘트롤의 크기 조정(Dock, Anchor등으로 처리안하는 컨트롤)
            Chart1.Width = sender.width - DataGridViewStatistics.Width
            DataGridViewStatistics.Visible = True
        End If
    End Sub

#Region "統計"

    'データグリッドビューの更新
    'Table data only(data must be pre-sorted)
    Public Sub TableUpdateDBL(ByRef ArrayList() As ArrayList)
        ' The array passed in is read from index 1 to 24, so it needs at least 25 elements, and
        ' every element must hold only Double values or ToArray throws.
        DataGridViewStatistics.Rows.Clear()
        Dim CHAvg As Double
        Dim CHSigma As Double
        For CH As Integer = 1 To 24
            Dim Channel() As Double = ArrayList(CH).ToArray(GetType(System.Double))
            ' Nothing for an Integer is 0, so this is a test for a non-empty channel, and the
            ' ElseIf below catches the empty one.
            If Channel.Length <> Nothing Then
                CHAvg = Channel.Average
                ' Population standard deviation, divided by Count: for values 2 and 4 the average
                ' is 3, the squared deviations sum to 2, 2 / 2 = 1 and the square root gives 1.
                CHSigma = Math.Sqrt((From i As Double In Channel Select (i - CHAvg) ^ 2).Sum() / Channel.Count)
                DataGridViewStatistics.Rows.Add(CHonoff(CH), CH, CHAvg, Channel.Max, Channel.Min, CHSigma)
            ElseIf Channel.Length = Nothing Then
                CHAvg = 0.0
                CHSigma = 0.0
                ' An empty channel gets a shorter row holding only the check state, channel
                ' number, zero average and zero sigma.
                DataGridViewStatistics.Rows.Add(CHonoff(CH), CH, CHAvg, CHSigma)
            End If
            ' Series colors stay empty until the palette is applied, so this must run before the
            ' series color is copied into the channel-number cell of row CH - 1, which needs
            ' series named Series1 to Series24.
            Chart1.ApplyPaletteColors()
            'データグリッドのチャンネルの色
            DataGridViewStatistics.Item(1, CH - 1).Style.BackColor = Chart1.Series("Series" & CH).Color

        Next
    End Sub


    'データグリッドビューの更新
    'Table data only(data must be pre-sorted)
    Public Sub TableUpdateINT(ByRef ArrayList() As ArrayList)
        DataGridViewStatistics.Rows.Clear()
        Dim CHAvg As Double
        Dim CHSigma As Double
        For CH As Integer = 1 To 24
            ' Same as TableUpdateDBL but every element must be an Integer; the average and sigma
            ' are still worked out as Double.
            Dim Channel() As Integer = ArrayList(CH).ToArray(GetType(Integer))
            If Channel.Length <> Nothing Then
                CHAvg = Channel.Average
                CHSigma = Math.Sqrt((From i As Integer In Channel Select (i - CHAvg) ^ 2).Sum() / Channel.Count)
                DataGridViewStatistics.Rows.Add(CHonoff(CH), CH, CHAvg, Channel.Max, Channel.Min, CHSigma)
            ElseIf Channel.Length = Nothing Then
                CHAvg = 0.0
                CHSigma = 0.0
                DataGridViewStatistics.Rows.Add(CHonoff(CH), CH, CHAvg, CHSigma)
            End If
            Chart1.ApplyPaletteColors()
            'データグリッドのチャンネルの色
            DataGridViewStatistics.Item(1, CH - 1).Style.BackColor = Chart1.Series("Series" & CH).Color

        Next
    End Sub

    Public Sub TableUpdate1(ByRef ArrayList1 As ArrayList)
        DataGridViewStatistics.Rows.Clear()
        Dim CHAvg As Double
        Dim CHSigma As Double
        ' Fills one row for channel 1 from a single list, always checked; the list must hold at
        ' least one value because Average throws on an empty sequence.
        Dim Channel() As Double = ArrayList1.ToArray(GetType(System.Double))
        CHAvg = Channel.Average
        CHSigma = Math.Sqrt((From i As Double In Channel Select (i - CHAvg) ^ 2).Sum() / Channel.Count)
        DataGridViewStatistics.Rows.Add(True, 1, CHAvg, Channel.Max, Channel.Min, CHSigma) 'データグリッドの追加
    End Sub

    'データグリッドビューの更新
    'Table data only(data must be pre-sorted)
    Public Sub TableUpdateInteg(ByRef ArrayList() As ArrayList, ByVal Interval As Double)
        DataGridViewStatistics.Rows.Clear()
        Dim CHAvg As Double
        Dim CHSigma As Double
        For CH As Integer = 1 To 24
            ' Rows here are always checked, whatever CHonoff holds, and carry two extra cells
            ' after sigma.
            Dim Channel() As Double = ArrayList(CH).ToArray(GetType(System.Double))
            If Channel.Length <> Nothing Then
                CHAvg = Channel.Average
                CHSigma = Math.Sqrt((From i As Double In Channel Select (i - CHAvg) ^ 2).Sum() / Channel.Count)
                ' The last cell is the sum times the sample interval: values 1, 2 and 3 at
                ' Interval 0.5 give 6 × 0.5 = 3.
                DataGridViewStatistics.Rows.Add(True, CH, CHAvg, Channel.Max, Channel.Min, CHSigma, Channel.Max, Channel.Sum * Interval)
            ElseIf Channel.Length = Nothing Then
                CHAvg = 0.0
                CHSigma = 0.0
                DataGridViewStatistics.Rows.Add(True, CH, CHAvg, CHSigma)
            End If
            Chart1.ApplyPaletteColors()
            'データグリッドのチャンネルの色
            DataGridViewStatistics.Item(1, CH - 1).Style.BackColor = Chart1.Series("Series" & CH).Color

        Next

    End Sub

    Private Sub DataGridViewStatistics_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewStatistics.CellValueChanged

        ' Column 0 is the check box; row r drives the chart series at index r and channel r + 1,
        ' so the series order must match the grid rows.
        If e.ColumnIndex = 0 Then
            If DataGridViewStatistics.Item(e.ColumnIndex, e.RowIndex).Value Then
                Chart1.Series(e.RowIndex).Enabled = True
                CHonoff(e.RowIndex + 1) = True
            Else
                Chart1.Series(e.RowIndex).Enabled = False
                CHonoff(e.RowIndex + 1) = False
            End If
        End If
    End Sub
    Private Sub DataGridViewStatistics_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewStatistics.CurrentCellDirtyStateChanged
        ' Committing a dirty check box at once makes CellValueChanged fire on the click itself
        ' rather than only when the cell loses focus.
        If DataGridViewStatistics.CurrentCellAddress.X = 0 AndAlso DataGridViewStatistics.IsCurrentCellDirty Then
            ' チェックボックスの状態が変更されたCellをコミットするイベント
            DataGridViewStatistics.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

#End Region

    Public Property Filename As String
        Get
            Return LogFilename
        End Get
        Set(ByVal value As String)
            LogFilename = value
        End Set
    End Property

#End Region

#Region "イベント"

    'AxisViewChangedイベントとEventHandlerメソッド
    Public Event AxisViewChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub Chart1_AxisViewChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ViewEventArgs) Handles Chart1.AxisViewChanged
        '自身の対応する軸が変更されたときに、基底クラスのAxisViewChangedを発生
        If e.Axis.Name = "X axis" Then
            ' The chart's ViewEventArgs go out typed as EventArgs, so handlers must cast to read
            ' the axis and view.
            RaiseEvent AxisViewChanged(Me, e)
        End If
    End Sub

    'SelectionRangeChangedイベントとEventHandlerメソッド
    Public Event SelectionRangeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub Chart1_SelectionRangeChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles Chart1.SelectionRangeChanged
        '自身の対応する軸が変更された時に、基底クラスのSelectionRangeChangedを発生
        If e.Axis.Name = "X axis" Then
            RaiseEvent SelectionRangeChanged(Me, e)
        End If
    End Sub
    'SelectionRangeChanginイベントとEventHandlerメソッド
    Public Event SelectionRangeChanging(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub Chart1_SelectionRangeChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles Chart1.SelectionRangeChanging
        '自身の対応する軸が変更されている時に、基底クラスのSelectionRangeChanginを発生
        If e.Axis.Name = "X axis" Then
            RaiseEvent SelectionRangeChanging(Me, e)
        End If
    End Sub

    'CursorPositionChangedイベントとEventHandlerメソッド
    Public Event CursorPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub Chart1_CursorPositionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles Chart1.CursorPositionChanged
        '自身の対応する軸が変更された時に、
        If e.Axis.Name = "X axis" And Filename <> "" Then
            '基底クラスのその他プロシージャを実行して基底クラスのCursorPositionChangedを発生
            If FCursor.SelectionStart = FCursor.SelectionEnd Then
                WaveButton.Visible = True
            Else
                WaveButton.Visible = False
            End If
            ' A position strictly inside 1 to Count - 1 is stored directly; the two bounds are
            ' handled by the clamps below.
            If FCursor.Position > 0 And FCursor.Position < LogShotNo.Count Then
                ChartCursorPosition = FCursor.Position
            End If
            ' Positions below 1 are pulled back to the first shot, and positions past the list end
            ' to the last shot: with 100 shots, 0 becomes 1 and 120 becomes 100.
            If FCursor.Position <= 0 Then
                FCursor.Position = 1
                CursorPosition = 1
            End If
            If FCursor.Position >= LogShotNo.Count Then
                FCursor.Position = LogShotNo.Count
                CursorPosition = LogShotNo.Count
            End If

            ' In add mode the cursor is capped again at the shared shot-log count, which can be
            ' below the list length.
            If FCursor.Position >= Statistics.shotlogcount And Statistics.addmode = True Then
                FCursor.Position = Statistics.shotlogcount
                CursorPosition = Statistics.shotlogcount
            End If
            ' The marker is moved before the event is raised so listeners see the Y cursor already
            ' on the new value.
            MarkerUpdate()
            RaiseEvent CursorPositionChanged(Me, e)
        End If
    End Sub

#End Region

#Region "プロパティ"

    'IO*******************************************************************
    Public ReadOnly Property Value() As Double()
        Get
            For CH As Integer = 1 To 24
                ' And binds tighter than OrElse, so the loop stops at the first series with no
                ' points, or, in add mode only, the first with more points than the shot-log
                ' count; channels after that keep their earlier values.
                If Chart1.Series("Series" & CH).Points.Count = Nothing OrElse Chart1.Series("Series" & CH).Points.Count > Statistics.shotlogcount And Statistics.addmode = True Then
                    Exit For
                ElseIf ChartValue(CH) = Nothing And ChartValue(CH) <> Nothing Then
                    ChartValue(CH) = Nothing
                Else
                    ' The 1-based cursor position selects point CursorPosition - 1 of each series.
                    ChartValue(CH) = Chart1.Series("Series" & CH).Points.Item(CursorPosition - 1).YValues(0)
                End If
            Next
            ' The field itself is returned, with element 0 unused and channels 1 to 24 in elements
            ' 1 to 24.
            Return ChartValue
        End Get
    End Property


    ''' <summary>
    ''' Cache filled by the Value property, indexed by channel number.
    ''' </summary>
    Private ChartValue(24) As Double
    ''' <summary>
    ''' Backing store for CursorPosition, a 1-based shot position.
    ''' </summary>
    Private ChartCursorPosition As Integer

    'カーソルの位置
    'IO*******************************************************************

    Public Property CursorPosition() As Integer
        Get
            Return ChartCursorPosition
        End Get
        Set(ByVal Value As Integer)
            If Filename <> "" Then
                ' With a file loaded, values inside 1 to Count - 1 are taken as they are; a value
                ' of exactly 0 matches no branch and leaves the old position in place.
                If Value > 0 And Value < LogShotNo.Count Then
                    ChartCursorPosition = Value
                ElseIf Value < 0 Then
                    ' Negative values go to the first shot.
                    ChartCursorPosition = 1
                    If FCursor.Position >= Statistics.shotlogcount And Statistics.addmode = True Then
                        FCursor.Position = Statistics.shotlogcount
                    End If
                ElseIf Value >= LogShotNo.Count Then
                    ' Values at or past the end go to the last shot.
                    ChartCursorPosition = LogShotNo.Count
                End If
                ' The chart cursor is moved to match, so setting this property moves the red line
                ' without raising CursorPositionChanged.
                FCursor.Position = ChartCursorPosition
            Else
                ' With no file loaded the position is reset to 1 so MarkerUpdate never reads point
                ' -1.
                ChartCursorPosition = 1
            End If
            MarkerUpdate()

        End Set
    End Property

    Private Sub MarkerUpdate()
        If Filename <> "" And CurrentSeries IsNot Nothing Then
            ' The horizontal cursor is placed on the selected channel's value at the current shot.
            ' This needs CursorPosition to be 1 or more.
            Chart1.ChartAreas(0).CursorY.Position = CurrentSeries.Points(CursorPosition - 1).YValues(0)
        End If
    End Sub
#End Region

#Region "メソッド"

    '他の波形表示に使われるプロシージャ sub
    Public Sub WaveButton_Click() Handles WaveButton.Click

        ' Module counting restarts at 1 on every click, because WaveFileName reads this field to
        ' build the MODULE part of the name.
        wavemodulecount = 1
        ' Several modules in add mode: one file per module is read into the same window, module 1
        ' starting a fresh plot and later modules added to it.
        If Statistics.addmode = True And Statistics.modulecount <> 1 Then
            addwavemode = True
            Do While wavemodulecount <= Statistics.modulecount
                If Wform Is Nothing Then
                    Wform = New WaveForm()
                End If
                Wform.Show()
                ' The wave file's time can differ from the logged shot time, so times from 10
                ' seconds before to 50 seconds after are tried and the first file that exists is
                ' used.
                For add As Integer = -10 To 50
                    Dim wavefilename As String = Me.WaveFileName(LogFilename, FCursor.Position, add)
                    If System.IO.File.Exists(wavefilename) Then
                        ' A name containing MODULE1 replaces what the window shows; other modules
                        ' are added onto it.
                        If wavefilename Like "*MODULE1*" Then
                            Wform.ReadWaveForm(wavefilename)
                            Exit For
                        Else
                            Wform.AddReadWaveForm(wavefilename)
                            Exit For
                        End If
                    Else
                        ' After the last offset with no file found, a message is shown and the
                        ' whole click ends, so later modules are not tried.
                        If add = 50 Then
                            MsgBox(My.Resources.String10)
                            Exit Sub
                        Else
                            Continue For
                        End If
                    End If
                Next
                ' Moves to the next module; the loop stops after module number
                ' Statistics.modulecount.
                wavemodulecount += 1
            Loop
        Else
            addwavemode = False
            wavemodulecount = 1
            ' Single-file mode needs the shot list to be set, since WaveFileName reads it.
            If LogShotNo IsNot Nothing Then
                If Wform Is Nothing Then
                    Wform = New WaveForm()
                End If
                Wform.Show()
                For add As Integer = -10 To 50
                    Dim wavefilename As String = Me.WaveFileName(LogFilename, FCursor.Position, add)
                    If System.IO.File.Exists(wavefilename) Then
                        Wform.ReadWaveForm(wavefilename)
                        Exit For
                    Else
                        If add = 50 Then
                            MsgBox(My.Resources.String10)
                            Exit Sub
                        Else
                            Continue For
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    '終了秒数に따라 읽어올 파일명 작성 function
    Public Function WaveFileName(ByVal Logfilename As String, ByVal id As Integer, ByVal AddSeconds As Integer) As String
        ' Splits the log name on underscores and keeps parts 1 to Length - 4 as the body, dropping
        ' the first part and the last three: for a_B_C_d_e_f the body is B_C.
        Dim LogFileBody As String = System.IO.Path.GetFileNameWithoutExtension(Logfilename)
        Dim SplitLogFilename As Array = LogFileBody.Split("_"c)
        '実績ログ名結合
        Dim LogFilenameBody As String = ""
        For i As Integer = 1 To SplitLogFilename.Length - 4
            If LogFilenameBody = "" Then
                LogFilenameBody = SplitLogFilename.GetValue(i)
            Else
                LogFilenameBody = LogFilenameBody & "_" & SplitLogFilename.GetValue(i)
            End If
        Next
        ' id is the 1-based cursor position, so item id - 1 supplies the shot number and time.
        Dim ShotNumber As Integer = LogShotNo.Item(id - 1)
        Dim ShotTime As Date = LogDateTime.Item(id - 1)
        Dim WaveNewFilename As String = "参照ファイル名"
        Dim WaveFileDir As String = String.Format("{0:yyyy_MM}", ShotTime)
        Dim WaveFileNewDir As String = String.Format("{0:yyyy_MM_dd}", ShotTime)
        Dim WaveDateTime As String = String.Format("{0:yyyyMMdd}", ShotTime)
        ' Only the time of day is shifted by AddSeconds; the date part comes from the unshifted
        ' shot time.
        Dim WaveOnlyTime As String = String.Format("{0:HHmmss}", ShotTime.AddSeconds(AddSeconds))

        If Not Statistics.addmode Then
            ' Normal mode keeps the last two parts of the log name: a_B_C_d_e_f gives
            ' all_B_C_Shot{number}_{date}_{time}_e_f.csv.
            WaveNewFilename = "all_" & LogFilenameBody & "_Shot" & ShotNumber & "_" & WaveDateTime & "_" & WaveOnlyTime & "_" & SplitLogFilename(SplitLogFilename.Length - 2) & "_" & SplitLogFilename(SplitLogFilename.Length - 1) & ".csv"
        ElseIf Statistics.addmode Then
            ' Add mode puts MODULE plus the current module count in place of the second-to-last
            ' part and keeps only the last.
            WaveNewFilename = "all_" & LogFilenameBody & "_Shot" & ShotNumber & "_" & WaveDateTime & "_" & WaveOnlyTime & "_MODULE" & wavemodulecount & "_" & SplitLogFilename(SplitLogFilename.Length - 1) & ".csv"
        End If
        ' The file name is swapped by a case-sensitive text replace of body.csv, and the returned
        ' path then turns the year_month folder segment into a year_month_day one.
        Logfilename = Logfilename.Replace(LogFileBody & ".csv", WaveNewFilename)
        '파형붙임후 파일명바뀜
        Return System.IO.Path.GetDirectoryName(Logfilename).Replace(WaveFileDir, WaveFileNewDir) & "\" & System.IO.Path.GetFileName(Logfilename)
    End Function

    Public Function WaveFileName2(ByVal Logfilename As String, ByVal id As Integer) As String
        Dim WaveFile As String
        Dim SplitLogFilename As Array = System.IO.Path.GetFileNameWithoutExtension(Logfilename).Split("_"c)
        ' Here the body is parts 1 to Length - 2, dropping only the first and last parts of the
        ' name.
        Dim LogFilenameBody As String = SplitLogFilename(1)
        For i As Integer = 2 To SplitLogFilename.Length - 2
            LogFilenameBody = LogFilenameBody & "_" & SplitLogFilename(i)
        Next
        ' Characters 7 and 8 of the last part are appended to the log folder to give the search
        ' root, so that part needs at least 8 characters.
        Dim LogFileExtension As String = SplitLogFilename(SplitLogFilename.Length - 1)
        Dim ShotNumber As Integer = LogShotNo.Item(id - 1)
        Dim ShotTime As Date = LogDateTime.Item(id - 1)
        ' Searches that root and all its subfolders for the shot's file ending in p.csv;
        ' Directory.GetFiles throws if the root does not exist.
        Dim WaveFiles() As String = System.IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(Logfilename) & "_" & LogFileExtension.Substring(6, 2), "all_" & LogFilenameBody & "_Shot" & ShotNumber.ToString.Trim & "_*p.csv", System.IO.SearchOption.AllDirectories)
        ' The first match is returned, or the resource string when nothing matches.
        If WaveFiles.Count > 0 Then
            WaveFile = WaveFiles(0)
        Else
            WaveFile = My.Resources.String11
        End If
        Return WaveFile
    End Function

    Private Sub 座標軸設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 座標軸設定ToolStripMenuItem.Click
        ' Opened modally with this control as owner; the dialog works through the IntervalX
        ' property.
        Dim ChartDialog As New StatisticsChartControlDialog
        ChartDialog.ShowDialog(Me)
    End Sub

    Private Sub DataGridViewStatistics_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridViewStatistics.RowHeaderMouseClick
        ' Only rows below 8 per module can be selected: with 2 modules, rows 0 to 15.
        If e.RowIndex < Statistics.modulecount * 8 Then
            CurrentSeries = Chart1.Series("Series" & (e.RowIndex + 1).ToString)
            ' The row's Sigma and Avg cells become the tolerance and centre line used by the
            ' marker and the value searches.
            Tolerance = CDbl(DataGridViewStatistics.Rows(e.RowIndex).Cells("Sigma").Value)
            Standard = CDbl(DataGridViewStatistics.Rows(e.RowIndex).Cells("Avg").Value)
            MarkerUpdate()
        End If
    End Sub

    ' Mono raises no RowHeaderMouseClick for a click on a row header, only the grid's MouseClick.
    Private Sub DataGridViewStatistics_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewStatistics.MouseClick
        Dim Hit As DataGridView.HitTestInfo = DataGridViewStatistics.HitTest(e.X, e.Y)
        ' Column index -1 is passed because a row-header hit has no cell column.
        If Hit.Type = DataGridViewHitTestType.RowHeader Then DataGridViewStatistics_RowHeaderMouseClick(sender, New DataGridViewCellMouseEventArgs(-1, Hit.RowIndex, e.X, e.Y, e))
    End Sub

    ' Mono raises no CurrentCellDirtyStateChanged for a check box cell, so the on/off click is committed here.
    Private Sub DataGridViewStatistics_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewStatistics.CellContentClick
        ' Column 0 is the on/off check box; committing it fires CellValueChanged, which switches
        ' the series.
        If e.ColumnIndex = 0 Then DataGridViewStatistics.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    '上下限に含まれていたとき
    Public Sub NextValue(ByVal Value As Double, ByVal Value2 As Double)
        Dim YValue As Double
        If Filename <> "" And CurrentSeries IsNot Nothing Then
            ' FCursor.Position is 1-based, so as a point index it already names the shot after the
            ' cursor; the scan runs to the last point.
            For pointIndex As Integer = FCursor.Position To LogShotNo.Count - 1
                YValue = CurrentSeries.points(pointIndex).yvalues(0)
                ' Stops at the first value farther than Value2 from Value: with Value 10 and
                ' Value2 2, a point of 13 stops the scan and a point of 11 does not.
                If Math.Abs(YValue - Value) > Value2 Then
                    ' Point index k is shot position k + 1; if no point qualifies the cursor stays
                    ' where it was.
                    CursorPosition = pointIndex + 1
                    ' Raised here because setting CursorPosition raises no event of its own; the
                    ' argument is Nothing.
                    RaiseEvent CursorPositionChanged(Me, Nothing)
                    Exit For
                Else
                    Console.WriteLine(YValue)
                End If
            Next
        End If
    End Sub

    Public Sub PreviousValue(ByVal Value As Double, ByVal Value2 As Double)
        Dim YValue As Double
        If Filename <> "" And CurrentSeries IsNot Nothing Then
            ' Position - 2 is the point index of the shot just before the cursor, and the scan
            ' runs back to the first point.
            For pointIndex As Integer = CInt(FCursor.Position - 2) To 0 Step -1
                YValue = CurrentSeries.points(pointIndex).yvalues(0)
                If Math.Abs(YValue - Value) > Value2 Then
                    CursorPosition = pointIndex + 1
                    RaiseEvent CursorPositionChanged(Me, Nothing)
                    Exit For
                Else
                    Console.WriteLine(YValue)
                End If
            Next
        End If
    End Sub

#End Region

End Class
