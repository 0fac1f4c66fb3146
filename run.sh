#!/usr/bin/env bash
# Builds the program and the tool stand-ins and lays out the run folder (run/), then
#   bash run.sh start   starts the program (in the current DISPLAY, or in Xvfb when there is none)
#   bash run.sh test    builds the tests and runs them in Xvfb (more words go to the xunit runner)
#   bash run.sh         only builds and lays out run/
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/FFMPEG.vbproj -nologo -v q "-clp:ErrorsOnly;NoSummary"
dotnet build stubs/tools/Tools.vbproj -nologo -v q "-clp:ErrorsOnly;NoSummary"

# The program, and the stand-ins' folder (outils/) that the setup window copies from.
rm -rf run && mkdir -p run/outils
cp -r src/bin/Debug/net48/. run/
cp -r stubs/placeholders/. run/outils/
for tool in ffmpeg ffprobe HandBrakeCLI MediaInfo dvdauthor youtube-dl r128gain cdbxpcmd cdda2wav; do
  install -m 755 stubs/tools/bin/Debug/net48/tools.exe "run/outils/$tool.exe"
done

# Each tool under the name the program checks, literally "FOLDER\name", and at FOLDER/name a link
# to it, where Mono's Process.Start and CopyFile look. Without the file, the link is left dangling
# and the check fails, as it should; the setup window's copy then goes through the link.
for file in 'FFMPEG\ffmpeg.exe' 'FFMPEG\ffprobe.exe' 'HandBrake\HandBrakeCLI.exe' 'cdda2wav\cdda2wav.exe' \
  'cdda2wav\cygwin1.dll' 'cdburner\cdbxpcmd.exe' 'cdburner\cdbxpcmd.exe.manifest' 'cdburner\CsLib.dll' \
  'cdburner\Interop.RocketDivision.StarBurnX.dll' 'cdburner\Native.CsLib.manifest' 'cdburner\StarBurn.dll' \
  'cdburner\StarBurnX15.dll' 'youtubedl\youtube-dl.exe' 'r128\r128gain.exe' 'r128\r128gain-tools\libsox-2.dll' \
  'r128\r128gain-tools\sox.exe' 'mediainfo\MediaInfo.exe' 'mediainfo\MediaInfo.dll' 'dvdauthor\dvdauthor.exe' \
  'dvdauthor\cyggcc_s-1.dll' 'dvdauthor\cygz.dll' 'dvdauthor\cygwin1.dll' 'dvdauthor\cygiconv-2.dll' \
  'dvdauthor\cygxml2-2.dll'; do
  target=${file//\\//}
  mkdir -p "run/$(dirname "$target")"
  cp -p "run/outils/${target#*/}" "run/$file" 2>/dev/null || cp -p "run/outils/$(basename "$target")" "run/$file"
  ln -sr "run/$file" "run/$target"
done
ln -s /usr/share/fonts/truetype/liberation/LiberationSans-Regular.ttf run/arial.ttf

export MONO_IOMAP=all LANG=fr_FR.UTF-8 ALSA_CONFIG_PATH=/usr/share/alsa/alsa.conf:$PWD/stubs/asound.conf
case "${1:-}" in
  start)
    cd run && export FFMPEG_RUN=$PWD
    if [ -n "${DISPLAY:-}" ]; then exec mono FFMPEG.exe; else exec xvfb-run -a -n "${XVFB_SERVERNUM:-99}" mono FFMPEG.exe; fi ;;
  test)
    dotnet build tests/FFMPEG.Tests.vbproj -nologo -v q "-clp:ErrorsOnly;NoSummary"
    cd run && export FFMPEG_RUN=$PWD
    status=0
    xvfb-run -a -n "${XVFB_SERVERNUM:-99}" -s "-screen 0 1280x1024x24" mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
      ../tests/bin/Debug/net48/FFMPEG.Tests.dll -parallel none -noshadow -xml ../tests/bin/results.xml "${@:2}" || status=$?
    sed -n 's/.*<assembly .* passed="\([0-9]*\)" failed="\([0-9]*\)".*/\1 passed, \2 failed/p' ../tests/bin/results.xml
    exit $status ;;
esac
