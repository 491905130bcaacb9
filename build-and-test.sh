#!/bin/bash
# すべてのパートをビルドし、テストを Mono (Xvfb 上) で実行する。最後に「N passed, N failed」を表示する
set -o pipefail
cd "$(dirname "$0")"
. ./env.sh
dotnet build Backup.slnx -nologo -v q || exit 1
# テストの実行ファイル (Application.ExecutablePath) がプログラムと同じ bin/ にあるよう、xunit の実行ファイルを bin/ へ写す
cp -u ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.* bin/ || exit 1
xvfb-run -a mono bin/xunit.console.exe bin/UnitTests.dll bin/GetShareFolderInfoTests.dll -noshadow -noappdomain -nologo 2>&1 | tee bin/test.log
rc=$?
# テストのアセンブリごとの集計行を足し合わせる
lines=$(grep -E "Total: +[0-9]+, Errors: +[0-9]+, Failed: +[0-9]+" bin/test.log)
sum() { grep -oE "$1: +[0-9]+" <<<"$lines" | awk '{ n += $2 } END { print n + 0 }'; }
total=$(sum Total); errors=$(sum Errors); failed=$(sum Failed); skipped=$(sum Skipped)
[ "$(wc -l <<<"$lines")" -ne 2 ] && { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
[ $rc -eq 0 ] && [ "$failed" = 0 ] && [ "$errors" = 0 ]
