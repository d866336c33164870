#!/bin/sh
# Stand-in for the phone's browser, \windows\iexplore.exe: prints what it was asked to open, to
# the file named by IEXPLORE_LOG when that is set.
printf 'iexplore: %s\n' "$*" >> "${IEXPLORE_LOG:-/dev/stdout}"
