''' <summary>
''' Checks a first start over a fully laid-out folder: the five tabs, the Whisper help text arriving
''' in RichTextBox2 (which is pumped for), the default "auto" language, and no download dialog.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensWithItsTabsTheWhisperHelpAndTheLanguages()
        LaidOutFolder()
        Dim form = OpenForm()
        Assert.Equal({"Transcriber", "Models", "Console Output", "Whisper Settings", "Program Settings"},
                     form.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text).ToArray())
        Pump(Function() form.RichTextBox2.Text.Contains("usage: whisper-cli"))
        Assert.Equal("auto", form.LangWhisper_Combo.Text)
        Assert.Contains("Successfully", form.RichTextBox1.Text)
        Assert.Null(DownloadDialog)
        form.Close()
    End Sub
End Class
