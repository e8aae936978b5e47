#!/bin/bash
# ビルドしてテストを走らせる。Desktop/ の写しをテスト用の HOME/Desktop にする。
cd "$(dirname "$0")"
. ./env.sh
export NUGET_PACKAGES=${NUGET_PACKAGES:-$HOME/.nuget/packages} DOTNET_CLI_HOME=${DOTNET_CLI_HOME:-$HOME}
export HOME=$(mktemp -d)
cp -r Desktop "$HOME/Desktop"
set -o pipefail
xvfb-run -a -s "-screen 0 1600x1000x24" dotnet test tests "$@" 2>&1 | tee "$HOME/test.log"
rc=$?
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\), Skipped: *\([0-9]*\).*/Tests: \2 passed, \1 failed, \3 skipped/p' "$HOME/test.log"
exit $rc
