#!/usr/bin/env bash
# Starts 002's web API on 127.0.0.1:18080 (the self-host of 002_dalmeraUIAPI/host) over MariaDB.
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
cd "$root"
bash scripts/install.sh
. scripts/env.sh
dotnet build 002_dalmeraUIAPI/host -nologo -v q -clp:ErrorsOnly
bash scripts/db.sh --keep
exec mono 002_dalmeraUIAPI/host/bin/Debug/dalmera.UI.API.Host.exe "$@"
