#!/bin/sh
# Stand-in for the default PDF viewer. It shows nothing: it appends the full path of each file it is asked to
# open to the log $PRIMOPDF_OPENED (default ~/PrimoPDF-opened.log). `make register` makes it the .pdf open
# command in Mono's registry and the xdg-open handler of application/pdf, which Mono's Process.Start uses.
for f in "$@"; do
  readlink -f -- "$f" >> "${PRIMOPDF_OPENED:-$HOME/PrimoPDF-opened.log}"
done
