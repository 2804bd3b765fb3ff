#!/usr/bin/env bash
# Starts the program under Mono: builds it (incrementally), prepares the working folder, puts the
# stand-in solver and segment generator (stubs/) at the Windows paths the code names, and uses
# the user's display, or Xvfb where there is none.
set -eu
here=$(cd "$(dirname "$0")/.." && pwd)
cd "$here"
bash scripts/setup.sh
exe=src/bin/Debug/net48/DORVETO.exe
for project in src/DORVETO.vbproj stubs/Segments stubs/Solver; do dotnet build "$project" -v q -nologo; done
work=${DORVETO_WORK:-$HOME/DORVETO}
mkdir -p "$work"
# Under Mono a path such as C:\Temp\X.exe is one file of that literal name in the working folder;
# Process.Start looks for it at the root with the drive dropped and slashes turned.
grep -ho '"C:\\[^"]*\.exe"' src/*.vb | tr -d '"' | sort -u | while IFS= read -r path; do
    case "$path" in
        *Segments.exe) stub=stubs/Segments ;;
        *) stub=stubs/Solver ;;
    esac
    built=$(ls "$stub"/bin/Debug/net48/*.exe | head -n 1)
    cp "$built" "$work/$path"
    root="/$(echo "${path#C:\\}" | tr '\\' '/')"
    mkdir -p "$(dirname "$root")" && cp "$built" "$root"
done
. scripts/display.sh
cd "$work"
exec mono "$here/$exe"
