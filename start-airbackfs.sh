#!/bin/bash
# AirBackFS (008) をバックアップ エージェントの代替品 (stubs/AirBackAgent) とともに Mono で起動する。
# 画面 ($DISPLAY) が必要 (なければ xvfb-run -a ./start-airbackfs.sh)。システムトレイとして trayer を起動する (すでにトレイがあれば trayer は終わる)。
# 引数はそのまま AirBackFS へ渡す (/debug)。
cd "$(dirname "$0")"
. ./env.sh
# Process.GetProcessesByName で互いを見つけられるよう、Mono をプログラム名で動かす (二重起動の検出、013 のエージェント確認)
for name in AirBackFS AirBackAgent; do
    [ -x bin/$name ] || ln -f "$(readlink -f "$(command -v mono)")" bin/$name 2>/dev/null || cp "$(readlink -f "$(command -v mono)")" bin/$name
done
if command -v trayer >/dev/null && ! pgrep -x trayer >/dev/null; then
    trayer --edge bottom --align right --widthtype pixel --width 120 --heighttype pixel --height 24 &
fi
if ! pgrep -f "AirBackAgent.exe" >/dev/null; then
    bin/AirBackAgent bin/AirBackAgent.exe &
    sleep 1
fi
exec bin/AirBackFS bin/AirBackFS.exe "$@"
