#!/bin/sh
# Stand-in for the default PDF viewer. It shows nothing: it appends the full path of each file it is asked to
# open to the log $PRIMOPDF_OPENED (default ~/PrimoPDF-opened.log). `make register` makes it the .pdf open
# command in Mono's registry (HKEY_CLASSES_ROOT), which the program starts with the PDF.
for f in "$@"; do
  readlink -f -- "$f" >> "${PRIMOPDF_OPENED:-$HOME/PrimoPDF-opened.log}"
done
