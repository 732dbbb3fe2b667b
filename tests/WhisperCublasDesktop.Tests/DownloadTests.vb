Imports System.IO.Compression
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

''' <summary>
''' Checks how Form1 fetches its tools and models, using two local servers. FileServer answers plain
''' HTTP from an in-memory map of paths to bytes. HostsProxy sets https_proxy so that HTTPS requests
''' to the release hosts end at a local TLS endpoint that returns one fixed body. The tests either
''' call Form1's download and build-choice methods directly, or open the form through OpenForm and
''' read what the Helpers timer stores in DownloadDialog and Messages. Each test that touches files
''' starts in a fresh working folder from NewFolder, because the assertions use relative paths.
''' </summary>
Public Class DownloadTests
    ''' <summary>
    ''' Serves the given files over HTTP on 127.0.0.1 until disposed; any other path gets 404.
    ''' </summary>
    Private NotInheritable Class FileServer
        Implements IDisposable
        Private ReadOnly listener As New HttpListener()
        Public ReadOnly Url As String

        Public Sub New(files As Dictionary(Of String, Byte()))
            ' Random.Next excludes its upper bound, so the port lies between 20000 and 59999.
            Dim port = New Random().Next(20000, 60000)
            ' The trailing slash is required, because HttpListener accepts only prefixes that end
            ' in '/'.
            Url = $"http://127.0.0.1:{port}/"
            listener.Prefixes.Add(Url)
            listener.Start()
            ' The loop runs on a pool thread and answers one request at a time. Once Dispose
            ' closes the listener, the blocked GetContext throws inside this task, which ends the
            ' loop without reaching the test.
            Task.Run(Sub()
                         While listener.IsListening
                             Dim context = listener.GetContext()
                             Dim body As Byte() = Nothing
                             ' The key is the request's absolute path, so Url & "ggml-tiny.bin"
                             ' looks up "/ggml-tiny.bin". On a miss, TryGetValue leaves body as
                             ' Nothing, so a 404 is sent with no content.
                             context.Response.StatusCode = If(files.TryGetValue(context.Request.Url.AbsolutePath, body), 200, 404)
                             If body IsNot Nothing Then context.Response.OutputStream.Write(body, 0, body.Length)
                             ' Closing the response completes it for the client; without this the
                             ' download would wait for more bytes.
                             context.Response.Close()
                         End While
                     End Sub)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Stands in for GitHub and Hugging Face: an HTTPS proxy on 127.0.0.1, set in https_proxy until
    ''' disposed, that answers each tunnel itself with a certificate that this user's Mono trusts
    ''' meanwhile: the body for a path that ends with pathEnd, 404 for any other.
    ''' </summary>
    Private NotInheritable Class HostsProxy
        Implements IDisposable
        ''' <summary>
        ''' Port 0 lets the system pick a free port, which LocalEndpoint reports once the listener
        ''' has started.
        ''' </summary>
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly trusted As String

        Public Sub New(pathEnd As String, body As String)
            ' Writes a self-signed certificate and an unencrypted key (-nodes) into the working
            ' folder, valid for one day, whose names cover the three hosts the proxy stands for.
            OpenSsl("req -x509 -newkey rsa:2048 -nodes -days 1 -subj /CN=api.github.com -addext subjectAltName=DNS:api.github.com,DNS:github.com,DNS:huggingface.co -keyout tls.key -out tls.pem")
            ' Packs the certificate and key into tls.pfx with an empty password and SHA1/3DES
            ' protection; X509Certificate2 below loads it with that same empty password.
            OpenSsl("pkcs12 -export -in tls.pem -inkey tls.key -out tls.pfx -passout pass: -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1")
            Dim store = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "new-certs", "Trust")
            Directory.CreateDirectory(store)
            ' The copy is named after the certificate's subject hash plus ".0", and the path is
            ' kept in trusted so that Dispose deletes exactly this file.
            trusted = Path.Combine(store, OpenSsl("x509 -in tls.pem -noout -subject_hash").Trim() & ".0")
            File.Copy("tls.pem", trusted, True)
            Dim certificate As New X509Certificate2(Path.GetFullPath("tls.pfx"), "")
            listener.Start()
            ' The variable is set for the whole process, so every later HTTPS request that honours
            ' https_proxy comes here until Dispose clears it.
            Environment.SetEnvironmentVariable("https_proxy", "http://" & listener.LocalEndpoint.ToString())
            ' Each accepted client gets its own task, so one slow handshake never holds up the
            ' next tunnel. After Stop, AcceptTcpClient throws and this loop's task ends.
            Task.Run(Sub()
                         Do
                             Dim client = listener.AcceptTcpClient()
                             Task.Run(Sub() Answer(client, certificate, pathEnd, body))
                         Loop
                     End Sub)
        End Sub

        ''' <summary>
        ''' Plays both ends of a CONNECT tunnel. It reads and drops the CONNECT head, replies 200 so
        ''' that the client starts TLS on the same stream, completes the server handshake with the
        ''' certificate, and answers the single request sent inside the tunnel.
        ''' </summary>
        Private Shared Sub Answer(client As TcpClient, certificate As X509Certificate2, pathEnd As String, body As String)
            Using tunnel = client.GetStream()
                ReadHead(tunnel)
                Dim established = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                tunnel.Write(established, 0, established.Length)
                Using tls As New SslStream(tunnel)
                    tls.AuthenticateAsServer(certificate)
                    ' The second space-separated part of the request line is the target. For
                    ' example, "GET /x/releases/latest HTTP/1.1" ends with "/releases/latest" and
                    ' gets the body, while a file URL gets the 404.
                    Dim content = If(ReadHead(tls).Split(" "c)(1).EndsWith(pathEnd), body, Nothing)
                    ' Content-Length counts the characters of content, which equals its byte count
                    ' under ASCII. "Connection: close" tells the client that no further request
                    ' follows on this tunnel.
                    Dim answer = Encoding.ASCII.GetBytes($"HTTP/1.1 {If(content Is Nothing, "404 Not Found", "200 OK")}{vbCrLf}Content-Length: {If(content, "").Length}{vbCrLf}Connection: close{vbCrLf}{vbCrLf}{content}")
                    tls.Write(answer, 0, answer.Length)
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Reads a request's head byte by byte, so that nothing after it is taken, and gives its first line.
        ''' </summary>
        Private Shared Function ReadHead(stream As Stream) As String
            Dim head As New StringBuilder()
            ' Reading more than the head from the raw tunnel would swallow the client's TLS
            ' handshake bytes, which SslStream must see next.
            Do Until head.ToString().EndsWith(vbCrLf & vbCrLf)
                head.Append(ChrW(stream.ReadByte()))
            Loop
            ' Only the request line before the first CRLF is returned; for a CONNECT head it is
            ' read and ignored.
            Return head.ToString().Split({vbCrLf}, StringSplitOptions.None)(0)
        End Function

        Private Shared Function OpenSsl(arguments As String) As String
            ' Only standard output is returned, and only the subject-hash call uses it; standard
            ' error is redirected so that it stays off the test console.
            Using p = Process.Start(New ProcessStartInfo("openssl", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                Dim output = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return output
            End Using
        End Function

        ''' <summary>
        ''' Stops accepting, clears the proxy so later tests connect directly, and removes the
        ''' trust-store copy; the tls.* files stay in the working folder.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Stop()
            Environment.SetEnvironmentVariable("https_proxy", Nothing)
            File.Delete(trusted)
        End Sub
    End Class

    <Fact>
    Public Sub ZipIsExtractedIntoItsSubfolderAModelIsSavedAndAFailingAddressGivesFalse()
        NewFolder()
        ' Off the test thread, where an earlier form left its synchronization context.
        Dim download = Function(url As String, folder As String, bar As ProgressBar) Task.Run(Function() Form1.DownloadAndExtractAsync(url, folder, bar)).Result
        ' The zip is built in memory with one entry. leaveOpen is True so that zip can still be
        ' read after the archive is disposed and has written its directory.
        Dim zip As New MemoryStream()
        Using archive As New ZipArchive(zip, ZipArchiveMode.Create, True)
            Using writer As New StreamWriter(archive.CreateEntry("bin/whisper-cli.exe").Open())
                writer.Write("build")
            End Using
        End Using
        ' The bytes run 0, 1, …, 250, 0, 1, … for 300,000 bytes, so a truncated or reordered save
        ' fails the byte comparison.
        Dim model = Enumerable.Range(0, 300000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Using server As New FileServer(New Dictionary(Of String, Byte()) From {{"/whisper-bin-x64.zip", zip.ToArray()}, {"/ggml-tiny.bin", model}})
            ' A zip is extracted into a subfolder named after it without ".zip", and the
            ' assertions below check that the zip itself is not left in Whisper.
            Assert.True(download(server.Url & "whisper-bin-x64.zip", "Whisper", Nothing))
            Assert.Equal("build", File.ReadAllText(Path.Combine("Whisper", "whisper-bin-x64", "bin", "whisper-cli.exe")))
            Assert.Empty(Directory.GetFiles("Whisper"))

            Dim bar As New ProgressBar()
            ' A non-zip file is saved unchanged under its own name, and the bar passed in must end
            ' at 100.
            Assert.True(download(server.Url & "ggml-tiny.bin", "Models", bar))
            Assert.Equal(model, File.ReadAllBytes(Path.Combine("Models", "ggml-tiny.bin")))
            Assert.Equal(100, bar.Value)

            ' A 404 must give False and leave no partial file behind.
            Assert.False(download(server.Url & "ggml-none.bin", "Models", Nothing))
            Assert.False(File.Exists(Path.Combine("Models", "ggml-none.bin")))
        End Using
    End Sub

    <Fact>
    Public Sub CuBlasBuildIsChosenForNvidiaAndTheCpuBuildWithoutIt()
        Dim release As New GitHubRelease With {.Assets = {"whisper-bin-Win32.zip", "whisper-bin-x64.zip", "whisper-blas-bin-x64.zip",
            "whisper-cublas-11.8.0-bin-x64.zip", "whisper-cublas-12.4.0-bin-x64.zip"}.Select(Function(n) New GitHubAsset With {.Name = n, .DownloadUrl = "https://host/" & n}).ToList()}
        ' With an NVIDIA card name, the 12.4.0 cuBLAS build is expected over 11.8.0, and the Tuple
        ' carries the asset's name and its download URL.
        Assert.Equal(Tuple.Create("whisper-cublas-12.4.0-bin-x64.zip", "https://host/whisper-cublas-12.4.0-bin-x64.zip"),
                     Form1.GetWhisperCppBuild(release, "NVIDIA GeForce RTX 3060"))
        ' No WMI here: the card's look-up gives none.
        Assert.Equal("whisper-bin-x64.zip", Form1.GetWhisperCppBuild(release).Item1)
    End Sub

    <Fact>
    Public Sub MissingToolsAtStartShowTheDownloadDialogWithWhatWasFound()
        NewFolder()
        Directory.CreateDirectory("ffmpeg")
        ' Only ffmpeg is laid out, so the dialog should report Whisper and the model as missing
        ' and ffmpeg as found.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ffmpeg.exe"), Path.Combine("ffmpeg", "ffmpeg.exe"))
        ' The Helpers timer catches the Downloading dialog that the start-up check opens, keeps it
        ' in DownloadDialog and cancels it.
        Dim form = OpenForm()
        Assert.NotNull(DownloadDialog)
        Assert.Equal({"Not found", "Found", "Not found"},
                     {DownloadDialog.WhisperState_Lbl.Text, DownloadDialog.ffmpegState_Lbl.Text, DownloadDialog.ModelState_Lbl.Text})
        Assert.StartsWith("The program needs Whisper", DownloadDialog.Text_TB.Text)
        Assert.Contains("File whisper-cli.exe is not exist.", form.RichTextBox1.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub DownloadsThatFailInTheDialogAreReportedAsAFailure()
        NewFolder()
        Dim form = OpenForm()
        ' The proxy answers the latest-release look-up with one asset. That asset's URL goes
        ' through the same proxy and gets a 404, because its path does not end with
        ' "/releases/latest".
        Using proxy As New HostsProxy("/releases/latest", "{""tag_name"":""v1"",""name"":""v1"",""published_at"":""2026-12-01T00:00:00Z"",""assets"":[{""name"":""whisper-bin-x64.zip"",""browser_download_url"":""https://github.com/gone/whisper-bin-x64.zip""}]}")
            ' The dialog as the start-up check hands it over: nothing found, so all three are fetched.
            Dim dialog As New Downloading With {.CheckResult = DownloadDialog.CheckResult, .translations = DownloadDialog.translations, .enLangDict = DownloadDialog.enLangDict,
                                                .currentLanguage = DownloadDialog.currentLanguage, .WhisperFolder = "Whisper", .ffmpegFolder = "ffmpeg", .ModelFolder = "Models"}
            ' The dialog is filled from the one the start-up check produced, so it carries the
            ' same check result and translations.
            dialog.Show()
            ' Messages is cleared so that only boxes raised by this click are counted.
            Messages.Clear()
            dialog.Download_BTN.PerformClick()
            ' Pumps the message loop until the timer has read the first message box.
            Pump(Function() Messages.Count > 0)
            Assert.Equal({"Download failed."}, Messages)
            dialog.Close()
        End Using
        form.Close()
    End Sub
End Class
