#!/bin/bash
# Tries tracking against the stand-in scanner: starts a socat pty pair, the stand-in scanner
# (Scanner.exe) on one end and IDTracker III on the other, linked as COM3 in the working folder.
# Usage (from the repository's top folder, after the build):
#   stubs/scanner/track.sh MODEL DATAFILE [WORKDIR]
# e.g. stubs/scanner/track.sh BCD996XT stubs/scanner/uniden4.txt ~/idt-996
# A new WORKDIR gets an IDTrackIII.ini for MODEL on COM3; the stand-in logs to WORKDIR/scanner.log.
top=$(cd "$(dirname "$0")/../.." && pwd)
model=$1; data=$(readlink -f "$2"); dir=${3:-$HOME/idt-$1}
mkdir -p "$dir"
radio=$model; [ "$model" = PSR500 ] && radio="PSR500/600, PRO-106/197"
[ -f "$dir/IDTrackIII.ini" ] || printf '[Comm]\r\nRadio=%s\r\nPort=3\r\n[Data]\r\nLogOn=1\r\nResumeOnLoad=1\r\n' "$radio" > "$dir/IDTrackIII.ini"
socat pty,raw,echo=0,link="$dir/scanner-pty" pty,raw,echo=0,link="$dir/COM3" & socat=$!
sleep 1
mono "$top/stubs/scanner/bin/Debug/Scanner.exe" "$model" "$dir/scanner-pty" "$data" "$dir/scanner.log" & scanner=$!
cd "$dir" && MONO_IOMAP=all LD_PRELOAD="$top/stubs/native/libptyshim.so" mono "$top/src/bin/Debug/IDTrackerIII.exe" /INI="$dir/IDTrackIII.ini"
kill $scanner $socat 2>/dev/null
