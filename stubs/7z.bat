#!/bin/sh
# Stand-in for the Windows command interpreter running the 7z.bat that the launcher writes beside
# itself ("7z.exe x .minecraft.zip -o.minecraft -aoa"): it runs the batch's commands with Debian's 7z
# (p7zip-full), so the zip is really unpacked. Shell("7z.bat") reaches it on PATH.
sed -e '1s/^\xEF\xBB\xBF//' -e '/^@/d' -e 's/^7z\.exe /7z /' 7z.bat | sh
