' Reads comma-separated shot log files and plots ten per-shot quantities on ten chart controls. A
' menu command opens one file and resets the per-channel ArrayList fields. ReadSr then parses each
' 110-field data line into those lists and hands them to the controls, and ChartUpdate appends the
' points added since the last draw. A timer repeats ReadSr and ChartUpdate to follow a growing
' file; LineCount, LineUpdateCount and ChartCount record how far parsing and drawing have got. In
' addition mode, files whose names differ only in the MODULE1/2/3 tag are merged, with modules 1,
' 2 and 3 stored at channel indices 1-8, 9-16 and 17-24, and cursor or scroll changes on one chart
' are copied to the others.
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System
Imports Microsoft.VisualBasic
Imports System.Collections


Public Class Statistics
    ''' <summary>
    ''' Stream over the file ReadSr reads. Callers open it before calling ReadSr, and ReadSr closes
    ''' it and opens its own on FileName.
    ''' </summary>
    Dim fs As FileStream
    ''' <summary>
    ''' fs1 to fs3 and sr1 to sr3 hold one stream and reader per module file while
    ''' AddMeasureDatelineRead reads the module files line by line in step.
    ''' </summary>
    Dim fs1 As FileStream
    Dim fs2 As FileStream
    Dim fs3 As FileStream
    Dim sr As StreamReader
    Dim sr1 As StreamReader
    Dim sr2 As StreamReader
    Dim sr3 As StreamReader

    ''' <summary>
    ''' Number of file lines already handled, header lines included. ReadSr and
    ''' AddMeasureDatelineRead discard lines before this index and parse only from here on, so a
    ''' timer reread picks up only appended lines.
    ''' </summary>
    Dim LineCount As Integer = 0
    ''' <summary>
    ''' Value of LineCount at the last ChartUpdate. ChartUpdate draws only when LineCount has grown
    ''' past it.
    ''' </summary>
    Dim LineUpdateCount As Integer = 0
    ''' <summary>
    ''' Number of points already plotted per series. ChartUpdate appends from this index, and
    ''' callers reset it to 0 before a full redraw.
    ''' </summary>
    Dim ChartCount As Integer = 0
    ''' <summary>
    ''' Path being read. An empty value means no file: ReadSr and the cursor buttons return at once,
    ''' and the timer does nothing. The parse routines clear it when the user declines the date
    ''' question, and ChartUpdate clears it when a file yields too few shots.
    ''' </summary>
    Dim FileName As String = ""
    Dim FileName1 As String = ""
    Dim FileName2 As String = ""
    Dim FileName3 As String = ""

    ''' <summary>
    ''' Kept as a field because AdditionToolStripMenuItem_Click takes its last chosen FileName as
    ''' the MODULE1 path.
    ''' </summary>
    Dim ofd As New OpenFileDialog()
    ''' <summary>
    ''' DateTime gets field 0 and ShotNo gets field 3 of each parsed line. DataLineRead also adds
    ''' field 1 to Interval. All charts share these lists for the shot axis and the status bar.
    ''' </summary>
    Dim DateTime As ArrayList
    Dim ShotNo As ArrayList
    Dim Interval As ArrayList
    ''' <summary>
    ''' Each array has 25 lists, indices 0 to 24. Index n holds channel n, and index 0 is never
    ''' filled because the field offsets map to 1-24. These six arrays take fields 14-61 in blocks
    ''' of eight.
    ''' </summary>
    Dim PkPrs() As ArrayList = New ArrayList(24) {}
    Dim PkTime() As ArrayList = New ArrayList(24) {}
    Dim TsecDat() As ArrayList = New ArrayList(24) {}
    Dim EjctDat() As ArrayList = New ArrayList(24) {}
    Dim IntegDat() As ArrayList = New ArrayList(24) {}
    Dim IntegPkDat() As ArrayList = New ArrayList(24) {}


    ''' <summary>
    ''' Same channel layout as above, filled from fields 86-109 in three blocks of eight.
    ''' </summary>
    Dim Avrg() As ArrayList = New ArrayList(24) {}
    Dim AvrgAtSection() As ArrayList = New ArrayList(24) {}
    Dim IntegAtSection() As ArrayList = New ArrayList(24) {}

    ''' <summary>
    ''' Chart that the arrow keys and Button1-4 act on. It is replaced by whichever chart last
    ''' raised a cursor or view change.
    ''' </summary>
    Public LastSelection As StatisticsChartControl

    ''' <summary>
    ''' Charts per row (1 or 2) used by StatisticsForm_Resize.
    ''' </summary>
    Dim FormColumns As Integer = 2
    ''' <summary>
    ''' Smallest chart height, in pixels, that StatisticsForm_Resize accepts before it reduces the
    ''' row count.
    ''' </summary>
    Dim MinimumHeight As Integer = 100
    ''' <summary>
    ''' When set, Button1 and Button2 copy the moved cursor to all ten charts.
    ''' </summary>
    Dim CursorsLinked As Boolean = True
    ''' <summary>
    ''' HourCount and LastMinute rebuild full timestamps from minutes:seconds fields. HourCount
    ''' rises each time the minutes value drops below the previous line's.
    ''' </summary>
    Dim HourCount As Integer = 0
    Dim LastMinute As Integer = 0
    ''' <summary>
    ''' Lets the date question appear once per file. After the user answers Yes, later undated rows
    ''' are converted without asking.
    ''' </summary>
    Dim msgboxvisible As Boolean = True

    ''' <summary>
    ''' Folder under local application data that holds the one-line culture ini file.
    ''' </summary>
    Dim inipath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) _
     + "\Sydazo\TrendViewerForMVS"
    Dim inifile As String = inipath + "\TrendViewerForMVS.ini"

    ''' <summary>
    ''' Set by the addition command. It makes ReadSr route lines to the merging parsers and makes
    ''' the timer reread every module file.
    ''' </summary>
    Public addmode As Boolean = False
    ''' <summary>
    ''' Highest module number loaded (1 to 3). Charts plot channels 1 to modulecount*8, and
    ''' AddDataLineRead uses it for the channel offset.
    ''' </summary>
    Public modulecount As Integer = 1
    ''' <summary>
    ''' Largest shot count seen so far across the merged modules and Interval, kept by
    ''' AddDataLineArrange.
    ''' </summary>
    Public shotlogcount As Integer = 0
    ''' <summary>
    ''' shotcount and shotmaxcount are working values of AddDataLineArrange: per-channel count, and
    ''' the maximum over the current module's channels.
    ''' </summary>
    Dim shotcount As Integer
    Dim shotmaxcount As Integer
    ''' <summary>
    ''' MODULE1 path from which the other module paths are built by replacing that tag.
    ''' </summary>
    Dim Module1FileName As String
    Private replacemodulenumber As Integer = 2
    ''' <summary>
    ''' Module number that AddDataLineMeasureRead uses to pick the channel offset.
    ''' AddMeasureDatelineRead sets it before each line.
    ''' </summary>
    Private MeasureModuleNumber As Integer = 1

    ''' <summary>
    ''' Left and Right move the cursor of LastSelection; Down and Up call its PreviousValue and
    ''' NextValue. SuppressKeyPress stops the focused control from also handling the arrow key.
    ''' </summary>
    Private Sub Statistics_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Console.Write(e.KeyValue)
        Select Case e.KeyCode
            Case Keys.Left
                Button1_Click(LastSelection, e)
                e.SuppressKeyPress = True
            Case Keys.Right
                Button2_Click(LastSelection, e)
                e.SuppressKeyPress = True
            Case Keys.Down
                Button3_Click(LastSelection, e)
                e.SuppressKeyPress = True
            Case Keys.Up
                Button4_Click(LastSelection, e)
                e.SuppressKeyPress = True
        End Select
    End Sub


    Private Sub Statistics_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The interval chart's table hides its first two columns.
        StatisticsChartControl7.DataGridViewStatistics.Columns(0).Visible = False
        StatisticsChartControl7.DataGridViewStatistics.Columns(1).Visible = False
        StatisticsChartControl1.Chart1.Titles(0).Text = My.Resources.ピーク値
        StatisticsChartControl2.Chart1.Titles(0).Text = My.Resources.ピーク到達時間
        StatisticsChartControl3.Chart1.Titles(0).Text = My.Resources.t秒後圧力値
        StatisticsChartControl4.Chart1.Titles(0).Text = My.Resources.突き出し圧力値
        StatisticsChartControl5.Chart1.Titles(0).Text = My.Resources.積分値
        StatisticsChartControl6.Chart1.Titles(0).Text = My.Resources.ピーク到達積分値
        StatisticsChartControl7.Chart1.Titles(0).Text = My.Resources.トリガ間隔
        StatisticsChartControl8.Chart1.Titles(0).Text = My.Resources.平均値
        StatisticsChartControl9.Chart1.Titles(0).Text = My.Resources.区間平均値
        StatisticsChartControl10.Chart1.Titles(0).Text = My.Resources.区間積分値
        Me.Text = My.Resources.MMS統計データ


        ' Gives the arrow keys a target before the user has touched any chart.
        LastSelection = StatisticsChartControl1

        Dim vi As FileVersionInfo = FileVersionInfo.GetVersionInfo _
      (System.Reflection.Assembly.GetExecutingAssembly().Location)
        ToolStripStatusLabel6.Text = "Version" & vi.ProductVersion.ToString

        ' Charts 8-10 start hidden. StatisticsForm_Resize counts only visible charts when it
        ' computes rows.
        For i As Integer = 8 To 10
            Me.FlowLayoutPanel1.Controls("StatisticsChartControl" & i).Visible = False
        Next i

        Me.Size = New Size(1000, 680)


        ' Layout runs once with one column and then with two. The first pass sets a flow break on
        ' every chart, and the second pass clears the breaks on odd visible positions. The loop
        ' leaves FormColumns at 3, so it is set back to 2.
        For FormColumns = 1 To 2
            StatisticsForm_Resize()
        Next
        FormColumns = 2


    End Sub

    Private Sub 設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定ToolStripMenuItem.Click
        Dim exForm As New Dialog1()
        exForm.ShowDialog(Me)
        ' Layout is recomputed after the modal dialog closes.
        StatisticsForm_Resize()
    End Sub

    Private Sub 列表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列表示ToolStripMenuItem.Click
        FormColumns = 1
        StatisticsForm_Resize()
    End Sub

    Private Sub 列表示ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列表示ToolStripMenuItem1.Click
        FormColumns = 2
        StatisticsForm_Resize()
    End Sub

    ''' <summary>
    ''' Counts visible charts, sets flow breaks so that FormColumns charts share a row, and then
    ''' gives all ten charts a common size. In two-column mode a break follows every second visible
    ''' chart. For example, visible charts 1-7 give breaks after the 2nd, 4th and 6th, so three full
    ''' rows.
    ''' </summary>
    Private Sub StatisticsForm_Resize()
        Dim FormWidth As Integer = FlowLayoutPanel1.Width
        Dim FormHeight As Integer = FlowLayoutPanel1.Height
        Dim ChartRowsCount As Integer = 0
        Dim ChartColumnsCount As Integer = 0

        Select Case FormColumns

            Case 1
                For i As Integer = 1 To 10
                    Dim ch As StatisticsChartControl = Me.FlowLayoutPanel1.Controls("StatisticsChartControl" & i)
                    ' One column: every chart ends its own row, so each visible chart adds one
                    ' row.
                    FlowLayoutPanel1.SetFlowBreak(ch, True)

                    If ch.Visible Then
                        ChartRowsCount = ChartRowsCount + 1
                        ChartColumnsCount = ChartColumnsCount + 1
                    End If
                Next i

            Case 2
                For i As Integer = 1 To 10
                    Dim ch As StatisticsChartControl = Me.FlowLayoutPanel1.Controls("StatisticsChartControl" & i)

                    If ch.Visible Then
                        ChartColumnsCount = ChartColumnsCount + 1

                        ' ChartColumnsCount counts visible charts seen so far. An even count
                        ' closes a row and forces a break; an odd count keeps the next chart on
                        ' the same line.
                        If ChartColumnsCount Mod 2 = 0 And ChartColumnsCount > 0 Then
                            ChartRowsCount = ChartRowsCount + 1
                            FlowLayoutPanel1.SetFlowBreak(ch, True)
                        Else
                            FlowLayoutPanel1.SetFlowBreak(ch, False)
                        End If
                    End If
                Next i

        End Select

        ' A single visible chart in two columns completes no row but still needs one.
        If ChartRowsCount = 0 Then
            ChartRowsCount = 1
        End If


        ' Adds a row for a leftover chart. For example, 7 visible charts in two columns give 3
        ' full rows, which hold 6, so 4 rows are used; 3 charts give 1 full row and use 2. In one
        ' column the chart count equals the row count, so nothing is added.
        If ChartColumnsCount > ChartRowsCount * FormColumns Then
            ChartRowsCount = ChartRowsCount + 1

        End If


        ' Drops rows while the form height per row is below MinimumHeight, at most rows minus one
        ' times. For example, 8 rows at a height of 680 give 85, so 7 rows; 97.1, so 6 rows;
        ' 113.3, so the loop stops.
        For i As Integer = 1 To ChartRowsCount - 1
            Dim ChartHeight As Double = Me.Height / ChartRowsCount

            If ChartHeight >= MinimumHeight Then
                Exit For
            End If

            ChartRowsCount = ChartRowsCount - 1
        Next i


        ' Hidden charts are sized as well, so they fit if shown later. Width is the form width per
        ' column less 20, for example 1000 / 2 - 20 = 480. Height is the panel height per row less
        ' 9.
        For i As Integer = 1 To 10
            Dim ch As StatisticsChartControl = Me.FlowLayoutPanel1.Controls("StatisticsChartControl" & i)
            ch.Width = CInt(Me.Width / FormColumns - 20)
            ch.Height = CInt((FlowLayoutPanel1.Height / ChartRowsCount) - 9)

        Next i


    End Sub

    Private Sub Statistics_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        StatisticsForm_Resize()
    End Sub
    ''' <summary>
    ''' Parses new lines of FileName into the shared lists and passes those lists to every chart
    ''' control. The caller must have opened fs, because the method closes it first. LineCount
    ''' decides where parsing resumes.
    ''' </summary>
    Private Sub ReadSr()
        If FileName = "" Then Exit Sub

        ' Addition mode with 計測 checked reads all module files in step through
        ' AddMeasureDatelineRead instead.
        If FileName <> "" And addmode And 計測ToolStripMenuItem.Checked Then
            AddMeasureDatelineRead()
            Exit Sub
        End If


        ' Pauses the timer during the read so a tick cannot start another read midway, and
        ' restores its earlier state at the end.
        Dim tempStatus As Boolean = False
        tempStatus = Timer1.Enabled
        Timer1.Enabled = False
        '表示するファイルを開く
        ' The stream that the caller opened on the same file is replaced here, so it is closed first.
        fs.Close()
        ' FileShare.ReadWrite lets the file be opened while another process still has it open for
        ' writing.
        fs = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        '表示するファイルデータを読み込む
        sr = New StreamReader(fs, Encoding.GetEncoding("Shift_JIS"))
        Dim i As Integer = 0

        Dim sw As New Stopwatch
        Dim line As String = ""
        Dim setflg As Boolean = False

        sw.Start()
        'ライン数を計測
        While sr.Peek >= 0
            If LineCount = i Then
                'Data Read header
                line = sr.ReadLine()

                ' Lines containing any of the four header markers are skipped but still counted in
                ' LineCount.
                If InStr(line, "MMS Manager started") = 0 And InStr(line, "Time") = 0 And InStr(line, "System configuration") = 0 And InStr(line, "[") = 0 Then

                    ' Single-file reading, in either mode, uses DataLineRead. Addition mode
                    ' without 計測 uses AddDataLineRead and notes that padding is needed. The
                    ' FileName test stops further parsing once a parser has cleared it.
                    If FileName <> "" And Not addmode And Not 計測ToolStripMenuItem.Checked Then
                        DataLineRead(line)
                    ElseIf FileName <> "" And addmode And Not 計測ToolStripMenuItem.Checked Then
                        AddDataLineRead(line)
                        setflg = True
                    ElseIf FileName <> "" And Not addmode And 計測ToolStripMenuItem.Checked Then
                        DataLineRead(line)
                    End If
                End If
                LineCount += 1

            Else
                sr.ReadLine()

            End If
            i = i + 1
        End While


        ' After merging, channels of different modules may differ in length. AddDataLineArrange
        ' pads them with zeros.
        If addmode And setflg Then

            AddDataLineArrange(line)
        End If

        sw.Stop()

        ' Every chart gets the same shot and time lists and its own data array. IntervalX of 1
        ' makes the cursor buttons move one shot per press.
        With StatisticsChartControl1
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(PkPrs)
        End With

        With StatisticsChartControl2
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(PkTime)
        End With

        With StatisticsChartControl3
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(TsecDat)
        End With

        With StatisticsChartControl4
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(EjctDat)
        End With
        With StatisticsChartControl5
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(IntegDat)
        End With

        With StatisticsChartControl6
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(IntegPkDat)
        End With

        With StatisticsChartControl7
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(Interval)
        End With


        With StatisticsChartControl8
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(Avrg)
        End With
        With StatisticsChartControl9
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(AvrgAtSection)
        End With

        With StatisticsChartControl10
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(IntegAtSection)
        End With
        Console.Write(sw.Elapsed.ToString)
        '閉じる（ストリームも閉じてしまう）
        sr.Close()
        fs.Close()
        Timer1.Enabled = tempStatus

    End Sub
    ''' <summary>
    ''' Takes the text after the last underscore of the file name (without extension) and reads its
    ''' first six characters as two-digit year, month and day. For example, a name ending in _YYMMDD
    ''' returns 20YY/MM/DD.
    ''' </summary>
    Public Function FileNameDate(ByVal Logfilename As String) As String
        Dim temp As Array = Path.GetFileNameWithoutExtension(Logfilename).Split("_"c)
        Dim date1 As String = temp(temp.Length - 1)
        Return "20" & Mid(date1, 1, 2) & "/" & Mid(date1, 3, 2) & "/" & Mid(date1, 5, 2)

    End Function
    ''' <summary>
    ''' Parses one data line. Only lines with exactly 110 fields are stored, and 213-field lines
    ''' fall into an empty case. Blank and "*******" fields count as 0. Field 0 is the time, 1 the
    ''' interval and 3 the shot number; 14-61 and 86-109 are blocks of eight channels; other fields
    ''' are not stored.
    ''' </summary>
    Private Sub DataLineRead(ByVal line As String)
        Dim temp As Array = Split(line, ",")
        Dim length As Integer = temp.Length
        Select Case length


            Case 110
                For index1 As Integer = 0 To 109
                    Dim str As String = temp(index1)
                    If Trim(str) = "" Or str = "*******" Then
                        str = "0"
                    End If
                    Select Case index1
                        Case 0
                            Dim day As Date
                            ' With NoCurrentDateDefault, a time-only string parses to year 1. The
                            ' Year test therefore accepts only fields that carry a real date.
                            If Date.TryParse(str, Nothing, Globalization.DateTimeStyles.NoCurrentDateDefault, day) = True AndAlso day.Year > 1 Then
                                DateTime.Add(CDate(str))
                            Else

                                ' The first undated row asks whether to use the file-name date. No
                                ' clears FileName and leaves this line unfinished, and ReadSr then
                                ' parses no further lines.
                                If msgboxvisible Then
                                    Dim res As MsgBoxResult = MsgBox(My.Resources.String1 + vbNewLine & My.Resources.String2 + vbNewLine + My.Resources.String3 + vbNewLine + My.Resources.String4, MsgBoxStyle.YesNo)
                                    If res <> MsgBoxResult.Yes Then
                                        FileName = ""
                                        Exit Sub
                                    Else
                                        msgboxvisible = False

                                    End If
                                End If
                                ' Minutes come from the first two characters. A drop means the
                                ' hour rolled over. For example, "59:58" followed by "00:03" gives
                                ' 0 < 59, so HourCount becomes 1 and the second row gets hour 1.
                                If CInt(Mid(str, 1, 2)) < LastMinute Then
                                    HourCount += 1
                                End If
                                ' Builds "20yy/mm/dd h:" plus the minutes:seconds field and
                                ' converts it with CDate.
                                DateTime.Add(CDate(FileNameDate(FileName) + " " + HourCount.ToString + ":" + str))
                                LastMinute = CInt(Mid(str, 1, 2))
                            End If

                        Case 1 'interval
                            Interval.Add(CDbl(str))
                        Case 3
                            ShotNo.Add(CInt(str))
                        Case 14 To 21

                            ' Subtracting 13 maps fields 14-21 to channels 1-8. Each block below
                            ' uses the same idea with its own offset.
                            PkPrs(index1 - 13).Add(CDbl(str))

                        Case 22 To 29
                            PkTime(index1 - 21).Add(CDbl(str))

                        Case 30 To 37
                            TsecDat(index1 - 29).Add(CDbl(str))

                        Case 38 To 45
                            EjctDat(index1 - 37).Add(CDbl(str))

                        Case 46 To 53
                            ' The two integral blocks are stored as Integer, which TableUpdateINT
                            ' expects. The other blocks are Double.
                            IntegDat(index1 - 45).Add(CInt(str))

                        Case 54 To 61
                            IntegPkDat(index1 - 53).Add(CInt(str))

                        Case 86 To 93
                            Avrg(index1 - 85).Add(CDbl(str))

                        Case 94 To 101
                            AvrgAtSection(index1 - 93).Add(CDbl(str))

                        Case 102 To 109
                            IntegAtSection(index1 - 101).Add(CDbl(str))


                    End Select
                Next index1

            Case 213


        End Select
    End Sub

    ''' <summary>
    ''' Same field layout as DataLineRead, but channels are shifted by (modulecount-1)*8. Field 1 is
    ''' not stored, so Interval keeps only the values read before addition mode. DateTime and ShotNo
    ''' are still appended for every line.
    ''' </summary>
    Private Sub AddDataLineRead(ByVal line As String)
        Dim temp As Array = Split(line, ",")
        Dim length As Integer = temp.Length

        If length = 110 Then
            For index1 As Integer = 0 To 109
                Dim str As String = temp(index1)
                If Trim(str) = "" Or str = "*******" Then
                    str = "0"
                End If
                Select Case index1
                    Case 0
                        Dim day As Date
                        If Date.TryParse(str, Nothing, Globalization.DateTimeStyles.NoCurrentDateDefault, day) = True AndAlso day.Year > 1 Then
                            DateTime.Add(CDate(str))
                        Else
                            If msgboxvisible Then
                                Dim res As MsgBoxResult = MsgBox(My.Resources.String1 + vbNewLine + My.Resources.String2 + vbNewLine + My.Resources.String3 + vbNewLine + My.Resources.String4, MsgBoxStyle.YesNo)
                                If res <> MsgBoxResult.Yes Then
                                    FileName = ""
                                    Exit Sub
                                Else
                                    msgboxvisible = False

                                End If
                            End If

                            If CInt(Mid(str, 1, 2)) < LastMinute Then
                                HourCount += 1
                            End If
                            DateTime.Add(CDate(FileNameDate(FileName) + " " + HourCount.ToString + ":" + str))

                            LastMinute = CInt(Mid(str, 1, 2))
                        End If
                    Case 1 'interval
                    Case 3
                        ShotNo.Add(CInt(str))
                    Case 14 To 21
                        If modulecount = 1 Then
                            PkPrs(index1 - 13).Add(CDbl(str))
                        ElseIf modulecount = 2 Then
                            ' Module 2 maps field 14 to 14-5 = 9 and field 21 to 16. Module 3 maps
                            ' field 14 to 14+3 = 17 and field 21 to 24.
                            PkPrs(index1 - 5).Add(CDbl(str))
                        ElseIf modulecount = 3 Then
                            PkPrs(index1 + 3).Add(CDbl(str))
                        End If

                    Case 22 To 29
                        If modulecount = 1 Then
                            PkTime(index1 - 21).Add(CDbl(str))

                        ElseIf modulecount = 2 Then
                            PkTime(index1 - 13).Add(CDbl(str))
                        ElseIf modulecount = 3 Then
                            PkTime(index1 - 5).Add(CDbl(str))
                        End If

                    Case 30 To 37
                        If modulecount = 1 Then
                            TsecDat(index1 - 29).Add(CDbl(str))
                        ElseIf modulecount = 2 Then
                            TsecDat(index1 - 21).Add(CDbl(str))
                        ElseIf modulecount = 3 Then
                            TsecDat(index1 - 13).Add(CDbl(str))
                        End If


                    Case 38 To 45
                        If modulecount = 1 Then
                            EjctDat(index1 - 37).Add(CDbl(str))
                        ElseIf modulecount = 2 Then
                            EjctDat(index1 - 29).Add(CDbl(str))
                        ElseIf modulecount = 3 Then
                            EjctDat(index1 - 21).Add(CDbl(str))
                        End If

                    Case 46 To 53
                        If modulecount = 1 Then
                            IntegDat(index1 - 45).Add(CInt(str))
                        ElseIf modulecount = 2 Then
                            IntegDat(index1 - 37).Add(CInt(str))
                        ElseIf modulecount = 3 Then
                            IntegDat(index1 - 29).Add(CInt(str))
                        End If


                    Case 54 To 61
                        If modulecount = 1 Then
                            IntegPkDat(index1 - 53).Add(CInt(str))
                        ElseIf modulecount = 2 Then
                            IntegPkDat(index1 - 45).Add(CInt(str))
                        ElseIf modulecount = 3 Then
                            IntegPkDat(index1 - 37).Add(CInt(str))
                        End If

                    Case 86 To 93
                        If modulecount = 1 Then
                            Avrg(index1 - 85).Add(CDbl(str))
                        ElseIf modulecount = 2 Then
                            Avrg(index1 - 77).Add(CDbl(str))
                        ElseIf modulecount = 3 Then
                            Avrg(index1 - 69).Add(CDbl(str))
                        End If

                    Case 94 To 101
                        If modulecount = 1 Then
                            AvrgAtSection(index1 - 93).Add(CDbl(str))
                        ElseIf modulecount = 2 Then
                            AvrgAtSection(index1 - 85).Add(CDbl(str))
                        ElseIf modulecount = 3 Then
                            AvrgAtSection(index1 - 77).Add(CDbl(str))
                        End If

                    Case 102 To 109
                        ' Same offsets written as one formula. For example, field 102 with module
                        ' 2 gives 102-101+8 = 9.
                        IntegAtSection(index1 - 101 + (modulecount - 1) * 8).Add(CDbl(str))

                End Select
            Next index1
        End If
    End Sub

    ''' <summary>
    ''' Uses the same mapping as AddDataLineRead, but takes the module from MeasureModuleNumber,
    ''' which the caller sets before each line.
    ''' </summary>
    Private Sub AddDataLineMeasureRead(ByVal line As String)
        Dim temp As Array = Split(line, ",")

        Dim length As Integer = temp.Length

        If length = 110 Then

            For index1 As Integer = 0 To 109
                Dim str As String = temp(index1)
                If Trim(str) = "" Or str = "*******" Then
                    str = "0"
                End If
                Select Case index1
                    Case 0
                        Dim day As Date
                        If Date.TryParse(str, Nothing, Globalization.DateTimeStyles.NoCurrentDateDefault, day) = True AndAlso day.Year > 1 Then
                            DateTime.Add(CDate(str))
                        Else
                            If msgboxvisible Then
                                Dim res As MsgBoxResult = MsgBox(My.Resources.String1 + vbNewLine + My.Resources.String2 + vbNewLine + My.Resources.String3 + vbNewLine + My.Resources.String4, MsgBoxStyle.YesNo)
                                If res <> MsgBoxResult.Yes Then
                                    FileName = ""
                                    Exit Sub
                                Else
                                    msgboxvisible = False

                                End If
                            End If

                            If CInt(Mid(str, 1, 2)) < LastMinute Then
                                HourCount += 1
                            End If
                            DateTime.Add(CDate(FileNameDate(FileName) + " " + HourCount.ToString + ":" + str))

                            LastMinute = CInt(Mid(str, 1, 2))
                        End If
                    Case 1 'interval
                    Case 3
                        ShotNo.Add(CInt(str))
                    ' Channel offsets match AddDataLineRead.
                    Case 14 To 21
                        If MeasureModuleNumber = 1 Then
                            PkPrs(index1 - 13).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 2 Then
                            PkPrs(index1 - 5).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 3 Then
                            PkPrs(index1 + 3).Add(CDbl(str))
                        End If

                    Case 22 To 29
                        If MeasureModuleNumber = 1 Then
                            PkTime(index1 - 21).Add(CDbl(str))

                        ElseIf MeasureModuleNumber = 2 Then
                            PkTime(index1 - 13).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 3 Then
                            PkTime(index1 - 5).Add(CDbl(str))
                        End If

                    Case 30 To 37
                        If MeasureModuleNumber = 1 Then
                            TsecDat(index1 - 29).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 2 Then
                            TsecDat(index1 - 21).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 3 Then
                            TsecDat(index1 - 13).Add(CDbl(str))
                        End If


                    Case 38 To 45
                        If MeasureModuleNumber = 1 Then
                            EjctDat(index1 - 37).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 2 Then
                            EjctDat(index1 - 29).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 3 Then
                            EjctDat(index1 - 21).Add(CDbl(str))
                        End If

                    Case 46 To 53
                        If MeasureModuleNumber = 1 Then
                            IntegDat(index1 - 45).Add(CInt(str))
                        ElseIf MeasureModuleNumber = 2 Then
                            IntegDat(index1 - 37).Add(CInt(str))
                        ElseIf MeasureModuleNumber = 3 Then
                            IntegDat(index1 - 29).Add(CInt(str))

                        End If


                    Case 54 To 61
                        If MeasureModuleNumber = 1 Then
                            IntegPkDat(index1 - 53).Add(CInt(str))
                        ElseIf MeasureModuleNumber = 2 Then
                            IntegPkDat(index1 - 45).Add(CInt(str))
                        ElseIf MeasureModuleNumber = 3 Then
                            IntegPkDat(index1 - 37).Add(CInt(str))
                        End If

                    Case 86 To 93
                        If MeasureModuleNumber = 1 Then
                            Avrg(index1 - 85).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 2 Then
                            Avrg(index1 - 77).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 3 Then
                            Avrg(index1 - 69).Add(CDbl(str))
                        End If

                    Case 94 To 101
                        If MeasureModuleNumber = 1 Then
                            AvrgAtSection(index1 - 93).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 2 Then
                            AvrgAtSection(index1 - 85).Add(CDbl(str))
                        ElseIf MeasureModuleNumber = 3 Then
                            AvrgAtSection(index1 - 77).Add(CDbl(str))
                        End If

                    Case 102 To 109
                        ' For example, module 3, field 109 gives 109-101+16 = 24.
                        IntegAtSection(index1 - 101 + (MeasureModuleNumber - 1) * 8).Add(CDbl(str))
                End Select
            Next index1
        End If

    End Sub

    ''' <summary>
    ''' Pads channels with zeros so the merged modules and Interval have equal lengths. First it
    ''' finds the longest channel of the current module, channels (modulecount-1)*8+1 to
    ''' modulecount*8, and keeps shotlogcount as the largest count seen.
    ''' </summary>
    Private Sub AddDataLineArrange(ByVal line As String)
        shotcount = 0
        shotmaxcount = 0

        For i As Integer = (modulecount - 1) * 8 + 1 To modulecount * 8
            shotcount = PkPrs(i).Count
            If shotmaxcount < shotcount Then
                shotmaxcount = shotcount
            End If

        Next

        If shotlogcount < shotmaxcount Then
            shotlogcount = shotmaxcount
        End If

        If shotlogcount < Interval.Count Then
            shotlogcount = Interval.Count
        End If


        ' If Interval is longer, channels 9 to modulecount*8 are filled up to Interval.Count. If
        ' the current module is longer, channels of the earlier modules are filled up to
        ' shotmaxcount.
        If Interval.Count <> shotmaxcount Then
            If Interval.Count > shotmaxcount Then
                For j As Integer = 1 To Interval.Count
                    For i As Integer = 9 To modulecount * 8
                        ' For each j, a channel gets one zero while its count is below j, so it
                        ' ends at the target. For example, 97 entries and a target of 100 get
                        ' zeros at j = 98, 99 and 100. All nine lists of the channel get a zero so
                        ' they stay aligned with PkPrs, whose count drives the test.
                        If PkPrs(i).Count < Interval.Count And PkPrs(i).Count < j Then

                            PkPrs(i).Add(CDbl(0))
                            PkTime(i).Add(CDbl(0))
                            TsecDat(i).Add(CDbl(0))
                            EjctDat(i).Add(CDbl(0))
                            IntegDat(i).Add(CInt(0))
                            IntegPkDat(i).Add(CInt(0))
                            Avrg(i).Add(CDbl(0))
                            AvrgAtSection(i).Add(CDbl(0))
                            IntegAtSection(i).Add(CDbl(0))
                        End If

                    Next
                Next

            ElseIf Interval.Count < shotmaxcount Then
                For j As Integer = 1 To shotmaxcount
                    For i As Integer = 1 To (modulecount - 1) * 8
                        If PkPrs(i).Count < shotmaxcount And PkPrs(i).Count < j Then


                            PkPrs(i).Add(CDbl(0))
                            PkTime(i).Add(CDbl(0))
                            TsecDat(i).Add(CDbl(0))
                            EjctDat(i).Add(CDbl(0))
                            IntegDat(i).Add(CInt(0))
                            IntegPkDat(i).Add(CInt(0))
                            Avrg(i).Add(CDbl(0))
                            AvrgAtSection(i).Add(CDbl(0))
                            IntegAtSection(i).Add(CDbl(0))
                        End If
                    Next
                Next
            End If

        End If


    End Sub

    ''' <summary>
    ''' Opens one log file for statistics viewing. It stops the timer, resets every list, takes the
    ''' module number from the name tag, opens fs for ReadSr, and sets counters to 0 so the whole
    ''' file is parsed and drawn from the first shot.
    ''' </summary>
    Private Sub トレンドToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles トレンドToolStripMenuItem.Click
        Timer1.Enabled = False
        統計ToolStripMenuItem.Checked = True
        計測ToolStripMenuItem.Checked = False
        ofd.FileName = ""
        ' With no previous file, the dialog starts in a folder under the user profile. Otherwise
        ' it starts in the last file's folder.
        If FileName = "" Then
            ofd.InitialDirectory = System.Environment.GetEnvironmentVariable("USERPROFILE") + "\MMS_DATA"
        Else
            ofd.InitialDirectory = System.IO.Path.GetDirectoryName(FileName)
        End If
        ofd.Filter = My.Resources.String5
        ofd.FilterIndex = 1
        ofd.Title = My.Resources.String6
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Console.WriteLine(ofd.FileName)
            DateTime = New ArrayList
            Interval = New ArrayList
            ShotNo = New ArrayList

            ' All 25 lists per array are recreated, so nothing from an earlier file or merge
            ' remains.
            For i As Integer = 0 To 24
                PkPrs(i) = New ArrayList()
                PkTime(i) = New ArrayList()
                TsecDat(i) = New ArrayList()
                EjctDat(i) = New ArrayList()
                IntegDat(i) = New ArrayList()
                IntegPkDat(i) = New ArrayList()
                Avrg(i) = New ArrayList()
                AvrgAtSection(i) = New ArrayList()
                IntegAtSection(i) = New ArrayList()
            Next

            FileName = ofd.FileName

            If FileName <> "" Then
                ' Resets the hour rebuilding and the once-per-file date question.
                HourCount = 0
                LastMinute = 0
                msgboxvisible = True

                ' If no tag matches, modulecount keeps its previous value.
                If FileName Like "*MODULE1*" Then
                    modulecount = 1
                ElseIf FileName Like "*MODULE2*" Then
                    modulecount = 2
                ElseIf FileName Like "*MODULE3*" Then
                    modulecount = 3
                End If
                addmode = False
                fs = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                LineCount = 0
                LineUpdateCount = 0
                ChartCount = 0
                Me.Cursor = Cursors.WaitCursor

                ReadSr()

                ChartUpdate()
                Me.Text = My.Resources.MMS統計データ + " " + Path.GetFileNameWithoutExtension(FileName)
                Me.Cursor = Cursors.Default

            End If

        End If
    End Sub

    Private Sub 波形ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 波形ToolStripMenuItem.Click
        Dim newForm As New WaveForm()

        '新しいフォームを表示する
        newForm.Show()
    End Sub

    ''' <summary>
    ''' Refreshes each chart's table from the same lists the charts plot. Integral data uses the INT
    ''' variant to match its Integer entries, and the single Interval list uses TableUpdate1.
    ''' </summary>
    Private Sub TableUpdate()
        StatisticsChartControl1.TableUpdateDBL(PkPrs)
        StatisticsChartControl2.TableUpdateDBL(PkTime)
        StatisticsChartControl3.TableUpdateDBL(TsecDat)
        StatisticsChartControl4.TableUpdateDBL(EjctDat)
        StatisticsChartControl5.TableUpdateINT(IntegDat)
        StatisticsChartControl6.TableUpdateINT(IntegPkDat)
        StatisticsChartControl7.TableUpdate1(Interval)
        StatisticsChartControl8.TableUpdateDBL(Avrg)
        StatisticsChartControl9.TableUpdateDBL(AvrgAtSection)
        StatisticsChartControl10.TableUpdateDBL(IntegAtSection)

    End Sub

    ''' <summary>
    ''' Appends points from index ChartCount onward for channels 1 to modulecount*8 on each chart.
    ''' It runs only when new lines were parsed since the last call. Outside 計測 mode all 24 series
    ''' are cleared first, and callers reset ChartCount to 0 before that path, so the whole file is
    ''' redrawn.
    ''' </summary>
    Private Sub ChartUpdate()
        Dim j As Integer = ChartCount


        If LineCount > LineUpdateCount Then

            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl1.Chart1.Series("Series" & idx).Points.Clear()
                Next

            End If


            ' In this branch the end index of every chart below comes from PkPrs(i).Count rather
            ' than from the chart's own list.
            If addmode And 計測ToolStripMenuItem.Checked Then
                For i As Integer = 1 To modulecount * 8
                    ' ChartCount is the number of shots already drawn per channel, so with merged
                    ' modules too the new points start there.
                    Dim chartCountminus As Integer = ChartCount

                    For k As Integer = chartCountminus To PkPrs(i).Count() - 1

                        StatisticsChartControl1.Chart1.Series("Series" & i.ToString).Points.Add(PkPrs(i)(k))
                        j = k
                    Next

                Next

            Else


                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount

                    For k As Integer = chartCountminus To PkPrs(i).Count() - 1
                        StatisticsChartControl1.Chart1.Series("Series" & i.ToString).Points.Add(PkPrs(i)(k))
                        j = k
                    Next

                Next
            End If

            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl2.Chart1.Series("Series" & idx).Points.Clear()
                Next

            End If

            If addmode And 計測ToolStripMenuItem.Checked Then

                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount
                    For k As Integer = chartCountminus To PkPrs(i).Count() - 1
                        StatisticsChartControl2.Chart1.Series("Series" & i.ToString).Points.Add(PkTime(i)(k))
                        j = k
                    Next

                Next

            Else

                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount

                    For k As Integer = chartCountminus To PkTime(i).Count() - 1
                        StatisticsChartControl2.Chart1.Series("Series" & i.ToString).Points.Add(PkTime(i)(k))
                        j = k
                    Next

                Next
            End If


            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl3.Chart1.Series("Series" & idx).Points.Clear()
                Next
            End If

            If addmode And 計測ToolStripMenuItem.Checked Then
                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount
                    For k As Integer = chartCountminus To PkPrs(i).Count() - 1
                        StatisticsChartControl3.Chart1.Series("Series" & i.ToString).Points.Add(TsecDat(i)(k))
                        j = k
                    Next

                Next

            Else

                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount

                    For k As Integer = chartCountminus To TsecDat(i).Count() - 1
                        StatisticsChartControl3.Chart1.Series("Series" & i.ToString).Points.Add(TsecDat(i)(k))
                        j = k
                    Next

                Next

            End If


            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl4.Chart1.Series("Series" & idx).Points.Clear()
                Next
            End If

            If addmode And 計測ToolStripMenuItem.Checked Then
                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount
                    For k As Integer = chartCountminus To PkPrs(i).Count() - 1
                        StatisticsChartControl4.Chart1.Series("Series" & i.ToString).Points.Add(EjctDat(i)(k))
                        j = k

                    Next

                Next

            Else

                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount

                    For k As Integer = chartCountminus To EjctDat(i).Count() - 1
                        StatisticsChartControl4.Chart1.Series("Series" & i.ToString).Points.Add(EjctDat(i)(k))
                        j = k
                    Next

                Next

            End If


            If 計測ToolStripMenuItem.Checked = False Then
                For i As Integer = 1 To 24
                    Me.StatisticsChartControl5.Chart1.Series("Series" & i.ToString).Points.Clear()

                Next


            End If

            If addmode And 計測ToolStripMenuItem.Checked Then
                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount
                    For k As Integer = chartCountminus To PkPrs(i).Count() - 1
                        StatisticsChartControl5.Chart1.Series("Series" & i.ToString).Points.Add(IntegDat(i)(k))
                        j = k
                    Next

                Next


            Else


                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount

                    For k As Integer = chartCountminus To IntegDat(i).Count() - 1
                        StatisticsChartControl5.Chart1.Series("Series" & i.ToString).Points.Add(IntegDat(i)(k))
                        j = k
                    Next

                Next

            End If


            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl6.Chart1.Series("Series" & idx).Points.Clear()
                Next
            End If

            If addmode And 計測ToolStripMenuItem.Checked Then
                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount
                    For k As Integer = chartCountminus To PkPrs(i).Count() - 1
                        StatisticsChartControl6.Chart1.Series("Series" & i.ToString).Points.Add(IntegPkDat(i)(k))
                        j = k
                    Next

                Next
            Else
                For i As Integer = 1 To modulecount * 8
                    Dim chartCountminus As Integer = ChartCount

                    For k As Integer = chartCountminus To IntegPkDat(i).Count() - 1
                        StatisticsChartControl6.Chart1.Series("Series" & i.ToString).Points.Add(IntegPkDat(i)(k))
                        j = k
                    Next

                Next

            End If


            ' The interval chart has a single series, Series1, fed from the Interval list.
            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl7.Chart1.Series("Series1").Points.Clear()
                Next
            End If

            For k As Integer = ChartCount To Interval.Count() - 1
                StatisticsChartControl7.Chart1.Series("Series1").Points.Add(Interval(k))
                j = k
            Next

            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl8.Chart1.Series("Series" & idx).Points.Clear()
                Next
            End If


            ' Charts 8-10 have no separate branch for addition mode.
            For i As Integer = 1 To modulecount * 8
                For k As Integer = ChartCount To Avrg(i).Count() - 1
                    StatisticsChartControl8.Chart1.Series("Series" & i.ToString).Points.Add(Avrg(i)(k))
                    j = k
                Next

            Next

            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl9.Chart1.Series("Series" & idx).Points.Clear()
                Next
            End If


            For i As Integer = 1 To modulecount * 8
                For k As Integer = ChartCount To AvrgAtSection(i).Count() - 1
                    StatisticsChartControl9.Chart1.Series("Series" & i.ToString).Points.Add(AvrgAtSection(i)(k))
                    j = k
                Next

            Next

            If 計測ToolStripMenuItem.Checked = False Then
                For idx As Integer = 1 To 24
                    Me.StatisticsChartControl10.Chart1.Series("Series" & idx).Points.Clear()
                Next
            End If


            For i As Integer = 1 To modulecount * 8
                For k As Integer = ChartCount To IntegAtSection(i).Count() - 1
                    StatisticsChartControl10.Chart1.Series("Series" & i.ToString).Points.Add(IntegAtSection(i)(k))
                    j = k
                Next
            Next

            ' j holds the last index added, so ChartCount becomes the number of plotted shots. For
            ' example, ChartCount 100 with three new shots adds k = 100 to 102 and leaves
            ' ChartCount at 103.
            ChartCount = j + 1


            ' Scrolls each X view so its right edge sits on the newest shot. For example,
            ' ChartCount 103 with a view size of 50 gives position 53.
            Dim view As AxisScaleView = Me.StatisticsChartControl1.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            view = Me.StatisticsChartControl2.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            view = Me.StatisticsChartControl3.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            view = Me.StatisticsChartControl4.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            view = Me.StatisticsChartControl5.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            view = Me.StatisticsChartControl6.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            view = Me.StatisticsChartControl7.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size


            view = Me.StatisticsChartControl8.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            view = Me.StatisticsChartControl9.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            view = Me.StatisticsChartControl10.Chart1.ChartAreas(0).AxisX.ScaleView
            view.Position = ChartCount - view.Size

            ' At least two shots fill the tables. Otherwise the user is told and FileName is
            ' cleared, which stops the timer reread and the cursor buttons.
            If ChartCount > 1 Then
                TableUpdate()
            Else
                MsgBox(My.Resources.String7 + FileName + My.Resources.String8 + _
                                                 vbNewLine + My.Resources.String9)
                FileName = ""
            End If

        End If

        ' Records the parsed line count, so the next call draws only if more lines arrive.
        LineUpdateCount = LineCount


    End Sub

    Private Sub 計測ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 計測ToolStripMenuItem.Click
        ' Starts the timer that rereads the file for new lines.
        Timer1.Enabled = True
        Me.Text = My.Resources.MMS計測データ + " " + FileName
        計測ToolStripMenuItem.Checked = True
        統計ToolStripMenuItem.Checked = False

    End Sub

    Private Sub 統計ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 統計ToolStripMenuItem.Click
        ' Stops following the file. Data already read stays on the charts.
        Timer1.Enabled = False
        Me.Text = My.Resources.MMS統計データ + " " + Path.GetFileNameWithoutExtension(FileName)
        統計ToolStripMenuItem.Checked = True
        計測ToolStripMenuItem.Checked = False

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If FileName <> "" Then


            If Not addmode Then

                ReadSr()

                ChartUpdate()
            ElseIf addmode Then

                ' In addition mode each module file is reread in turn. With 計測 checked, ReadSr
                ' passes on to AddMeasureDatelineRead, which itself reads every module file.
                For replacemodulenumber = 1 To modulecount
                    FileName = Module1FileName.Replace("MODULE1", "MODULE" & replacemodulenumber)
                    If File.Exists(FileName) Then
                        fs = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

                    End If


                    ReadSr()
                    ChartUpdate()
                Next replacemodulenumber


            End If

            ' FileName now holds the last module's path. Its tag is widened in the title, for
            ' example MODULE3 becomes MODULE1-3.
            Dim str As String = My.Resources.MMS統計データ + " " + Path.GetFileNameWithoutExtension(FileName)
            If modulecount = 2 Then
                str = str.Replace("MODULE2", "MODULE1-2")
            ElseIf modulecount = 3 Then
                str = str.Replace("MODULE3", "MODULE1-3")
            End If
            Me.Text = str

        End If
    End Sub

    ''' <summary>
    ''' Shows the chart title, the channel values at the cursor and the cursor's time and shot
    ''' number in the status bar.
    ''' </summary>
    Private Sub ChartValueStatusUpdate(ByRef sender As StatisticsChartControl)
        With sender
            ToolStripStatusLabel1.Text = .Chart1.Titles(0).Text
            Dim tempstr As String = ""


            Dim values() As Double = .Value
            ' Index 0 is skipped, matching channels numbered from 1. For example, a four-element
            ' array shows elements 1-3 as "a/b/c".
            For i As Integer = 1 To values.Length - 1
                tempstr += values(i).ToString
                If i <> values.Length - 1 Then
                    tempstr += "/"
                End If

            Next
            ToolStripStatusLabel2.Text = tempstr

            ' CursorPosition counts from 1 (the designer sets 1), so one is subtracted to index the
            ' shot lists.
            ToolStripStatusLabel3.Text = DateTime(.CursorPosition - 1)
            ToolStripStatusLabel4.Text = ShotNo(.CursorPosition - 1)


        End With


    End Sub

    ''' <summary>
    ''' Moves the selected chart's cursor back by IntervalX and updates the status bar.
    ''' </summary>
    Public Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FileName = "" Then Exit Sub
        With LastSelection

            ' IntervalX is 1 after a file is read, so each press moves one shot. With CursorsLinked
            ' set, every chart gets the same position.
            .CursorPosition -= LastSelection.IntervalX
            If CursorsLinked Then

                For i As Integer = 1 To 10
                    CType(Me.FlowLayoutPanel1.Controls("StatisticsChartControl" & i), StatisticsChartControl).CursorPosition = _
                    LastSelection.CursorPosition

                Next
            End If
            ChartValueStatusUpdate(LastSelection)

        End With
    End Sub


    ''' <summary>
    ''' Same as Button1_Click, moving forward.
    ''' </summary>
    Public Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FileName = "" Then Exit Sub

        With LastSelection

            .CursorPosition += LastSelection.IntervalX

            If CursorsLinked Then

                For i As Integer = 1 To 10
                    CType(Me.FlowLayoutPanel1.Controls("StatisticsChartControl" & i), StatisticsChartControl).CursorPosition = _
                    LastSelection.CursorPosition
                Next
            End If

            ChartValueStatusUpdate(LastSelection)
        End With
    End Sub

    ''' <summary>
    ''' Button3 and Button4 call the selected chart's PreviousValue or NextValue with that chart's
    ''' own Standard and Tolerance.
    ''' </summary>
    Public Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        With LastSelection
            .PreviousValue(.Standard, .Tolerance)
        End With

    End Sub

    Public Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With LastSelection
            .NextValue(.Standard, .Tolerance)
        End With

    End Sub


    ''' <summary>
    ''' Copies the sender's X view position, size and margin setting to the other nine charts, so
    ''' zooming or scrolling one chart moves all of them. Charts 1-7 raise it, and all ten receive
    ''' the copy.
    ''' </summary>
    Private Sub StatisticsChartControl_AxisViewChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatisticsChartControl1.AxisViewChanged, StatisticsChartControl2.AxisViewChanged, StatisticsChartControl3.AxisViewChanged, StatisticsChartControl4.AxisViewChanged, StatisticsChartControl5.AxisViewChanged, StatisticsChartControl6.AxisViewChanged, StatisticsChartControl7.AxisViewChanged
        Dim ch As StatisticsChartControl = CType(sender, StatisticsChartControl)
        LastSelection = ch
        For i As Integer = 1 To 10
            Dim sc As StatisticsChartControl = CType(Me.FlowLayoutPanel1.Controls("StatisticsChartControl" & i), StatisticsChartControl)
            If sc IsNot ch Then
                With sc.Chart1.ChartAreas(0)
                    .AxisX.ScaleView.Position = ch.Chart1.ChartAreas(0).AxisX.ScaleView.Position
                    .AxisX.ScaleView.Size = ch.Chart1.ChartAreas(0).AxisX.ScaleView.Size

                    .AxisX.IsMarginVisible = ch.Chart1.ChartAreas(0).AxisX.IsMarginVisible
                End With

            End If

        Next

    End Sub

    ''' <summary>
    ''' Copies the sender's cursor position to the other charts. The status bar is updated only once
    ''' a file is loaded, because ChartValueStatusUpdate indexes the shot lists.
    ''' </summary>
    Private Sub StatisticsChartControl_CursorPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatisticsChartControl1.CursorPositionChanged, StatisticsChartControl2.CursorPositionChanged, StatisticsChartControl3.CursorPositionChanged, StatisticsChartControl4.CursorPositionChanged, StatisticsChartControl5.CursorPositionChanged, StatisticsChartControl6.CursorPositionChanged, StatisticsChartControl7.CursorPositionChanged
        Dim ch As StatisticsChartControl = CType(sender, StatisticsChartControl)
        LastSelection = ch
        For i As Integer = 1 To 10
            Dim sc As StatisticsChartControl = CType(Me.FlowLayoutPanel1.Controls("StatisticsChartControl" & i), StatisticsChartControl)
            If sc IsNot ch Then
                sc.Chart1.ChartAreas(0).CursorX.Position = ch.Chart1.ChartAreas(0).CursorX.Position
            End If

        Next

        If FileName = "" Then Exit Sub
        ChartValueStatusUpdate(ch)

    End Sub

    Private Sub 印刷ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 印刷ToolStripMenuItem.Click
        ' Shows a print preview of the form's client area.
        With PrintForm1
            .PrintAction = System.Drawing.Printing.PrintAction.PrintToPreview
            .Print(Me, Microsoft.VisualBasic.PowerPacks.Printing.PrintForm.PrintOption.ClientAreaOnly)
        End With

    End Sub

    ''' <summary>
    ''' The language choice is only saved here. New applies it at the next start.
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        Dim culture As String = "en-US"
        WriteCulture(culture)

        Call LanguageMsg()
    End Sub


    Private Sub 日本語ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日本語ToolStripMenuItem.Click
        Dim culture As String = "ja-JP"
        WriteCulture(culture)
        Call LanguageMsg()
    End Sub

    ''' <summary>
    ''' Overwrites the ini file with one line holding the culture name, creating its folder first if
    ''' it does not exist.
    ''' </summary>
    Private Sub WriteCulture(ByVal culture As String)
        If My.Computer.FileSystem.DirectoryExists(inipath) = False Then
            Directory.CreateDirectory(inipath)
        End If

        Dim hnd As Integer = FreeFile()

        FileOpen(hnd, inifile, OpenMode.Output)
        PrintLine(hnd, culture)
        FileClose(hnd)
    End Sub


    Private Sub LanguageMsg()
        MsgBox(My.Resources.LanguageMsg, , "Language")
    End Sub

    ''' <summary>
    ''' Applies the saved culture before InitializeComponent, so the form and later My.Resources
    ''' strings load for it. The last line of the file wins, and an empty file keeps ja-JP.
    ''' </summary>
    Public Sub New()
        If My.Computer.FileSystem.FileExists(inifile) Then
            Dim culture As String = "ja-JP"
            Dim hnd As Integer = FreeFile()
            FileOpen(hnd, inifile, OpenMode.Input)
            Do Until EOF(hnd)
                culture = LineInput(hnd)
            Loop
            FileClose(hnd)
            My.Application.ChangeUICulture(culture)
        End If

        InitializeComponent()
    End Sub


    Private Sub 中文ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中文ToolStripMenuItem.Click
        Dim culture As String = "zh-TW"
        WriteCulture(culture)
        Call LanguageMsg()
    End Sub

    Private Sub 中文ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中文ToolStripMenuItem1.Click
        Dim culture As String = "zh-CN"
        WriteCulture(culture)
        Call LanguageMsg()
    End Sub


    ''' <summary>
    ''' Merges the MODULE2 and MODULE3 files next to the last opened MODULE1 file into the existing
    ''' lists, without resetting them. Each existing file sets modulecount from its name, so
    ''' AddDataLineRead shifts its channels. Counters go back to 0, so each file is fully parsed and
    ''' every chart redrawn.
    ''' </summary>
    Private Sub AdditionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdditionToolStripMenuItem.Click
        Timer1.Enabled = False
        統計ToolStripMenuItem.Checked = True
        計測ToolStripMenuItem.Checked = False
        addmode = True
        Module1FileName = ofd.FileName
        ' The other module names are built by replacing MODULE1, so the chosen file must contain
        ' that tag.
        If Not Module1FileName Like "*MODULE1*" Then
            MsgBox(My.Resources.String12)
            Exit Sub
        End If
        For replacemodulenumber = 2 To 3
            FileName = Module1FileName.Replace("MODULE1", "MODULE" & replacemodulenumber)
            If FileName = "" Then
                Exit For

            End If
            HourCount = 0
            LastMinute = 0
            msgboxvisible = True
            ' A missing module file is skipped, and modulecount stays at the last module found.
            If File.Exists(FileName) Then
                fs = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

                If FileName Like "*MODULE1*" Then
                    modulecount = 1
                ElseIf FileName Like "*MODULE2*" Then
                    modulecount = 2
                ElseIf FileName Like "*MODULE3*" Then
                    modulecount = 3
                End If

                LineCount = 0
                LineUpdateCount = 0
                ChartCount = 0
                Me.Cursor = Cursors.WaitCursor
                ReadSr()
                ChartUpdate()
                Me.Text = My.Resources.MMS統計データ + " " + Path.GetFileNameWithoutExtension(FileName)
                Me.Cursor = Cursors.Default
            End If


        Next replacemodulenumber
    End Sub
    ''' <summary>
    ''' Opens one reader per existing module file and reads them line by line in step, with the
    ''' MODULE1 reader deciding when to stop. The MODULE2 reader is read on every pass, and the
    ''' MODULE3 reader only when modulecount is 3. Lines before LineCount are discarded from every
    ''' reader so they stay aligned.
    ''' </summary>
    Private Sub AddMeasureDatelineRead()
        Dim tempStatus As Boolean = False
        tempStatus = Timer1.Enabled
        Timer1.Enabled = False

        Dim i As Integer = 0
        Dim sw As New Stopwatch
        Dim line1 As String = ""
        Dim line2 As String = ""
        Dim line3 As String = ""


        For replacemodulenumber = 1 To modulecount
            FileName = Module1FileName.Replace("MODULE1", "MODULE" & replacemodulenumber)
            If File.Exists(FileName) Then

                If FileName Like "*MODULE1*" Then
                    FileName1 = FileName
                    fs1 = New FileStream(FileName1, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    sr1 = New StreamReader(fs1, Encoding.GetEncoding("Shift_JIS"))

                ElseIf FileName Like "*MODULE2*" Then
                    FileName2 = FileName
                    fs2 = New FileStream(FileName2, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    sr2 = New StreamReader(fs2, Encoding.GetEncoding("Shift_JIS"))

                ElseIf FileName Like "*MODULE3*" Then
                    FileName3 = FileName
                    fs3 = New FileStream(FileName3, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    sr3 = New StreamReader(fs3, Encoding.GetEncoding("Shift_JIS"))

                End If
            End If
        Next replacemodulenumber

        'ライン数を計測
        While sr1.Peek >= 0

            If LineCount = i Then

                line1 = sr1.ReadLine()
                If InStr(line1, "MMS Manager started") = 0 And InStr(line1, "Time") = 0 And InStr(line1, "System configuration") = 0 And InStr(line1, "[") = 0 Then
                    ' MeasureModuleNumber is set before each call so AddDataLineMeasureRead places
                    ' that line's channels in 1-8, 9-16 or 17-24.
                    MeasureModuleNumber = 1
                    AddDataLineMeasureRead(line1)


                End If

                line2 = sr2.ReadLine()
                If InStr(line2, "MMS Manager started") = 0 And InStr(line2, "Time") = 0 And InStr(line2, "System configuration") = 0 And InStr(line2, "[") = 0 Then
                    MeasureModuleNumber = 2
                    AddDataLineMeasureRead(line2)

                End If

                If modulecount = 3 Then line3 = sr3.ReadLine()
                If modulecount = 3 And InStr(line3, "MMS Manager started") = 0 And InStr(line3, "Time") = 0 And InStr(line3, "System configuration") = 0 And InStr(line3, "[") = 0 Then
                    MeasureModuleNumber = 3
                    AddDataLineMeasureRead(line3)
                End If


                LineCount = LineCount + 1
            Else
                sr1.ReadLine()
                sr2.ReadLine()

                If modulecount = 3 Then
                    sr3.ReadLine()
                End If


            End If
            i = i + 1
        End While


        ' Like ReadSr, it passes the merged lists to all ten charts.
        With StatisticsChartControl1
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(PkPrs)
        End With

        With StatisticsChartControl2
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(PkTime)
        End With

        With StatisticsChartControl3
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(TsecDat)
        End With

        With StatisticsChartControl4
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(EjctDat)
        End With
        With StatisticsChartControl5
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(IntegDat)
        End With

        With StatisticsChartControl6
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(IntegPkDat)
        End With

        With StatisticsChartControl7
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(Interval)
        End With


        With StatisticsChartControl8
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(Avrg)
        End With
        With StatisticsChartControl9
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(AvrgAtSection)
        End With

        With StatisticsChartControl10
            .IntervalX = 1
            .Filename = FileName
            .SetShotNo(ShotNo)
            .SetDateTime(DateTime)
            .SetChartData(IntegAtSection)
        End With
        Console.Write(sw.Elapsed.ToString)
        '閉じる（ストリームも閉じてしまう）
        sr.Close()
        fs.Close()
        sr1.Close()
        sr2.Close()
        If modulecount = 3 Then sr3.Close()
        Timer1.Enabled = tempStatus

    End Sub


End Class
