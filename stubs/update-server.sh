#!/bin/sh
# Stand-in for the update server (not the maker's): serves VERSION as version.ss and UPDATER as
# updater.exe over HTTP on 127.0.0.1:PORT, from DIR, at the paths that ZALROBEX asks for.
# Usage: stubs/update-server.sh VERSION UPDATER PORT [DIR]
dir=${4:-$(mktemp -d)}
mkdir -p "$dir/printer/master/Client/Windows" "$dir/client/windows/latest"
printf %s "$1" > "$dir/printer/master/Client/Windows/version.ss"
cp "$2" "$dir/client/windows/latest/updater.exe"
exec python3 -m http.server "$3" --bind 127.0.0.1 --directory "$dir"
