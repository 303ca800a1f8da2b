#!/bin/sh
# Stand-in for the shell's printing (a file type's printto command) and the PDF printer's port.
# Usage (its registration, see `make register`): print_host.sh <document> <printer> <path to PrimoPDF.exe>
# It renders the document to a PostScript job with Ghostscript (a PDF with ps2write, a text file through
# Ghostscript's gslp.ps), then starts the program with the job, as the printer port does, and removes the job.
set -e
doc=$1 printer=$2 exe=$3
spool=$(mktemp -d "${TMPDIR:-/tmp}/primopdf-spool.XXXXXX")
trap 'rm -rf "$spool"' EXIT
case "$doc" in
  *.[Pp][Dd][Ff]) gs -q -dNOPAUSE -dBATCH -sDEVICE=ps2write -sOutputFile="$spool/job.ps" "$doc" ;;
  *) gs -q -dNOPAUSE -dBATCH -sDEVICE=ps2write -sOutputFile="$spool/job.ps" -- gslp.ps "$doc" ;;
esac
echo "$printer: printing $doc" >&2
MONO_IOMAP=all mono "$exe" "$spool/job.ps"
