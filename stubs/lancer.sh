#!/usr/bin/env bash
# Starts the launcher on this machine: builds it, serves the files that stubs/config.txt names
# (stubs/serveur/ and a small zip of the game folder) on 127.0.0.1:8765, puts the example config
# beside App.exe when none is there, and runs App.exe under Mono with stubs/ on PATH.
set -eu
racine=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$racine/src/App.vbproj" -nologo -v q
exe="$racine/src/bin/Debug/net48"
serveur=$(mktemp -d)
cp "$racine"/stubs/serveur/* "$serveur"
mkdir -p "$serveur/jeu/bin"
echo "minecraft.jar" > "$serveur/jeu/bin/minecraft.jar"
(cd "$serveur/jeu" && python3 -m zipfile -c ../minecraft.zip bin/)
python3 -m http.server --bind 127.0.0.1 --directory "$serveur" 8765 >/dev/null 2>&1 &
serveur_pid=$!
sleep 1
trap 'kill $serveur_pid; rm -rf "$serveur"' EXIT
[ -e "$exe/config.txt" ] || [ -e "$exe/config.txt.drk" ] || cp "$racine/stubs/config.txt" "$exe/config.txt"
cd "$exe"
export PATH="$racine/stubs:$PATH" MONO_IOMAP=all
mono App.exe
# The launcher restarts itself after its first download: wait for the new one before the server stops.
while pgrep -f "mono.*App\.exe" >/dev/null; do sleep 1; done
