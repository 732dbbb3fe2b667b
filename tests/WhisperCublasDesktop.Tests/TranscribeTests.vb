''' <summary>
''' Runs transcriptions end to end on a form over a laid-out folder, using media that ffmpeg
''' generates and the whisper-cli that LaidOutFolder copies in. The tests either press StartBTN and
''' pump until the "Processing completed." message box is recorded, or call GenerateWhisperCommand
''' and RunProcess directly. FormWithOneFile supplies a form with one 1 s row whose output is
''' written beside the input.
''' </summary>
Public Class TranscribeTests
    <Fact>
    Public Sub TwoFilesAddedWithBrowseAreTranscribedIntoTheOutputFolder()
        Dim folder = LaidOutFolder()
        Dim output = Directory.CreateDirectory(Path.Combine(folder, "out")).FullName
        Dim form = OpenForm()
        FilesToPick.Enqueue(MakeMedia("one.wav", 3))
        form.Browse_Input_BTN.PerformClick()
        FilesToPick.Enqueue(MakeMedia("two.wav", 1))
        form.Browse_Input_BTN.PerformClick()
        Assert.Equal("00:00:03", form.DataGridView1.Rows(0).Cells("Timing").Value)
        form.OutputFolder_TB.Text = output
        form.otxt_CB.Checked = True
        form.osrt_CB.Checked = True

        Dim progress As New HashSet(Of Integer)
        form.StartBTN.PerformClick()
        ' AndAlso binds tighter than OrElse, and Add(...) AndAlso False is always False. Each pass
        ' therefore records the bar's value, and only the completion message ends the wait.
        Pump(Function() progress.Add(form.ProgressBar1.Value) AndAlso False OrElse Messages.Contains("Processing completed."))

        ' Only values present at a polling pass are caught, and 75 must be among them.
        Assert.Contains(75, progress)
        Assert.Equal("[stand-in segment 1]" & vbLf, File.ReadAllText(Path.Combine(output, "one.txt")))
        Assert.Contains("00:00:00,000 --> 00:00:01,000", File.ReadAllText(Path.Combine(output, "two.srt")))
        Assert.Equal(2, Directory.GetFiles(output, "*.txt").Length)
        Assert.Contains("saving output to", form.RichTextBox1.Text)
        ' The intermediate audio.wav that whisper-cli reads is expected to be removed once the run
        ' ends.
        Assert.False(File.Exists("audio.wav"))
        form.Close()
    End Sub

    <Fact>
    Public Sub CommandHasTheModelTheLanguageAFlagACheckedFormatAndTheOutputName()
        Dim folder = LaidOutFolder()
        Dim form = OpenForm()
        form.DataGridView1.Rows.Add("a.mp4", Path.Combine(folder, "media", "a.mp4"), "Models/ggml-test.bin", "00:00:01")
        Dim row = form.DataGridView1.Rows(0)
        Dim model = CType(PrivateField(form, "modelRows"), Dictionary(Of String, Form1.ModelRow))("Models/ggml-test.bin")
        form.LangWhisper_Combo.Text = "de"
        form.ovtt_CB.Checked = True
        form.oj_CB.Checked = True
        form.OutputFolder_TB.Text = "/out"
        form.UserDefCommand_TB.Text = "-t 4"

        ' The argument order is: model, "audio.wav" input, language, the checked formats in order,
        ' output path (folder plus the file name without extension), then the user's own text
        ' last.
        Assert.Equal("-m ""Models/ggml-test.bin"" -f ""audio.wav"" -l de -ovtt -oj -of ""/out/a"" -t 4", form.GenerateWhisperCommand(model, row))
        form.SameInput.Checked = True
        ' With SameInput checked, the output name is built from the input's own folder instead of
        ' OutputFolder_TB.
        Assert.Contains($"-of ""{Path.Combine(folder, "media", "a")}""", form.GenerateWhisperCommand(model, row))
        Assert.Equal("whisper-cli.exe " & form.GenerateWhisperCommand(model, row), form.ExampleCommand_TB.Text)
        form.Close()
    End Sub

    ''' <summary>
    ''' A form whose one row, a file of 1 s, is to be transcribed into a .txt beside it.
    ''' </summary>
    Private Shared Function FormWithOneFile() As Form1
        ' Each call lays out a new working folder, so the output .txt appears in
        ' Environment.CurrentDirectory.
        LaidOutFolder()
        Dim form = OpenForm()
        form.SameInput.Checked = True
        form.otxt_CB.Checked = True
        form.DataGridView1.Rows.Add("here.wav", MakeMedia("here.wav", 1), "Models/ggml-test.bin", "00:00:01")
        Return form
    End Function

    <Fact>
    Public Sub MissingFileIsReportedAndTheNextRowStillRuns()
        Dim form = FormWithOneFile()
        Dim folder = Environment.CurrentDirectory
        ' The missing file is inserted at row 0, so it is reached first and the run must carry on
        ' to here.wav.
        form.DataGridView1.Rows.Insert(0, "gone.wav", Path.Combine(folder, "gone.wav"), "Models/ggml-test.bin", "00:00:01")
        form.StartBTN.PerformClick()
        Pump(Function() Messages.Contains("Processing completed."))
        Assert.Contains("File not found: " & Path.Combine(folder, "gone.wav"), form.RichTextBox1.Text)
        Assert.True(File.Exists(Path.Combine(folder, "here.txt")))
        form.Close()
    End Sub

    <Fact>
    Public Sub CancelStopsTheRunAndEndsARunningTool()
        Dim form = FormWithOneFile()
        form.StartBTN.PerformClick()
        form.CancelBTN.PerformClick()
        ' StartBTN being enabled again marks the end of the run; the quick cancel must stop it
        ' before here.txt is written.
        Pump(Function() form.StartBTN.Enabled)
        Assert.False(File.Exists("here.txt"))

        ' The token cancels after 300 ms, so RunProcess must end the 30 s sleep well within the 10
        ' s bound and return a non-zero code.
        Dim cancel As New CancellationTokenSource(300)
        Dim watch = Stopwatch.StartNew()
        Assert.NotEqual(0, form.RunProcess("/bin/sleep", "30", form.RichTextBox1, cancel.Token, False))
        Assert.True(watch.Elapsed.TotalSeconds < 10)
        form.Close()
    End Sub
End Class
