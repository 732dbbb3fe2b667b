' Stand-in for ffmpeg.exe: hands its arguments on to the machine's own ffmpeg (Debian's package),
' which does the real work, and passes back its output and exit code.
Module Program
    Function Main(args As String()) As Integer
        Dim arguments = String.Join(" ", args.Select(Function(a) """" & a.Replace("""", "\""") & """"))
        Using process = System.Diagnostics.Process.Start(New ProcessStartInfo("ffmpeg", arguments) With {.UseShellExecute = False})
            process.WaitForExit()
            Return process.ExitCode
        End Using
    End Function
End Module
