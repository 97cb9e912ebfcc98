#!/usr/bin/env bash
# Builds BalanceTable and starts it under Mono in its own folder, as a Windows shortcut would.
set -e
. "$(dirname "$0")/stubs/mono-env.sh"
dotnet build "$root/src" -nologo -v q
cd "$root/src/bin/Debug/net48"
exec $XVFB mono BalanceTable.exe
