Imports System.Diagnostics
Imports System.IO
Imports System.Management
Imports System.Net.Http
Imports System.Runtime.Intrinsics.X86
Imports System.Text.Json
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' Method to process rows sequentially and update TextBox with the current file
    Private Async Function ProcessVideoFilesAsync() As Task

        If DataGridView1.Rows.Count = 0 Then
            MessageBox.Show(GetLocalizedString("No_data_To_processing"), GetLocalizedString("Error"))
            AppendTextSafe(RichTextBox1, GetLocalizedString("No_data_To_processing"), False)
            Return
        End If

        ' Create a new CancellationTokenSource
        cancellationTokenSource1 = New CancellationTokenSource()

        ' Create a CancellationToken that will be used to check for cancellation
        Dim cancellationToken1 As CancellationToken = cancellationTokenSource1.Token

        ' Disable the Start button
        StartBTN.Enabled = False ' Disable the Start button before starting

        ' Capture the rows
        Dim rows As DataGridViewRowCollection = DataGridView1.Rows

        ' Process rows sequentially
        ' Use Task.Run to process the files in a separate thread
        Await Task.Run(Async Function()
                           ' This loop runs on a thread-pool thread, so the controls it touches go
                           ' through the Safe helpers or Invoke. Cancellation is checked here
                           ' between files, and RunProcess ends a whisper-cli that is running.
                           For Each row As DataGridViewRow In rows
                               ' Check for cancellation before processing each file
                               If cancellationToken1.IsCancellationRequested Then Exit For

                               ' This skips the grid's placeholder row for new entries, which has
                               ' no file data.
                               If Not row.IsNewRow Then
                                   ' Set StatusLbl with the file name
                                   SetTextSafe($"Current file: {row.Cells("FileName").Value?.ToString()}", StatusLbl)
                                   Await ProcessSingleRowSync(row, cancellationToken1)

                                   ' Update percentage of total duration processed
                                   If totalSec <> -1 Then
                                       ' Convert the time strings to TimeSpan objects
                                       Dim duration As TimeSpan = ParseTimeString(row.Cells("Timing").Value?.ToString())
                                       ' currentSec adds up across files, and the bar shows the
                                       ' running total against totalSec. For example, with
                                       ' totalSec 600 and two files of 150 s each, the bar reads
                                       ' 25 and then 50.
                                       currentSec += TimeSpanToSeconds(duration)
                                       ' Calculate percentage processed
                                       Dim percentageProcessed As Integer = CInt((currentSec / totalSec) * 100)
                                       ' Update progress bar
                                       Downloading.SafeSetProgressBarValue(ProgressBar1, percentageProcessed) ' Use SafeSetProgressBarValue for safety
                                   End If
                               End If
                           Next
                       End Function)

        ' Set progress bar value to 100 to indicate completion; a cancelled run did not complete
        If Not cancellationToken1.IsCancellationRequested Then Downloading.SafeSetProgressBarValue(ProgressBar1, 100)
        ' Enable the Start button
        StartBTN.Enabled = True
        ' Properly handle the MessageBox in an async context
        If Not cancellationToken1.IsCancellationRequested Then
            MessageBox.Show(GetLocalizedString("Processing_completed"), GetLocalizedString("Success"))
            AppendTextSafe(RichTextBox1, GetLocalizedString("Processing_completed"), False)
        End If
        ' A totalSec of -1 turns off per-file percentage updates until something sets totalSec
        ' again.
        totalSec = -1
    End Function

    ' Processes a single row
    Private Async Function ProcessSingleRowSync(row As DataGridViewRow, cancellationToken1 As CancellationToken) As Task
        ' Every exception is caught here and logged with the row index, so one bad file does not
        ' stop the rest of the batch.
        Try
            Dim fileName As String = row.Cells("FileName").Value?.ToString()
            Dim filePath As String = If(row.Cells("FilePath").Value?.ToString(), "")
            Dim model As String = If(row.Cells("Model").Value?.ToString(), "")
            ' Rows with no path are skipped without any log entry.
            If String.IsNullOrEmpty(filePath) Then
                Return ' Exit if filePath is empty
            End If

            ' Check if file exists before proceeding
            If Not File.Exists(filePath) Then
                AppendTextSafe(RichTextBox1, GetLocalizedString("File_not_found") & filePath, False)
                Return
            End If

            ' Attempt to extract audio
            If ExtractAudioFromVideo(filePath, "audio.wav") Then
                ' Proceed with generating Whisper command

                Dim selectedModel As ModelRow = Nothing

                ' Check if the model name is valid and exists in modelRows
                If Not String.IsNullOrEmpty(model) AndAlso modelRows.ContainsKey(model) Then
                    ' selectedModel stays Nothing when the name is empty or is not a key in
                    ' modelRows, and it is passed to GenerateWhisperCommand that way.
                    selectedModel = modelRows.Item(model)
                End If

                'GET Whisper Command
                Dim Command As String = ""
                ' This method runs inside the Task.Run worker, so the call is marshalled to the UI
                ' thread with Invoke.
                If Me.InvokeRequired Then
                    Command = Me.Invoke(Function()
                                            Return GenerateWhisperCommand(selectedModel, row)
                                        End Function)
                Else
                    Command = GenerateWhisperCommand(selectedModel, row)
                End If


                ' Start the process and capture output
                RunProcess(WhisperExeFullPath, Command, RichTextBox1, cancellationToken1, False)

                ' Update the RichTextBox with new output
                If RichTextBox1.InvokeRequired Then
                    RichTextBox1.Invoke(Sub() ScrollToEnd(RichTextBox1))
                Else
                    RichTextBox1.Update()
                End If

                ' Delete the audio file after processing
                Try
                    ' Every row uses the same audio.wav in the working directory, which only works
                    ' because rows run one at a time. A failed delete is ignored.
                    DeleteLocalFile("audio.wav")
                Catch ex As Exception
                    ' Log the exception if necessary
                End Try
            Else
                AppendTextSafe(RichTextBox1, GetLocalizedString("Failed_to_extract_audio") & filePath, False)

                ' Delete the audio file after processing
                Try
                    ' The file is also removed when extraction fails, so nothing from this attempt
                    ' is left for the next row.
                    DeleteLocalFile("audio.wav")
                Catch ex As Exception
                    ' Log the exception if necessary
                End Try

            End If

        Catch ex As Exception
            AppendTextSafe(RichTextBox1, $"{GetLocalizedString("Error_processing_line")}{row.Index}: {ex.Message}", False)
            ' Delete the audio file after processing
            Try
                ' This cleanup also runs after an unexpected error, and its own failure is
                ' swallowed so the row loop continues.
                DeleteLocalFile("audio.wav")
            Catch exx As Exception
                ' Log the exception if necessary
            End Try
        End Try

    End Function

    ' Async version of ExtractAudioFromVideo
    Public Async Function ExtractAudioFromVideoAsync(videoPath As String, Optional outputAudio As String = "audio.wav") As Task(Of Boolean)
        ' This wraps the synchronous extractor in Task.Run so that an await from the UI thread
        ' does not block it.
        Return Await Task.Run(Function() ' Start a new task
                                  Return ExtractAudioFromVideo(videoPath, outputAudio)
                              End Function)
    End Function

    Private Async Sub DownloadAndInstallAuto_BTN_Click(sender As Object, e As EventArgs) Handles DownloadAndInstallAuto_BTN.Click
        DownloadAndInstallAuto_BTN.Enabled = False
        ' The download URL is taken from the first link of the label. The button is re-enabled on
        ' both success and failure.
        If Await DownloadAndExtractAsync(Whisper_Name_Lbl.Links(0).LinkData.ToString, WhisperFolder, Nothing) = True Then
            MessageBox.Show(GetLocalizedString("WhisperDownloadTrue"), GetLocalizedString("Success"))
            DownloadAndInstallAuto_BTN.Enabled = True
        Else
            MessageBox.Show(GetLocalizedString("WhisperDownloadFalse"), GetLocalizedString("Error"))
            DownloadAndInstallAuto_BTN.Enabled = True
        End If

    End Sub
    Private Async Sub DownloadMediumModel_BTN_Click(sender As Object, e As EventArgs) Handles DownloadMediumModel_BTN.Click
        DownloadMediumModel_BTN.Enabled = False
        If Await DownloadAndExtractAsync("https://huggingface.co/ggerganov/whisper.cpp/resolve/main/ggml-medium.bin", ModelFolder, Nothing) = True Then
            MessageBox.Show(GetLocalizedString("WhisperDownloadTrue"), GetLocalizedString("Success"))
            DownloadMediumModel_BTN.Enabled = True
        Else
            MessageBox.Show(GetLocalizedString("WhisperDownloadFalse"), GetLocalizedString("Error"))
            DownloadMediumModel_BTN.Enabled = True
        End If

    End Sub


    Private Async Sub StartBTN_Click(sender As Object, e As EventArgs) Handles StartBTN.Click
        totalSec = DataGridView1.Rows.Cast(Of DataGridViewRow)().Sum(Function(r) TimeSpanToSeconds(ParseTimeString(r.Cells("Timing").Value?.ToString())))
        ' Without a known duration the progress stays off.
        If totalSec = 0 Then totalSec = -1
        currentSec = 0
        ProgressBar1.Value = 0
        Await ProcessVideoFilesAsync()
    End Sub

    Private Sub CancelBTN_Click(sender As Object, e As EventArgs) Handles CancelBTN.Click
        cancellationTokenSource1?.Cancel()
    End Sub

    ''' <summary>
    ''' The media's duration as ffmpeg reports it; zero when it reports none or cannot run.
    ''' </summary>
    Public Function GetDuration(filePath As String) As TimeSpan
        Try
            Dim info As New ProcessStartInfo(Path.GetFullPath(ffmpegExeFullPath), $"-nostdin -hide_banner -i ""{filePath}""") With {
                .UseShellExecute = False, .RedirectStandardError = True, .CreateNoWindow = True}
            Using process As Process = Process.Start(info)
                Dim match = Regex.Match(process.StandardError.ReadToEnd(), "Duration: (\d+:\d+:\d+\.\d+)")
                process.WaitForExit()
                Return If(match.Success, TimeSpan.Parse(match.Groups(1).Value), TimeSpan.Zero)
            End Using
        Catch ex As Exception
            Return TimeSpan.Zero
        End Try
    End Function

    Public Function ParseTimeString(text As String) As TimeSpan
        Dim result As TimeSpan
        TimeSpan.TryParse(text, result)
        Return result
    End Function

    Public Function TimeSpanToSeconds(time As TimeSpan) As Double
        Return time.TotalSeconds
    End Function

    ''' <summary>
    ''' ffmpeg writes the sound as the 16 kHz mono WAV that whisper-cli reads.
    ''' </summary>
    Public Function ExtractAudioFromVideo(videoPath As String, outputAudio As String) As Boolean
        Return RunProcess(ffmpegExeFullPath, $"-nostdin -hide_banner -y -i ""{videoPath}"" -vn -ar 16000 -ac 1 -c:a pcm_s16le ""{outputAudio}""",
                          RichTextBox1, CancellationToken.None, False) = 0 AndAlso File.Exists(outputAudio)
    End Function

    ''' <summary>
    ''' whisper-cli's arguments for the row's file, also shown in ExampleCommand_TB. Without a row
    ''' they are an example for a file named "input".
    ''' </summary>
    Public Function GenerateWhisperCommand(selectedModel As ModelRow, row As DataGridViewRow) As String
        Dim filePath As String = If(row?.Cells("FilePath").Value?.ToString(), "input")
        Dim outputFolder As String = If(SameInput.Checked, Path.GetDirectoryName(filePath), OutputFolder_TB.Text)
        Dim command As String = $"-m ""{selectedModel.PathTextBox?.Text}"" -f ""audio.wav"" -l {LangWhisper_Combo.Text}"
        For Each formatBox In {otxt_CB, ovtt_CB, osrt_CB, olrc_CB, ocsv_CB, oj_CB}
            ' otxt_CB gives -otxt, oj_CB gives -oj.
            If formatBox.Checked Then command &= " -" & formatBox.Name.Replace("_CB", "")
        Next
        command = $"{command} -of ""{Path.Combine(outputFolder, Path.GetFileNameWithoutExtension(filePath))}"" {UserDefCommand_TB.Text}".Trim()
        ExampleCommand_TB.Text = $"{WhisperExe} {command}"
        Return command
    End Function

    Private Sub WhisperSettings_Changed(sender As Object, e As EventArgs) Handles otxt_CB.CheckedChanged, ovtt_CB.CheckedChanged, osrt_CB.CheckedChanged,
            olrc_CB.CheckedChanged, ocsv_CB.CheckedChanged, oj_CB.CheckedChanged, LangWhisper_Combo.SelectedIndexChanged, UserDefCommand_TB.TextChanged,
            SameInput.CheckedChanged, OutputFolder_TB.TextChanged, Preferred_model_Combo.SelectedIndexChanged
        Dim selectedModel As ModelRow = Nothing
        modelRows.TryGetValue(Preferred_model_Combo.Text, selectedModel)
        GenerateWhisperCommand(selectedModel, Nothing)
    End Sub

    ''' <summary>
    ''' Runs exe, writing the command and then its output line by line into box (in place of the
    ''' box's text when replace), and returns its exit code when it ends, -1 when it cannot start.
    ''' A cancelled token ends it.
    ''' </summary>
    Public Function RunProcess(exe As String, arguments As String, box As RichTextBox, token As CancellationToken, replace As Boolean) As Integer
        AppendTextSafe(box, $"{Path.GetFileName(exe)} {arguments}", replace)
        Try
            Using process As New Process()
                ' A full path, as Mono starts a relative one only when it has the run bit.
                process.StartInfo = New ProcessStartInfo(Path.GetFullPath(exe), arguments) With {
                    .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
                AddHandler process.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then AppendTextSafe(box, e.Data, False)
                AddHandler process.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then AppendTextSafe(box, e.Data, False)
                process.Start()
                process.BeginOutputReadLine()
                process.BeginErrorReadLine()
                Using token.Register(Sub() If Not process.HasExited Then process.Kill())
                    process.WaitForExit()
                End Using
                Return process.ExitCode
            End Using
        Catch ex As Exception
            AppendTextSafe(box, ex.Message, False)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The latest release of owner/repo from GitHub's API; its assets only when withAssets.
    ''' </summary>
    Public Shared Async Function GetLatestReleaseInfo(owner As String, repo As String, withAssets As Boolean) As Task(Of GitHubRelease)
        Using client As New HttpClient()
            client.DefaultRequestHeaders.UserAgent.ParseAdd("WhisperCublasDesktop")
            Using json = JsonDocument.Parse(Await client.GetStringAsync($"https://api.github.com/repos/{owner}/{repo}/releases/latest"))
                Dim root = json.RootElement
                Dim release As New GitHubRelease With {.TagName = root.GetProperty("tag_name").GetString(),
                    .Name = root.GetProperty("name").GetString(), .PublishedAt = root.GetProperty("published_at").GetDateTime()}
                If withAssets Then
                    release.Assets = root.GetProperty("assets").EnumerateArray().Select(Function(a) New GitHubAsset With {
                        .Name = a.GetProperty("name").GetString(), .DownloadUrl = a.GetProperty("browser_download_url").GetString()}).ToList()
                End If
                Return release
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The graphics cards' names from WMI; "-" where WMI is missing (Mono throws NotImplementedException).
    ''' </summary>
    Public Shared Function GetGraphicsCardName() As String
        Try
            Using searcher As New ManagementObjectSearcher("SELECT Name FROM Win32_VideoController")
                Return String.Join(", ", searcher.Get().Cast(Of ManagementObject)().Select(Function(m) m("Name")?.ToString()))
            End Using
        Catch ex As Exception
            Return "-"
        End Try
    End Function

    ''' <summary>
    ''' The name and URL of the release's x64 build for the card (this machine's when Nothing):
    ''' the newest cuBLAS build for NVIDIA, else the CPU build.
    ''' </summary>
    Public Shared Function GetWhisperCppBuild(release As GitHubRelease, Optional card As String = Nothing) As Tuple(Of String, String)
        If card Is Nothing Then card = GetGraphicsCardName()
        Dim builds = release.Assets.Where(Function(a) a.Name.EndsWith("-x64.zip", StringComparison.OrdinalIgnoreCase))
        Dim build = If(card.IndexOf("NVIDIA", StringComparison.OrdinalIgnoreCase) >= 0,
                       builds.Where(Function(a) a.Name.Contains("cublas")).OrderByDescending(Function(a) a.Name).FirstOrDefault(),
                       builds.FirstOrDefault(Function(a) a.Name.StartsWith("whisper-bin")))
        Return Tuple.Create(build.Name, build.DownloadUrl)
    End Function

    ''' <summary>
    ''' Downloads url into folder, with progress on PB when one is given. A .zip is extracted into
    ''' a subfolder named after it, any other file is kept as it is. False on failure.
    ''' </summary>
    Public Shared Async Function DownloadAndExtractAsync(url As String, folder As String, PB As ProgressBar) As Task(Of Boolean)
        Try
            Dim fileName = Path.GetFileName(New Uri(url).LocalPath)
            Dim target = Path.Combine(folder, fileName)
            Directory.CreateDirectory(folder)
            Using client As New HttpClient(), response = Await client.GetAsync(url, HttpCompletionOption.ResponseHeadersRead)
                response.EnsureSuccessStatusCode()
                Dim total = response.Content.Headers.ContentLength.GetValueOrDefault()
                Using input = Await response.Content.ReadAsStreamAsync(), output = File.Create(target)
                    Dim buffer(81919) As Byte
                    Dim done As Long = 0
                    Dim read = Await input.ReadAsync(buffer, 0, buffer.Length)
                    Do While read > 0
                        Await output.WriteAsync(buffer, 0, read)
                        done += read
                        If PB IsNot Nothing AndAlso total > 0 Then Downloading.SafeSetProgressBarValue(PB, CInt(done * 100 \ total))
                        read = Await input.ReadAsync(buffer, 0, buffer.Length)
                    Loop
                End Using
            End Using
            If fileName.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) Then
                Dim subfolder = Path.Combine(folder, Path.GetFileNameWithoutExtension(fileName))
                If Directory.Exists(subfolder) Then Directory.Delete(subfolder, True)
                ZipFile.ExtractToDirectory(target, subfolder)
                File.Delete(target)
            End If
            If PB IsNot Nothing Then Downloading.SafeSetProgressBarValue(PB, 100)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Structure ModelRow
        Public ModelTextBox As TextBox
        Public PathTextBox As TextBox
        Public StatusLabel As Label
        Public BrowseButton As Button
        Public RemoveButton As Button
    End Structure

    Public Structure CheckFilesType
        Public Result As Boolean
        Public Text As String
        Public Whisper As Boolean
        Public ffmpeg As Boolean
        Public Model As Boolean
    End Structure

    Public Structure TranscribedString

        Public TimeStart As String
        Public TimeEnd As String
        Public Text As String
        Public FullString As String

    End Structure

End Class
''' <summary>
''' This is a name/value pair used to save the state of one control.
''' </summary>
Public Class ControlState
    Public Property Name As String
    Public Property Value As Object
End Class
Public Class AppSettings
    ''' <summary>
    ''' These defaults apply when no saved value replaces them.
    ''' </summary>
    Public Property Language As String = "en"
    Public Property Theme As String = "Light"
    Public Property Controls As List(Of ControlState) = New List(Of ControlState)() ' Salva lo stato dei controlli
End Class
