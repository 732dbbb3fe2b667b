''' <summary>
''' Checks that choices made on Form1 are stored when it closes and restored when it opens again,
''' and that the Whisper build choice and the interface language take effect at once. Each reopening
''' goes through OpenForm, which resets SettingsManager.Settings to a new AppSettings. Any value
''' that comes back must therefore have been read from the files in the working folder.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub ChosenSettingsComeBackOnTheNextStart()
        ' Two builds are laid out so that choosing whisper-bin-x64 is a real change of the running
        ' Whisper.
        Dim folder = LaidOutFolder("whisper-bin-x64", "whisper-cublas-12.4.0-bin-x64")
        Directory.CreateDirectory("Translations")
        File.WriteAllText(Path.Combine("Translations", "de.json"), "{""StartBTN"": ""Starten""}")
        Dim form = OpenForm()
        form.UI_Lang_Combo.Text = "de"
        form.WhisperInstances_Combo.Text = "whisper-bin-x64"
        form.OutputFolder_TB.Text = folder
        form.osrt_CB.Checked = True
        form.LangWhisper_Combo.Text = "fr"
        ' Closing is what stores the choices; the second OpenForm must read them back.
        form.Close()

        form = OpenForm()
        Assert.Equal({"de", "whisper-bin-x64", folder, "fr", "Starten"},
                     {form.UI_Lang_Combo.Text, form.WhisperInstances_Combo.Text, form.OutputFolder_TB.Text, form.LangWhisper_Combo.Text, form.StartBTN.Text})
        Assert.True(form.osrt_CB.Checked)
        ' The path of the Whisper that runs follows the restored build choice, not only the
        ' combo's text.
        Assert.EndsWith(Path.Combine("whisper-bin-x64", "whisper-cli.exe"), PrivateField(form, "WhisperExeFullPath"))
        form.Close()
    End Sub

    <Fact>
    Public Sub WhisperInstanceChoiceSetsTheWhisperThatRunsAndAnUnknownOneFallsBackToTheLastFolder()
        LaidOutFolder("a-build", "b-build")
        Directory.CreateDirectory("Config")
        ' The saved choice names a build that does not exist, so the form must fall back to a
        ' folder that does.
        File.WriteAllText(Path.Combine("Config", "settings.json"), "{""Controls"": [{""Name"": ""WhisperInstances_Combo"", ""Value"": ""gone""}]}")
        Dim form = OpenForm()
        Assert.Equal({"a-build", "b-build"}, form.WhisperInstances_Combo.Items.Cast(Of String)().OrderBy(Function(i) i).ToArray())
        ' b-build is expected as the fallback; the items are sorted above because their listing
        ' order is not assumed.
        Assert.EndsWith(Path.Combine("b-build", "whisper-cli.exe"), PrivateField(form, "WhisperExeFullPath"))
        form.WhisperInstances_Combo.Text = "a-build"
        Assert.EndsWith(Path.Combine("a-build", "whisper-cli.exe"), PrivateField(form, "WhisperExeFullPath"))
        form.Close()
    End Sub

    <Fact>
    Public Sub LanguageChoiceTranslatesTheFormAndMissingKeysFallBackToEnglish()
        LaidOutFolder()
        Directory.CreateDirectory("Translations")
        File.WriteAllText(Path.Combine("Translations", "de.json"), "{""StartBTN"": ""Starten"", ""FileName"": ""Dateiname""}")
        Dim form = OpenForm()
        Assert.True(File.Exists(Path.Combine("Translations", "de.json")))
        Assert.Equal({"de"}, form.UI_Lang_Combo.Items.Cast(Of String)().ToArray())
        form.UI_Lang_Combo.Text = "de"
        ' Cancel has no German key, so GetLocalizedString gives the English text.
        Assert.Equal({"Starten", "Dateiname", "Cancel"}, {form.StartBTN.Text, form.FileName.HeaderText, form.GetLocalizedString("Cancel")})

        ' Ctrl+Shift+L writes the current language's file with every key, keeping existing
        ' translations and filling missing keys with English; StatusLbl is expected to be left
        ' out.
        Raise(form, "OnKeyUp", New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.L))
        Dim written = File.ReadAllText(Path.Combine("Translations", "de.json"))
        Assert.Contains("""StartBTN"": ""Starten""", written)
        Assert.Contains("""CancelBTN"": ""Cancel""", written)
        Assert.Contains("""Repeat_model"": ""This model is already loaded: <""", written)
        Assert.DoesNotContain("StatusLbl", written)
        form.Close()
    End Sub
End Class
