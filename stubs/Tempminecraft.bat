#!/bin/sh
# Stand-in for the Windows command interpreter running the Tempminecraft.bat that the launcher
# writes beside itself. The game is a host program and is not rebuilt here: this prints the
# command line that the batch starts (java ... or Minecraft.exe, with its arguments) and stops.
# Shell("Tempminecraft.bat") reaches it on PATH, since the launcher's own file has no run bit.
sed -n -e '1s/^\xEF\xBB\xBF//' -e '/^:Execution/,/^$/{/^:Execution/d;/^cd /d;/^$/d;s/%%/%/g;p}' Tempminecraft.bat
