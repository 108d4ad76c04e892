#!/usr/bin/env bash
# bash run.sh start: builds the program, starts the stand-in server (stubs/Server) on the sample
#                    catalog and runs the program against it.
# bash run.sh test:  the same, with the tests in place of the program.
set -eu
cd "$(dirname "$0")"
mode=${1:-start}
port=${PORT:-8642}
data=stubs/data
dotnet build src/VectorSOLLAFEN.vbproj -nologo -v q
dotnet build stubs/Server/Server.vbproj -nologo -v q -o build/server
if [ "$mode" = test ]; then
  dotnet build tests/Tests.vbproj -nologo -v q -o build/tests
  cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* build/tests/
fi
# The files behind the sample page links, 1 to 3 MB each: made here, not kept in git.
cat "$data"/www.catalog.example/app/scelte/*/link.txt | cut -d/ -f5 | while read -r id; do
  mkdir -p "$data/files.example.com/d/$id"
  [ -n "$(ls "$data/files.example.com/d/$id")" ] ||
    head -c $((1048576 + RANDOM % 2048 * 1024)) /dev/urandom > "$data/files.example.com/d/$id/$id.mp3"
done
mono build/server/Server.exe "$port" "$data" &
server=$!
pids=$server
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :57 -screen 0 1280x1024x24 -nolisten tcp & pids="$pids $!"
  export DISPLAY=:57
fi
trap 'kill $pids 2>/dev/null' EXIT
export http_proxy=http://127.0.0.1:$port MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit CATALOG_DATA=$PWD/$data
sleep 2
if [ "$mode" = test ]; then
  set +e
  # The runner sits beside the tests, so that the program's folder (Application.StartupPath) is build/tests.
  mono build/tests/xunit.console.exe build/tests/Tests.dll -noappdomain -parallel none | tee build/tests.log
  rc=${PIPESTATUS[0]}
  sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' build/tests.log | tail -1 |
    { read -r t e f s; echo "tests: $((t - e - f - s)) passed, $((e + f)) failed"; }
  exit "$rc"
else
  mono src/bin/Debug/net48/VectorSOLLAFEN.exe
fi
