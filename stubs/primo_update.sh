#!/bin/sh
# Stand-in for Primo_Update.exe, the administrator (elevated) updater that Yes on the administrator prompt starts
# with the arguments `AppID AppVer AppName`. It installs nothing: it appends each call's arguments as one line to
# the log $PRIMOPDF_ADMIN_UPDATES (default ~/PrimoPDF-admin-update.log) and exits 0. `make stubs` puts it beside
# PrimoPDF.exe as Primo_Update.exe.
echo "$*" >> "${PRIMOPDF_ADMIN_UPDATES:-$HOME/PrimoPDF-admin-update.log}"
