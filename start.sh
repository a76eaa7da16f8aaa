#!/usr/bin/env bash
# Starts the program under mono (build it first with build.sh).
cd "$(dirname "$0")/ObvaTra/src/bin/Debug/net48" || exit 1
MONO_IOMAP=all exec mono ObvaTra.exe "$@"
