#!/bin/sh
# Starts the vault service stand-in from stubs/ on 127.0.0.1, then the client pointed at it by
# the SCRIPTVAULT_URL setting, and stops the stand-in when the client ends.
#   PORT             the stand-in's port (8731)
#   NEWEST_VERSION   the newest client version the stand-in knows (1.0.0, this client's own)
#   SCRIPTVAULT_DATA where the stand-in keeps its SQLite file (~/.scriptvault-stub)
set -e
cd "$(dirname "$0")"
dotnet build stubs
dotnet build src
port="${PORT:-8731}"
data="${SCRIPTVAULT_DATA:-$HOME/.scriptvault-stub}"
download="http://download.scriptlibrary.example/ScriptVault.zip"
mkdir -p "$data"

# Mono opens an address given to Process.Start only by running a program of that very name
# found on PATH; these stand in for the browser: they print the address, and pass it to
# xdg-open where there is one.
browser="$(mktemp -d)"
for address in "http://www.scriptlibrary.example" "$download"; do
    mkdir -p "$browser/${address%/*}"
    printf '#!/bin/sh\necho "Browser: %s"\ncommand -v xdg-open >/dev/null && exec xdg-open "%s"\nexit 0\n' "$address" "$address" > "$browser/$address"
    chmod +x "$browser/$address"
done

dotnet stubs/bin/Debug/net10.0/VaultService.dll "$port" "$data" "${NEWEST_VERSION:-1.0.0}" "$download" > "$data/service.log" &
service=$!
trap 'kill $service' EXIT
until grep -q Listening "$data/service.log"; do sleep 0.2; done
PATH="$browser:$PATH" SCRIPTVAULT_URL="http://127.0.0.1:$port/" mono src/bin/Debug/net48/ScriptVault.exe
