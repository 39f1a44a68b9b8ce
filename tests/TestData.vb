''' <summary>Writes trend logs and waveform files in the layout that the program reads.</summary>
Public Module TestData

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "TrendViewerTests")
    Public ReadOnly LogFolder As String = Path.Combine(Root, "2026_12")
    Public ReadOnly WaveFolder As String = Path.Combine(Root, "2026_12_15")

    ''' <summary>
    ''' A data line of 110 fields: each read column holds module * 1000 + its column index, so the
    ''' slot that it lands in tells where it came from; column 14 (peak ch1) holds peak instead.
    ''' </summary>
    Public Function Line(ByVal time As String, ByVal shot As Integer, ByVal moduleNo As Integer, ByVal peak As Double) As String
        Dim f(109) As String
        For i As Integer = 0 To 109
            f(i) = (moduleNo * 1000 + i).ToString
        Next
        f(0) = time
        f(1) = (30 + shot).ToString
        f(3) = shot.ToString
        f(14) = peak.ToString(Globalization.CultureInfo.InvariantCulture)
        Return String.Join(",", f)
    End Function

    ''' <summary>Shot n (1-based) at 10:15:00 + 30 s * n on 2026/12/15; ch1 peaks 100, 102, 100, ... and 150 at shot 7.</summary>
    Public Function Shots(ByVal moduleNo As Integer, ByVal count As Integer) As String()
        Return Enumerable.Range(1, count).Select(Function(n) Line(New Date(2026, 12, 15, 10, 15, 0).AddSeconds(30 * n).ToString("yyyy/MM/dd HH:mm:ss"), n, moduleNo, If(n = 7, 150, 100 + 2 * (n Mod 2)))).ToArray()
    End Function

    Public Function WriteLog(ByVal name As String, ByVal lines As IEnumerable(Of String)) As String
        Directory.CreateDirectory(LogFolder)
        Dim file As String = Path.Combine(LogFolder, name)
        IO.File.WriteAllLines(file, {"MMS Manager started", "[System configuration]", "Time,Interval,Shot"}.Concat(lines), Text.Encoding.GetEncoding("Shift_JIS"))
        Return file
    End Function

    Public Function LogName(ByVal moduleNo As Integer, Optional ByVal lineName As String = "LineA") As String
        Return "Trend_" & lineName & "_Press_001_MODULE" & moduleNo & "_261215.csv"
    End Function

    ''' <summary>
    ''' The waveform of a shot, stamped offset seconds after the shot's logged time: sampled every
    ''' 2 ms, eight channels, channel c of module m reading m * 100 + c * 10 + sample.
    ''' </summary>
    Public Function WriteWave(ByVal shot As Integer, ByVal moduleNo As Integer, ByVal offset As Integer, Optional ByVal lineName As String = "LineA") As String
        Directory.CreateDirectory(WaveFolder)
        Dim stamp As Date = New Date(2026, 12, 15, 10, 15, 0).AddSeconds(30 * shot + offset)
        Dim file As String = Path.Combine(WaveFolder, "all_" & lineName & "_Press_Shot" & shot & "_20261215_" & stamp.ToString("HHmmss") & "_MODULE" & moduleNo & "_261215.csv")
        Dim rows = Enumerable.Range(0, 5).Select(Function(k) (k * 0.002).ToString(Globalization.CultureInfo.InvariantCulture) & "," & String.Join(",", Enumerable.Range(1, 8).Select(Function(c) If(k = 1 And c = 8, "", (moduleNo * 100 + c * 10 + k).ToString))))
        IO.File.WriteAllText(file, String.Join(vbCrLf, {"Wave", "Sampling:Period:2ms", "", "", "", "", "time,ch1,ch2,ch3,ch4,ch5,ch6,ch7,ch8"}.Concat(rows)), Text.Encoding.GetEncoding("Shift_JIS"))
        Return file
    End Function

End Module
