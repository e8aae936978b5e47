#!/bin/bash
# ビルドしてプログラムを起動する。このリポジトリの Desktop/ がプログラムの Desktop になる
# (Mono は $HOME/Desktop を使う)。画面が無ければ Xvfb の中で動かす。
cd "$(dirname "$0")"
. ./env.sh
export NUGET_PACKAGES=${NUGET_PACKAGES:-$HOME/.nuget/packages} DOTNET_CLI_HOME=${DOTNET_CLI_HOME:-$HOME}
dotnet build src -v q -nologo || exit 1
export HOME=$PWD
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a -s "-screen 0 1600x1000x24" mono src/bin/Debug/net48/Syvolio.exe
fi
exec mono src/bin/Debug/net48/Syvolio.exe
