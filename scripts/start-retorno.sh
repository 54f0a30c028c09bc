#!/usr/bin/env bash
# Runs 003's bank return service once (003_dalmeraUtil/host, the Windows service host's part) over MariaDB and the
# banks of the settings (the bank stand-in on 127.0.0.1:18081 must be running: mono stubs/BancoStandIn/bin/Debug/BancoStandIn.exe).
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
cd "$root"
bash scripts/install.sh
. scripts/env.sh
dotnet build 003_dalmeraUtil/host -nologo -v q -clp:ErrorsOnly
bash scripts/db.sh
# The download and processed folders of the return files, as the settings name them.
mysql -uroot -N -e "SELECT \`valor\` FROM \`fatf_pritavex\`.\`configuracoes\` WHERE \`nome\` LIKE 'CAMINHO.%DOWNLOADARQUIVOMOVIMENTACAO.%'" | xargs mkdir -p
exec mono 003_dalmeraUtil/host/bin/Debug/dalmera.Util.Host.exe "$@"
