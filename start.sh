#!/bin/sh
# Builds ZWPClassic and starts it under Mono: on the current display where one is set, else on
# its own Xvfb (display :99) with wmdocker as the notification area.
set -e
cd "$(dirname "$0")"
dotnet build src/ZWPClassic.vbproj -o out/app -nologo -v q
export MONO_IOMAP=all
# Windows always has the registry's Run key; Mono's registry (files under ~/.mono) gets it here.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
if [ -z "$DISPLAY" ]; then
    export DISPLAY=:99
    Xvfb :99 -screen 0 1280x800x24 >/dev/null 2>&1 &
    sleep 1
    wmdocker >/dev/null 2>&1 &
    sleep 1
    # with no window manager the tray's window stays unmapped until asked
    xdotool search --name '^Docker$' windowmap
    echo "ZWPClassic runs on display :99; its tray icon is at the top left corner."
fi
exec mono out/app/ZWPClassic.exe
