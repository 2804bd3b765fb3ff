#!/usr/bin/env bash
# Installs what building and running the program needs here: the dotnet SDK is on the machine;
# Mono runs the net48 program, Xvfb gives it a display where there is none.
set -eu
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v Xvfb >/dev/null || need+=(xvfb xauth)
command -v import >/dev/null || need+=(imagemagick)
command -v xdotool >/dev/null || need+=(xdotool)
/sbin/ldconfig -p | grep -q 'libGL\.so\.1 ' || need+=(libgl1 libgl1-mesa-dri)
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi
