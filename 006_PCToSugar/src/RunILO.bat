:; cd "$(dirname "$0")" && exec mono ilo.exe; exit 1
@echo off
rem RunILO.bat: the Refresh_ILO scheduled task (frmMain cmdSaveILO_Click) runs this to read the iLO into Settings.ini
rem through ilo.exe beside it. The first line is a label to cmd; sh (Linux, with Mono) runs ilo.exe from it.
cd /d "%~dp0"
ilo.exe
