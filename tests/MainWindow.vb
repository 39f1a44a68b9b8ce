Imports System.Reflection
Imports TrendViewerForMVS
Imports App = TrendViewerForMVS.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The main window as the program makes it (its default instance), and its private parts.</summary>
Public Module MainWindow

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Public Function Open() As Statistics
        Dim old As Statistics = App.MyProject.Forms.Statistics
        If old IsNot Nothing Then old.Dispose()
        Dialogs.Messages.Clear()
        Dialogs.DropAnswers()
        Dim form As Statistics = App.MyProject.Forms.Statistics
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function Chart(ByVal form As Statistics, ByVal i As Integer) As StatisticsChartControl
        Return CType(form.FlowLayoutPanel1.Controls("StatisticsChartControl" & i), StatisticsChartControl)
    End Function

    ''' <summary>Calls a private method, a menu item's Click handler for example.</summary>
    Public Function Run(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, Flags).Invoke(target, args)
    End Function

    ''' <summary>Calls a Click handler with its menu item or button as the sender.</summary>
    Public Sub Click(ByVal target As Object, ByVal handler As String)
        Dim item As PropertyInfo = target.GetType().GetProperty(handler.Substring(0, handler.IndexOf("_Click")), Flags)
        Run(target, handler, If(item Is Nothing, Nothing, item.GetValue(target)), EventArgs.Empty)
    End Sub

    ''' <summary>A key press on a control that first takes the focus, through its own key path as the message loop sends it.</summary>
    Public Sub PressKey(ByVal target As Control, ByVal k As Keys)
        target.Focus()
        Dim m As Message = Message.Create(target.Handle, &H100, New IntPtr(k), IntPtr.Zero)
        If Not target.PreProcessMessage(m) Then Run(target, "WndProc", m)
    End Sub

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, Flags).GetValue(target)
    End Function

    ''' <summary>File > トレンド, answering its open-file dialog with the log.</summary>
    Public Function OpenLog(ByVal logFile As String) As Statistics
        Dim form As Statistics = Open()
        Dialogs.AnswerFile(logFile)
        Click(form, "トレンドToolStripMenuItem_Click")
        Return form
    End Function

    ''' <summary>The channel lists of one kind (PkPrs, IntegAtSection, ...), slot 1 to 24.</summary>
    Public Function Slot(ByVal form As Statistics, ByVal name As String, ByVal i As Integer) As ArrayList
        Return CType(Field(form, name), ArrayList())(i)
    End Function

    ''' <summary>Lets the message loop run for a while, for timers.</summary>
    Public Sub Pump(ByVal milliseconds As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

End Module
