#!/usr/bin/env bash
# Runs a command with MONO_IOMAP=all (so the program's backslash paths work under Mono) on the X
# display in DISPLAY; with none set, on a new Xvfb screen with the openbox window manager, which
# minimizing a window needs.
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then exec "$@"; fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" bash -c 'openbox >/dev/null 2>&1 & sleep 1; "$@"' run "$@"
