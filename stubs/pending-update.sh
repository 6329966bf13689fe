#!/usr/bin/env bash
# Stands in for what the suite leaves before it starts the updater: ./stubs/pending-update.sh FOLDER
# lays a pending update in FOLDER (which stands for drive C:) and installs the stand-ins of the
# suite's programs under /ProgramData, where Mono starts C:\ProgramData\...
set -e
here=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$1"
cd "$1"
U='C:\ProgramData\Quick Screen Security\UPDATE'
printf 1.0.0.0 > "$U\Old-version.txt"
printf 2.0.0.0 > "$U\New-version.txt"
tmp=$(mktemp -d)
mkdir -p "$tmp/application/QSS - MainMenu" "$tmp/reg"
printf 2.0.0.0 > "$tmp/application/QSS - MainMenu/version.txt"
printf 'rem 2.0.0.0' > "$tmp/reg/InstallReg.bat"
python3 -m zipfile -c "$U\Update.zip" "$tmp/application" "$tmp/reg"
rm -r "$tmp"
for f in 'application/QSS_PreviousVersionUpgrader/QSS_PreviousVersionUpgrader.exe' \
         'application/QSS_PermissionAccess/QSS_PermissionAccess.exe' 'reg/InstallReg.bat' \
         'application/QSS - MainMenu/QSS - MainMenu.exe'; do
    install -D "$here/suite-program" "/ProgramData/Quick Screen Security/$f"
done
