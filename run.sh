#!/usr/bin/env bash
# Builds, tests and starts the exam program (001_MiveMex) and the Registration program (003_Registration)
# under Mono on Linux.
#   bash run.sh build          build both programs and the stand-ins, install the sample data
#   bash run.sh test           build, then run the tests (needs a display: DISPLAY or Xvfb)
#   bash run.sh exam           build, then start the exam program
#   bash run.sh registration   build, then start the Registration program
# The programs run with MONO_IOMAP=all (backslash paths), stubs/bin on PATH (notepad, explorer.exe),
# the stand-in web server as http_proxy, xchm as Mono's help viewer, and CUPS's PDF printer as the default.
# http_proxy is set only once everything is built: a NuGet restore must not go through the stand-in.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
cd "$here"
exam_out=$here/001_MiveMex/src/bin/Debug/net48
reg_out=$here/003_Registration/src/bin/Debug/net48
export MONO_IOMAP=all MONO_HELP_VIEWER=xchm PATH="$here/stubs/bin:$PATH"
port=${WEB_PORT:-8089}

build() {
    dotnet build -nologo -v q 001_MiveMex/src/MiveMex.vbproj
    dotnet build -nologo -v q 003_Registration/src/Registration.vbproj
    dotnet build -nologo -v q stubs/webserver/webserver.vbproj
    # Install layout: the Registration program starts the exam program from ExamSim/ under its own
    # folder, as CCNAExamSim-Demo.exe (demo) and CCNA-ExamSimulator.exe (full version).
    mkdir -p "$reg_out/ExamSim"
    cp -r "$exam_out/." "$reg_out/ExamSim/"
    for n in CCNAExamSim-Demo CCNA-ExamSimulator; do
        cp "$exam_out/MiveMex.exe" "$reg_out/ExamSim/$n.exe"
        cp "$exam_out/MiveMex.exe.config" "$reg_out/ExamSim/$n.exe.config"
    done
    # The exam program's forms also run in the tests, from the test project's output folder.
    bash install-data.sh "$exam_out" "$reg_out/ExamSim" tests/MiveMex.Tests/bin/Debug/net48
}

webserver() {
    if ! (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null; then
        mono stubs/webserver/bin/Debug/net48/webserver.exe $port "$here/stubs/webserver/posts" > stubs/webserver/webserver.log 2>&1 &
        echo $! > stubs/webserver/webserver.pid
        started_webserver=$!
        sleep 1
    fi
    export http_proxy=http://127.0.0.1:$port
}

# Printing goes through CUPS: when it is installed, start cupsd and make Debian's cups-pdf printer (a PDF
# in ~/PDF) the default.
printer() {
    command -v cupsd >/dev/null || return 0
    if ! lpstat -r 2>/dev/null | grep -q "scheduler is running"; then
        cupsd
        for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q "scheduler is running" && break; sleep 0.1; done
    fi
    lpstat -v PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
    lpadmin -d PDF
}

case "${1:-build}" in
    build) build ;;
    test)
        build
        for t in MiveMex Registration; do
            dotnet build -nologo -v q "tests/$t.Tests/$t.Tests.vbproj"
        done
        webserver
        # The web server this run started stops with it.
        trap '[ -z "${started_webserver:-}" ] || kill "$started_webserver" 2>/dev/null || true' EXIT
        printer || echo "run.sh: no PDF printer; the print test will fail" >&2
        log=$(mktemp)
        status=0
        for t in MiveMex Registration; do
            dotnet test -nologo --no-build "tests/$t.Tests/$t.Tests.vbproj" 2>&1 | tee -a "$log" || status=1
        done
        sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\).*/\1 \2/p' "$log" |
            awk '{f+=$1; p+=$2} END {printf "tests: %d passed, %d failed\n", p, f}'
        rm -f "$log"
        exit $status
        ;;
    exam) build; webserver; printer || true; cd "$exam_out"; exec mono MiveMex.exe ;;
    registration) build; webserver; cd "$reg_out"; exec mono Registration.exe ;;
    *) echo "usage: bash run.sh build|test|exam|registration" >&2; exit 2 ;;
esac
