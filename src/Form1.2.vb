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
                           ' through the Safe helpers or Invoke. Cancellation is checked only
                           ' between files, so a file already started runs to the end.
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
                                       Dim time1 As TimeSpan = ParseTimeString(row.Cells("Timing").Value?.ToString())
                                       ' currentSec adds up across files, and the bar shows the
                                       ' running total against totalSec. For example, with
                                       ' totalSec 600 and two files of 150 s each, the bar reads
                                       ' 25 and then 50.
                                       currentSec += TimeSpanToSeconds(time1)
                                       ' Calculate percentage processed
                                       Dim percentageProcessed As Integer = CInt((currentSec / totalSec) * 100)
                                       ' Update progress bar
                                       SafeSetProgressBarValue(percentageProcessed) ' Use SafeSetProgressBarValue for safety
                                   End If
                               End If
                           Next
                       End Function)

        ' Set progress bar value to 100 to indicate completion
        SafeSetProgressBarValue(100)
        ' Enable the Start button
        StartBTN.Enabled = True
        ' Properly handle the MessageBox in an async context
        MessageBox.Show(GetLocalizedString("Processing_completed"), GetLocalizedString("Success"))
        AppendTextSafe(RichTextBox1, GetLocalizedString("Processing_completed"), False)
        ' A totalSec of -1 turns off per-file percentage updates until something sets totalSec
        ' again.
        totalSec = -1
    End Function

    ' New method to process a single row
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
                W(WhisperExeFullPath, Command, RichTextBox1, cancellationToken1, False)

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

    ' Async version of your ExtractAudioFromVideo method
    Public Async Function ExtractAudioFromVideoAsync(videoPath As String, Optional outputAudio As String = "audio.wav") As Task(Of Boolean)
        ' This wraps the synchronous extractor in Task.Run so that an await from the UI thread
        ' does not block it.
        Return Await Task.Run(Function() ' Start a new task
                                  Return ExtractAudioFromVideo(videoPath, outputAudio)
                              End Function)
    End Function

    Private Async Sub DownloadAndInstallAuto_BTN_Click(sender As Object, e As EventArgs)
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
    Private Async Sub DownloadMediumModel_BTN_Click(sender As Object, e As EventArgs)
        DownloadAndInstallAuto_BTN.Enabled = False
        If Await DownloadAndExtractAsync("https://huggingface.co/ggerganov/whisper.cpp/resolve/main/ggml-medium.bin", ModelFolder, Nothing) = True Then
            MessageBox.Show(GetLocalizedString("WhisperDownloadTrue"), GetLocalizedString("Success"))
            DownloadAndInstallAuto_BTN.Enabled = True
        Else
            MessageBox.Show(GetLocalizedString("WhisperDownloadFalse"), GetLocalizedString("Error"))
            DownloadAndInstallAuto_BTN.Enabled = True
        End If

    End Sub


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
