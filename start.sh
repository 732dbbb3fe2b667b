#!/usr/bin/env bash
# Builds the program and the stand-ins for ffmpeg.exe and whisper-cli.exe (stubs/), lays out the
# working folder that the program expects (run/, or the folder given) and starts the program there:
#   ffmpeg/ffmpeg.exe, Whisper/whisper-bin-x64/whisper-cli.exe, Models/ggml-stand-in.bin
set -e
root=$(cd "$(dirname "$0")" && pwd)
work=${1:-$root/run}
dotnet build "$root/WhisperCublasDesktop.slnx" -c Release -v q -nologo
mkdir -p "$work/ffmpeg" "$work/Whisper/whisper-bin-x64" "$work/Models"
cp "$root/stubs/ffmpeg/bin/Release/net48/ffmpeg.exe" "$work/ffmpeg/"
cp "$root/stubs/whisper-cli/bin/Release/net48/whisper-cli.exe" "$work/Whisper/whisper-bin-x64/"
# A stand-in model: the stand-in whisper-cli only checks that the file is there.
[ -e "$work/Models/ggml-stand-in.bin" ] || echo "stand-in model" > "$work/Models/ggml-stand-in.bin"
cd "$work"
exec mono "$root/src/bin/Release/net48/WhisperCublasDesktop.exe"
