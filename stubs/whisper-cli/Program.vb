' Stand-in for whisper.cpp's whisper-cli.exe. No speech model can be had here, so it recognises no
' words: it takes the arguments that the program passes, fails like the real one when the model or
' the input is missing, prints timed segments computed from the WAV's length and writes one file a
' requested format (-otxt -ovtt -osrt -olrc -ocsv -oj) under the -of name.
Module Program
    ''' <summary>
    ''' Main reads the options into model, input, output path and wanted formats, skipping any it
    ''' does not know, then returns 2, 3 or 4 when no input is named, the model file is absent or
    ''' the WAV cannot be read. WavSeconds gives the sound's length, which is cut into
    ''' SegmentSeconds pieces with a shorter last one: a 12 s file gives 0–5, 5–10 and 10–12. Each
    ''' piece is printed with Stamp, and Render writes each distinct format once.
    ''' </summary>
    ReadOnly Formats As String() = {"txt", "vtt", "srt", "lrc", "csv", "json"}
    Const SegmentSeconds As Double = 5

    Function Main(args As String()) As Integer
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Dim model = "", input = "", output = "", language = "en"
        Dim wanted As New List(Of String)
        For i = 0 To args.Length - 1
            Select Case args(i)
                Case "-h", "--help"
                    PrintUsage()
                    Return 0
                Case "-m", "--model" : i += 1 : model = args(i)
                Case "-f", "--file" : i += 1 : input = args(i)
                Case "-of", "--output-file" : i += 1 : output = args(i)
                Case "-l", "--language" : i += 1 : language = args(i)
                Case "-oj", "--output-json" : wanted.Add("json")
                Case Else
                    If args(i).StartsWith("-o") AndAlso Formats.Contains(args(i).Substring(2)) Then wanted.Add(args(i).Substring(2))
            End Select
        Next
        If input = "" Then
            Console.Error.WriteLine("error: no input files specified")
            PrintUsage()
            Return 2
        End If
        If Not File.Exists(model) Then
            Console.Error.WriteLine($"error: failed to open model '{model}'")
            Return 3
        End If
        Dim seconds As Double
        Try
            seconds = WavSeconds(input)
        Catch ex As Exception
            Console.Error.WriteLine($"error: failed to read WAV file '{input}': {ex.Message}")
            Return 4
        End Try
        Console.Error.WriteLine($"processing '{input}' ({seconds:0.000} sec), lang = {language}, model = '{model}'")

        Dim segments As New List(Of Tuple(Of Double, Double, String))
        For k = 0 To CInt(Math.Ceiling(seconds / SegmentSeconds)) - 1
            segments.Add(Tuple.Create(k * SegmentSeconds, Math.Min((k + 1) * SegmentSeconds, seconds), $"[stand-in segment {k + 1}]"))
            Console.WriteLine($"[{Stamp(segments(k).Item1, ".")} --> {Stamp(segments(k).Item2, ".")}]   {segments(k).Item3}")
        Next
        For Each wantedFormat In wanted.Distinct()
            Dim target = If(output = "", input, output) & "." & wantedFormat
            Console.Error.WriteLine($"saving output to '{target}'")
            File.WriteAllText(target, Render(wantedFormat, segments))
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Seconds of sound in a PCM WAV file: the data chunk's size over the byte rate of its fmt chunk.
    ''' </summary>
    Function WavSeconds(path As String) As Double
        Using reader As New BinaryReader(File.OpenRead(path), Text.Encoding.ASCII)
            If New String(reader.ReadChars(4)) <> "RIFF" Then Throw New InvalidDataException("not a RIFF file")
            reader.ReadBytes(8)
            Dim byteRate = 0
            Do
                Dim id = New String(reader.ReadChars(4))
                Dim size = reader.ReadInt32()
                If id = "fmt " Then
                    byteRate = BitConverter.ToInt32(reader.ReadBytes(size), 8)
                ElseIf id = "data" Then
                    Return size / byteRate
                Else
                    reader.BaseStream.Seek(size + (size And 1), SeekOrigin.Current)
                End If
            Loop
        End Using
    End Function

    Function Stamp(seconds As Double, separator As String) As String
        Dim t = TimeSpan.FromMilliseconds(Math.Round(seconds * 1000))
        Return $"{CInt(Math.Floor(t.TotalHours)):00}:{t.Minutes:00}:{t.Seconds:00}{separator}{t.Milliseconds:000}"
    End Function

    Function Render(format As String, segments As List(Of Tuple(Of Double, Double, String))) As String
        Dim text As New Text.StringBuilder()
        If format = "vtt" Then text.Append("WEBVTT" & vbLf & vbLf)
        If format = "csv" Then text.Append("start,end,text" & vbLf)
        If format = "json" Then text.Append("{""transcription"": [")
        For k = 0 To segments.Count - 1
            Dim from = segments(k).Item1, [to] = segments(k).Item2, words = segments(k).Item3
            Select Case format
                Case "txt" : text.Append(words & vbLf)
                Case "vtt" : text.Append($"{Stamp(from, ".")} --> {Stamp([to], ".")}{vbLf}{words}{vbLf}{vbLf}")
                Case "srt" : text.Append($"{k + 1}{vbLf}{Stamp(from, ",")} --> {Stamp([to], ",")}{vbLf}{words}{vbLf}{vbLf}")
                Case "lrc" : text.Append($"[{CInt(Math.Floor(from / 60)):00}:{from Mod 60:00.00}]{words}{vbLf}")
                Case "csv" : text.Append($"{from * 1000:0},{[to] * 1000:0},""{words}""{vbLf}")
                Case "json" : text.Append($"{If(k > 0, ",", "")}{vbLf}  {{""offsets"": {{""from"": {from * 1000:0}, ""to"": {[to] * 1000:0}}}, ""text"": ""{words}""}}")
            End Select
        Next
        If format = "json" Then text.Append(vbLf & "]}" & vbLf)
        Return text.ToString()
    End Function

    Sub PrintUsage()
        Console.Error.WriteLine("usage: whisper-cli [options] -f file.wav")
        Console.Error.WriteLine("  -h,  --help           show this help and exit")
        Console.Error.WriteLine("  -m,  --model FNAME    model path")
        Console.Error.WriteLine("  -f,  --file FNAME     16 kHz WAV file to transcribe")
        Console.Error.WriteLine("  -l,  --language LANG  spoken language ('auto' to detect)")
        Console.Error.WriteLine("  -of, --output-file N  output path without extension")
        Console.Error.WriteLine("  -otxt, -ovtt, -osrt, -olrc, -ocsv, -oj   write a .txt, .vtt, .srt, .lrc, .csv, .json file")
        Console.Error.WriteLine("  (stand-in: segments are timed from the WAV's length; no words are recognised)")
    End Sub
End Module
