#!/usr/bin/env bash
# Runs 003's bank return service once (003_dalmeraUtil/host, the Windows service host's part) over MariaDB and the
# banks of the settings (the bank stand-in on 127.0.0.1:18081 must be running: mono stubs/BancoStandIn/bin/Debug/BancoStandIn.exe).
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
cd "$root"
bash scripts/install.sh
. scripts/env.sh
dotnet build 003_dalmeraUtil/host -nologo -v q -clp:ErrorsOnly
# database/ is loaded only when it is not (the invoices to settle stay); the return folders the settings name are made.
bash scripts/db.sh --keep
exec mono 003_dalmeraUtil/host/bin/Debug/dalmera.Util.Host.exe "$@"
