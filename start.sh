#!/usr/bin/env bash
# Starts FE2 here: builds it, sets up the stand-ins (stubs/env.sh) and runs it with Mono.
set -e
cd "$(dirname "$0")"
source stubs/env.sh
LD_PRELOAD=$FE2_PRELOAD mono src/bin/Debug/net48/FE2.exe
