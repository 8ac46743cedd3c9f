#!/bin/sh
# Stand-in for restoredb.bat, the Windows batch script installed beside the program: copies the
# backed-up data file and log file back into the Databases folder of the user named in $1, replacing
# the live ones. Under Mono each Windows path names one file in the working folder, backslashes and all.
db="C:\\Users\\$1\\AppData\\Local\\VirtualStore\\Program Files\\Dranolio Computer Consulting\\Dranolio's Really Simple Sales System 1\\Databases\\"
bk="C:\\Sales_backup_Files\\Really Simple Sales System v1\\"
for f in RSContactSales.mdf RSContactSales_log.LDF; do cp "$bk$f" "$db$f" || exit 1; done
