#!/bin/sh
# Stand-in for backupdb.bat, the Windows batch script installed beside the program: copies the data
# file and log file of the user named in $1 into the backup folder, keeping their names. Under Mono
# each Windows path names one file in the working folder, backslashes and all.
db="C:\\Users\\$1\\AppData\\Local\\VirtualStore\\Program Files\\Dranolio Computer Consulting\\Dranolio's Really Simple Sales System 1\\Databases\\"
bk="C:\\Sales_backup_Files\\Really Simple Sales System v1\\"
for f in RSContactSales.mdf RSContactSales_log.LDF; do cp "$db$f" "$bk$f" || exit 1; done
