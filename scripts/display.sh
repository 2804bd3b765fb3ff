#!/usr/bin/env bash
# Sourced: gives DISPLAY a value, starting Xvfb on a free display where none is set.
if [ -z "${DISPLAY:-}" ]; then
    n=90
    while [ -e /tmp/.X$n-lock ]; do n=$((n + 1)); done
    Xvfb :$n -screen 0 1600x1000x24 >/dev/null 2>&1 &
    XVFB_PID=$!
    export DISPLAY=:$n
    sleep 1
fi
