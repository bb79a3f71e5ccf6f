#!/usr/bin/env bash
# Builds everything, starts the stand-ins (databases in data/) and then the example: a point-of-sale program
# opening the loyalty screen (under Xvfb where there is no display).
set -u
cd "$(dirname "$0")/.."
bash scripts/install.sh || exit 1
dotnet build Fidelidade.sln -nologo -v q || exit 1
pids=$(bash scripts/standins.sh data)
trap 'kill $pids 2>/dev/null' EXIT
export FONTCONFIG_FILE="$PWD/scripts/fonts.conf"
export http_proxy=http://127.0.0.1:8099   # Service1 reaches the web service stand-in through this setting
cd example/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then mono Example.exe; else xvfb-run -a -s "-screen 0 1024x768x24 -noreset" mono Example.exe; fi
