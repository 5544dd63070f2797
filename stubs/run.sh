#!/usr/bin/env bash
# Runs a command (the program, or the tests) beside the stand-ins of stubs/, under Xvfb where there
# is no display: the dictionary service on 127.0.0.1, reached through http_proxy; IExplore.exe on
# PATH; the speaker picture "C:\sj-english\s3.png", laid in the working folder.
set -e
stubs=$(cd "$(dirname "$0")" && pwd)
port=8377
cp "$stubs/../src/Resources/blank.png" 'C:\sj-english\s3.png'
mono "$stubs/DictService/bin/Debug/net48/DictService.exe" $port &
trap "kill $!" EXIT
for _ in $(seq 50); do (: >/dev/tcp/127.0.0.1/$port) 2>/dev/null && break; sleep 0.2; done
export http_proxy=http://127.0.0.1:$port PATH="$stubs:$PATH"
if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a "$@"; fi
