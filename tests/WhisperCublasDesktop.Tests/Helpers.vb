Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays out working folders like the program's, opens Form1 as the program does, pumps its message
''' loop, and answers the modal dialogs that it opens: message boxes are read and closed, file
''' dialogs get the next path of FilesToPick, a Downloading dialog is kept and cancelled.
''' </summary>
Public Module Helpers
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly FilesToPick As New Queue(Of String)
    Public DownloadDialog As Downloading
    Private answerer As Windows.Forms.Timer

    Sub New()
        ' Mono's file dialog opens in the folder that it remembers; one that is gone makes it show a
        ' message box in the middle of an answer, so it starts afresh.
        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".mono", "mwf_config"))
    End Sub

    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "wcd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        Return folder
    End Function

    ''' <summary>
    ''' A new working folder with the stand-in ffmpeg, whisper-cli in each named build and a model.
    ''' </summary>
    Public Function LaidOutFolder(ParamArray builds As String()) As String
        Dim folder = NewFolder()
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory("ffmpeg")
        File.Copy(Path.Combine(bin, "ffmpeg.exe"), Path.Combine("ffmpeg", "ffmpeg.exe"))
        For Each build In If(builds.Length = 0, {"whisper-bin-x64"}, builds)
            Directory.CreateDirectory(Path.Combine("Whisper", build))
            File.Copy(Path.Combine(bin, "whisper-cli.exe"), Path.Combine("Whisper", build, "whisper-cli.exe"))
        Next
        Directory.CreateDirectory("Models")
        File.WriteAllText(Path.Combine("Models", "ggml-test.bin"), "stand-in model")
        Return folder
    End Function

    ''' <summary>
    ''' A media file of the given seconds, made by the machine's ffmpeg.
    ''' </summary>
    Public Function MakeMedia(name As String, seconds As Integer) As String
        Dim target = Path.Combine(Environment.CurrentDirectory, name)
        Using p = Process.Start(New ProcessStartInfo("ffmpeg", $"-nostdin -loglevel error -y -f lavfi -i sine=duration={seconds} ""{target}""") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Return target
    End Function

    Public Function OpenForm() As Form1
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Form1.currentLanguage = Nothing
        SettingsManager.Settings = New AppSettings()
        Messages.Clear()
        FilesToPick.Clear()
        DownloadDialog = Nothing
        answerer?.Dispose()
        answerer = New Windows.Forms.Timer With {.Interval = 50}
        AddHandler answerer.Tick, AddressOf Answer
        answerer.Start()
        Dim form As New Form1()
        form.Show()
        ' Load ends with the release look-up, which fails here and is logged.
        Pump(Function() form.IsDisposed OrElse form.Whisper_Name_Lbl.Text <> "-" OrElse form.RichTextBox1.Lines.Length >= 3)
        Return form
    End Function

    Public Sub Pump(condition As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > deadline Then Throw New TimeoutException("condition not met; the open forms' text boxes: " & String.Join("|", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name & ":" & String.Join("/", Controls(f).OfType(Of RichTextBox).Select(Function(r) r.Text)))))
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each dialog In Application.OpenForms.Cast(Of Form)().ToList()
            Select Case dialog.GetType().Name
                Case "MessageBoxForm"
                    Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                    dialog.Close()
                Case "DialogForm"
                    Dim name = Controls(dialog).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                    name.Text = If(FilesToPick.Count > 0, FilesToPick.Dequeue(), "")
                    Controls(dialog).OfType(Of Button)().First(Function(b) b.Text = If(name.Text = "", "Cancel", "Open")).PerformClick()
                Case "Downloading"
                    DownloadDialog = CType(dialog, Downloading)
                    dialog.DialogResult = DialogResult.Cancel
            End Select
        Next
    End Sub

    Public Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>
    ''' Raises an event of a control the way the control itself does, through its On... method.
    ''' </summary>
    Public Sub Raise(target As Object, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    Public Function PrivateField(form As Form1, name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function
End Module
