Imports System.Globalization
Imports System.Threading
Imports TrendViewerForMVS
Imports App = TrendViewerForMVS.My

''' <summary>
''' Checks each language menu item in turn. The handler writes its culture name to the settings
''' file, and a main window opened afterwards runs under that UI culture with translated menu text,
''' chart title and caption. The thread's UI culture is saved first and restored in Finally, and the
''' file is deleted there, so later tests start from the default.
''' </summary>
Public Class LanguageTests

    <Fact>
    Public Sub AChosenLanguageIsWrittenAndTakesEffectAtTheNextStart()
        Dim uiCulture As CultureInfo = Thread.CurrentThread.CurrentUICulture
        Dim form As Statistics = Open()
        Dim ini As String = CStr(Field(form, "inifile")).Replace("\", "/")
        Try
            For Each choice In {({"EnglishToolStripMenuItem_Click", "en-US", "Screen", "Peak value"}),
                                ({"中文ToolStripMenuItem_Click", "zh-TW", "畫面", "峰值"}),
                                ({"中文ToolStripMenuItem1_Click", "zh-CN", "画面", "峰值"}),
                                ({"日本語ToolStripMenuItem_Click_1", "ja-JP", "画面切替", "ピーク値"})}
                ' OK is queued before the click for the message box that the handler shows.
                Dialogs.Press("OK")
                Click(form, choice(0))
                Assert.Equal(choice(1), IO.File.ReadAllText(ini).Trim())
                form = Open()
                Assert.Equal(choice(1), Thread.CurrentThread.CurrentUICulture.Name)
                Assert.Equal(choice(2), form.画面切替ToolStripMenuItem.Text)
                Assert.Equal(choice(3), Chart(form, 1).Chart1.Titles(0).Text)
                Assert.Equal(App.Resources.MMS統計データ, form.Text)
            Next
        Finally
            IO.File.Delete(ini)
            Thread.CurrentThread.CurrentUICulture = uiCulture
        End Try
    End Sub

End Class
