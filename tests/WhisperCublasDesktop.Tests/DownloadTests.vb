Imports System.IO.Compression
Imports System.Net

Public Class DownloadTests
    ''' <summary>
    ''' Serves the given files over HTTP on 127.0.0.1 until disposed; any other path gets 404.
    ''' </summary>
    Private NotInheritable Class FileServer
        Implements IDisposable
        Private ReadOnly listener As New HttpListener()
        Public ReadOnly Url As String

        Public Sub New(files As Dictionary(Of String, Byte()))
            Dim port = New Random().Next(20000, 60000)
            Url = $"http://127.0.0.1:{port}/"
            listener.Prefixes.Add(Url)
            listener.Start()
            Task.Run(Sub()
                         While listener.IsListening
                             Dim context = listener.GetContext()
                             Dim body As Byte() = Nothing
                             context.Response.StatusCode = If(files.TryGetValue(context.Request.Url.AbsolutePath, body), 200, 404)
                             If body IsNot Nothing Then context.Response.OutputStream.Write(body, 0, body.Length)
                             context.Response.Close()
                         End While
                     End Sub)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Close()
        End Sub
    End Class

    <Fact>
    Public Sub ZipIsExtractedIntoItsSubfolderAModelIsSavedAndAFailingAddressGivesFalse()
        NewFolder()
        ' Off the test thread, where an earlier form left its synchronization context.
        Dim download = Function(url As String, folder As String, bar As ProgressBar) Task.Run(Function() Form1.DownloadAndExtractAsync(url, folder, bar)).Result
        Dim zip As New MemoryStream()
        Using archive As New ZipArchive(zip, ZipArchiveMode.Create, True)
            Using writer As New StreamWriter(archive.CreateEntry("bin/whisper-cli.exe").Open())
                writer.Write("build")
            End Using
        End Using
        Dim model = Enumerable.Range(0, 300000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Using server As New FileServer(New Dictionary(Of String, Byte()) From {{"/whisper-bin-x64.zip", zip.ToArray()}, {"/ggml-tiny.bin", model}})
            Assert.True(download(server.Url & "whisper-bin-x64.zip", "Whisper", Nothing))
            Assert.Equal("build", File.ReadAllText(Path.Combine("Whisper", "whisper-bin-x64", "bin", "whisper-cli.exe")))
            Assert.Empty(Directory.GetFiles("Whisper"))

            Dim bar As New ProgressBar()
            Assert.True(download(server.Url & "ggml-tiny.bin", "Models", bar))
            Assert.Equal(model, File.ReadAllBytes(Path.Combine("Models", "ggml-tiny.bin")))
            Assert.Equal(100, bar.Value)

            Assert.False(download(server.Url & "ggml-none.bin", "Models", Nothing))
            Assert.False(File.Exists(Path.Combine("Models", "ggml-none.bin")))
        End Using
    End Sub

    <Fact>
    Public Sub CuBlasBuildIsChosenForNvidiaAndTheCpuBuildWithoutIt()
        Dim release As New GitHubRelease With {.Assets = {"whisper-bin-Win32.zip", "whisper-bin-x64.zip", "whisper-blas-bin-x64.zip",
            "whisper-cublas-11.8.0-bin-x64.zip", "whisper-cublas-12.4.0-bin-x64.zip"}.Select(Function(n) New GitHubAsset With {.Name = n, .DownloadUrl = "https://host/" & n}).ToList()}
        Assert.Equal(Tuple.Create("whisper-cublas-12.4.0-bin-x64.zip", "https://host/whisper-cublas-12.4.0-bin-x64.zip"),
                     Form1.GetWhisperCppBuild(release, "NVIDIA GeForce RTX 3060"))
        ' No WMI here: the card's look-up gives none.
        Assert.Equal("whisper-bin-x64.zip", Form1.GetWhisperCppBuild(release).Item1)
    End Sub

    <Fact>
    Public Sub MissingToolsAtStartShowTheDownloadDialogWithWhatWasFound()
        NewFolder()
        Directory.CreateDirectory("ffmpeg")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ffmpeg.exe"), Path.Combine("ffmpeg", "ffmpeg.exe"))
        Dim form = OpenForm()
        Assert.NotNull(DownloadDialog)
        Assert.Equal({"Not found", "Found", "Not found"},
                     {DownloadDialog.WhisperState_Lbl.Text, DownloadDialog.fffmpegState_Lbl.Text, DownloadDialog.ModelState_Lbl.Text})
        Assert.StartsWith("The program needs Whisper", DownloadDialog.Text_TB.Text)
        Assert.Contains("File whisper-cli.exe is not exist.", form.RichTextBox1.Text)
        form.Close()
    End Sub
End Class
