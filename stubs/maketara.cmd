#!/bin/sh
# Stand-in for the real maketara.cmd, which is not part of this code: packs the contents of
# FOLDER into the .tara archive ARCHIVE with tar. Run as "maketara.cmd FOLDER ARCHIVE"
# from the program folder, where Mono has dropped the backslash of "<folder>\name".
dir=$(pwd)
fix() { case "$1" in "$dir"/*) echo "$1" ;; "$dir"?*) [ -e "$1" ] && echo "$1" || echo "$dir/${1#"$dir"}" ;; *) echo "$1" ;; esac; }
tar -cf "$(fix "$2")" -C "$(fix "$1")" .
