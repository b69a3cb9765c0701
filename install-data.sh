#!/bin/bash
# Installs the sample data of the exam program (001_MiveMex) and of the Registration program
# (003_Registration) where the programs look for it, as they run under Mono on Linux.
#
#   sudo ./install-data.sh [--with-advopt] [PROGRAM_FOLDER ...]
#
# PROGRAM_FOLDER  the exam program's output folder (where MiveMex.exe is, e.g.
#                 001_MiveMex/src/bin/Debug/net48). The question files (exhibit, testlet and
#                 drag-and-drop images, the router console configuration, the .swf exhibit) are
#                 copied there, because the code reads them from My.Application.Info.DirectoryPath.
#                 Without it only the databases and folders are made.
# --with-advopt   also install the sample advopt.xml into the exam data folder (off by default;
#                 a run without it removes an advopt.xml installed earlier).
#
# What it does (re-running resets both databases to the sample):
#  * CommonApplicationData (/usr/share under Mono; override with COMMON_APPDATA=...):
#      QuadeRen.com/ITESetup/200-125(CCNA)/ExamSim/     App_path(): CCNA-Exsim.mdb, results/, Reports/,
#                                                      Simures/ (emptied), user/
#      MiveMexs.com/ITESetup/                          folder of the exam program's error log
#      CalsaTo.com/ITESetup/200-125(CCNA)/             Registration's App_path1(): ProductInfo.mdb,
#                                                      User/, ExamSim/user/
#    The .mdb files are SQLite databases built with sqlite3 from the SQL in 001_MiveMex/data and
#    003_Registration/data (the OleDb stand-in opens them as SQLite).
#  * Everything made is writable for every user (the programs write to the databases, results and logs).
# Needs: bash, sqlite3 (apt-get install sqlite3).
set -euo pipefail

here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
exam_data="$here/001_MiveMex/data"
reg_data="$here/003_Registration/data"
common="${COMMON_APPDATA:-/usr/share}"

with_advopt=0
progdirs=()
for a in "$@"; do
    case "$a" in
        --with-advopt) with_advopt=1 ;;
        -h|--help) sed -n '2,25p' "$0" | sed 's/^# \{0,1\}//'; exit 0 ;;
        -*) echo "install-data.sh: unknown option $a" >&2; exit 2 ;;
        *) progdirs+=("$a") ;;
    esac
done

command -v sqlite3 >/dev/null || { echo "install-data.sh: sqlite3 is missing (apt-get install sqlite3)" >&2; exit 1; }

# Question files, read from the program folder.
question_files=(exhibit1.png exhibit9.jpg testlet3.png dt1topology6.png
                sim5.con sim5exhibit.png wap12.swf wap12.png dt1exhibit6.con dt1exhibit6.png)

app_path="$common/QuadeRen.com/ITESetup/200-125(CCNA)/ExamSim"
log_dir="$common/MiveMexs.com/ITESetup"
app_path1="$common/CalsaTo.com/ITESetup/200-125(CCNA)"

# A fresh database from SQL files, built aside and then moved into place.
make_db() {
    local target="$1"; shift
    local tmp="$target.new"
    rm -f "$tmp"
    local f
    for f in "$@"; do sqlite3 -bail "$tmp" < "$f"; done
    rm -f "$target" "$target-journal" "$target-wal" "$target-shm"
    mv "$tmp" "$target"
    chmod a+rw "$target"
}

if ! mkdir -p "$app_path/results" "$app_path/Reports" "$app_path/Simures" "$app_path/user" \
              "$log_dir" "$app_path1/User" "$app_path1/ExamSim/user"; then
    echo "install-data.sh: cannot create the folders under $common (run it with sudo)" >&2
    exit 1
fi

make_db "$app_path/CCNA-Exsim.mdb" "$exam_data/schema.sql" "$exam_data/sample.sql"
make_db "$app_path1/ProductInfo.mdb" "$reg_data/schema.sql"
echo "databases: $app_path/CCNA-Exsim.mdb"
echo "           $app_path1/ProductInfo.mdb"

# Simulator transcripts belong to the database state that was just reset.
rm -f "$app_path/Simures/"*.txt

if [ "$with_advopt" = 1 ]; then
    cp "$exam_data/advopt.xml" "$app_path/advopt.xml"
    chmod a+rw "$app_path/advopt.xml"
    echo "advopt.xml: $app_path/advopt.xml"
else
    rm -f "$app_path/advopt.xml"
fi

for d in "$common/QuadeRen.com" "$common/MiveMexs.com" "$common/CalsaTo.com"; do
    chmod -R a+rwX "$d" 2>/dev/null || true   # a later run by a normal user cannot chmod root's files
done

for p in "${progdirs[@]}"; do
    mkdir -p "$p"
    p="$(cd "$p" && pwd)"
    for f in "${question_files[@]}"; do
        cp "$exam_data/$f" "$p/$f"
        chmod a+rw "$p/$f"
    done
    # The explanation window writes testexpln.html / tempexpln.html into the program folder.
    chmod a+rwx "$p"
    echo "question files: $p"
done
if [ "${#progdirs[@]}" = 0 ]; then
    echo "no program folder given: question files not copied (see --help)"
fi
