Imports System.Text.Json
Imports EasyFormTranslator
Imports System.IO.Compression


Public Class Downloading
    ''' <summary>
    ''' Holds which of the three requirements (Whisper, ffmpeg, model) were found; the Load handler
    ''' reads it to set the labels, and GettingDownloads reads it to skip parts already present.
    ''' </summary>
    Public Property CheckResult As Form1.CheckFilesType

    ''' <summary>
    ''' Maps a language name to a key-to-text table; GetLocalizedString looks here first and falls
    ''' back to enLangDict.
    ''' </summary>
    Public Property translations As New Dictionary(Of String, Dictionary(Of String, String))
    Public Property enLangDict As New Dictionary(Of String, String)
    Public Property currentLanguage As String
    ''' <summary>
    ''' Target folders that GettingDownloads passes to Form1.DownloadAndExtractAsync, one per
    ''' requirement.
    ''' </summary>
    Public Property WhisperFolder As String
    Public Property ffmpegFolder As String
    Public Property ModelFolder As String

    Private WhisperGitLink As String
    Private ffmpegLink As String

    ''' <summary>
    ''' Yes is the only result that the FormClosing handler leaves unchanged.
    ''' </summary>
    Private Sub Restart_BTN_Click(sender As Object, e As EventArgs) Handles Restart_BTN.Click
        DialogResult = DialogResult.Yes
    End Sub

    Private Sub Cancel_BTN_Click(sender As Object, e As EventArgs) Handles Cancel_BTN.Click
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Any close other than through Restart ends up as Cancel, so the result is Yes only after
    ''' Restart was pressed.
    ''' </summary>
    Private Sub Downloading_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If DialogResult <> DialogResult.Yes Then
            DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' The translation tables must be set before the form loads, because LabelChanger already looks
    ''' up localized text. Restart stays disabled until the downloads succeed.
    ''' </summary>
    Private Sub Downloading_Load(sender As Object, e As EventArgs) Handles Me.Load
        LabelChanger(WhisperState_Lbl, CheckResult.Whisper, Whisper_PB)
        LabelChanger(ffmpegState_Lbl, CheckResult.ffmpeg, ffmpeg_PB)
        LabelChanger(ModelState_Lbl, CheckResult.Model, Model_PB)
        LoadTranslation()
        Restart_BTN.Enabled = False
    End Sub

    Public Sub LoadTranslation()
        ' Get the localized strings
        Dim foundText As String = GetLocalizedString("Found")

        Whispertxt_Lbl.Text = GetLocalizedString("WhisperStateTXT")
        ffmpegtxt_Lbl.Text = GetLocalizedString("ffmpegStateTXT")
        Modeltxt_Lbl.Text = GetLocalizedString("ModelStateTXT")

        Restart_BTN.Text = GetLocalizedString("RestartApp")
        Download_BTN.Text = GetLocalizedString("Download")
        Cancel_BTN.Text = GetLocalizedString("Cancel")
        Text_TB.Text = GetLocalizedString("Program_requirements")

    End Sub

    ''' <summary>
    ''' A found item shows green text and a full bar. A missing item shows red text and keeps the
    ''' bar at its current value.
    ''' </summary>
    Public Sub LabelChanger(lbl As Label, result As Boolean, PB As ProgressBar)
        Restart_BTN.Enabled = False
        If result Then
            lbl.Text = GetLocalizedString("Found")
            lbl.ForeColor = Color.Green
            PB.Value = 100
        Else
            lbl.Text = GetLocalizedString("NotFound")
            lbl.ForeColor = Color.Red

        End If
    End Sub

    ''' <summary>
    ''' When called from a non-UI thread, the call is passed to the control's thread through Invoke.
    ''' The value is then clamped to the bar's range: with a range of 0 to 100, 150 becomes 100 and
    ''' -5 becomes 0.
    ''' </summary>
    Public Shared Sub SafeSetProgressBarValue(PB As ProgressBar, value As Integer)
        If PB.InvokeRequired Then
            PB.Invoke(New Action(Sub() SafeSetProgressBarValue(PB, value)))
        Else
            PB.Value = Math.Max(PB.Minimum, Math.Min(value, PB.Maximum))
        End If
    End Sub

    ''' <summary>
    ''' Uses this form's own tables and language with the shared lookup below.
    ''' </summary>
    Public Function GetLocalizedString(key As String) As String
        Return GetLocalizedString(key, translations, currentLanguage, enLangDict)
    End Function

    ''' <summary>
    ''' The text of key in currentLanguage, else in English, else the key itself. Form1 shares it.
    ''' </summary>
    Public Shared Function GetLocalizedString(key As String, translations As Dictionary(Of String, Dictionary(Of String, String)),
                                              currentLanguage As String, enLangDict As Dictionary(Of String, String)) As String
        ' Any exception in the lookup returns the key, so a missing text never breaks the UI. One
        ' example is ContainsKey throwing when currentLanguage is Nothing.
        Try
            ' Check if the key exists in the translations dictionary for the current language
            If translations.ContainsKey(currentLanguage) Then
                Dim langDict = translations(currentLanguage)
                If langDict.ContainsKey(key) Then
                    Return langDict(key)
                End If
            End If
            ' Example: a key missing from the current language but present in English returns the
            ' English text.
            If enLangDict.ContainsKey(key) Then
                Return enLangDict(key)
            End If
            Return key
        Catch ex As Exception
            Return key
        End Try
    End Function

    ''' <summary>
    ''' Takes the first release asset whose name ends in .zip, ignoring case. For whisper.cpp, its
    ''' URL is replaced by the second item from Form1.GetWhisperCppBuild. An empty string means no
    ''' zip asset was found.
    ''' </summary>
    Public Async Function GetGitURL(owner As String, repo As String) As Task(Of String)
        Dim latestRelease As GitHubRelease = Await Form1.GetLatestReleaseInfo(owner, repo, True)

        ' Find the asset with a name that ends with ".zip"
        Dim zipAsset As GitHubAsset = latestRelease.Assets.FirstOrDefault(Function(a) a.Name.EndsWith(".zip", StringComparison.OrdinalIgnoreCase))

        If repo = "whisper.cpp" Then
            zipAsset.DownloadUrl = Form1.GetWhisperCppBuild(latestRelease).Item2
        End If

        If zipAsset IsNot Nothing Then
            Return zipAsset.DownloadUrl
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Both release links are looked up before any download starts. Missing parts are then
    ''' downloaded in order (Whisper, ffmpeg, model), each driving its own progress bar. Parts
    ''' already found count as success.
    ''' </summary>
    Public Async Function GettingDownloads() As Task(Of Boolean)

        ' get Whisper link 
        Dim WhisperGitLink As String = Await GetGitURL("ggml-org", "whisper.cpp")
        Dim ffmpegLink As String = Await GetGitURL("BtbN", "FFmpeg-Builds")
        ' The model comes from a fixed address and is not resolved from a release.
        Dim ModelLink As String = "https://huggingface.co/ggerganov/whisper.cpp/resolve/main/ggml-medium.bin"

        Dim downWhisper As Boolean
        If CheckResult.Whisper = True Then
            downWhisper = True
        Else
            downWhisper = Await Form1.DownloadAndExtractAsync(WhisperGitLink, WhisperFolder, Whisper_PB)
        End If

        Dim downFFmpeg As Boolean
        If CheckResult.ffmpeg = True Then
            downFFmpeg = True
        Else
            downFFmpeg = Await Form1.DownloadAndExtractAsync(ffmpegLink, ffmpegFolder, ffmpeg_PB)

        End If

        Dim downModel As Boolean
        If CheckResult.Model = True Then
            downModel = True
        Else
            downModel = Await Form1.DownloadAndExtractAsync(ModelLink, ModelFolder, Model_PB)
        End If

        ' True only when all three parts are present or were downloaded successfully.
        Return downFFmpeg And downWhisper And downModel

    End Function

    ''' <summary>
    ''' The button is disabled during the await so that a second click cannot start a parallel run.
    ''' It is re-enabled on both outcomes, while Restart is enabled only on success.
    ''' </summary>
    Private Async Sub Download_BTN_Click(sender As Object, e As EventArgs) Handles Download_BTN.Click

        Download_BTN.Enabled = False
        Dim result As Boolean = Await GettingDownloads()
        If result Then
            Download_BTN.Enabled = True
            Restart_BTN.Enabled = True
            MsgBox(GetLocalizedString("DownloadingSuccess"), MsgBoxStyle.ApplicationModal, GetLocalizedString("Success"))
        Else
            Download_BTN.Enabled = True
            MsgBox(GetLocalizedString("WhisperDownloadFalse"), MsgBoxStyle.ApplicationModal, GetLocalizedString("Error"))
        End If
    End Sub
End Class
