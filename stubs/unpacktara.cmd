#!/bin/sh
# Stand-in for the real unpacktara.cmd, which is not part of this code: unpacks the .tara
# archive ARCHIVE into the folder TARGET with tar. Run as "unpacktara.cmd ARCHIVE TARGET"
# from the program folder, where Mono has dropped the backslash of "<folder>\name".
dir=$(pwd)
fix() { case "$1" in "$dir"/*) echo "$1" ;; "$dir"?*) [ -e "$1" ] && echo "$1" || echo "$dir/${1#"$dir"}" ;; *) echo "$1" ;; esac; }
tar -xf "$(fix "$1")" -C "$(fix "$2")"
