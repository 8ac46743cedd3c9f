#!/bin/sh
# Lays the stand-ins for backupdb.bat and restoredb.bat into working folder $1 as the program's Shell
# finds them there: an entry named C:\Sales_Backup_Files\scripts\NAME.bat and the executable file
# C:/Sales_Backup_Files/scripts/NAME.bat. Any further arguments are then run in that folder.
set -e
stubs=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$1/C:/Sales_Backup_Files/scripts"
cd "$1"
for f in backupdb.bat restoredb.bat; do
  cp "$stubs/$f" "C:/Sales_Backup_Files/scripts/$f"
  chmod +x "C:/Sales_Backup_Files/scripts/$f"
  ln -sf "C:/Sales_Backup_Files/scripts/$f" "C:\\Sales_Backup_Files\\scripts\\$f"
done
shift
[ $# -eq 0 ] || exec "$@"
