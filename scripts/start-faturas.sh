#!/usr/bin/env bash
# Runs 006's invoice-publishing service once (006_dalmeraUIDesktop/host, the Windows service host's part): the new group
# A and B invoices and the paid ones go to the site's queues on the RabbitMQ of the rabbitmq.* settings, started here.
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
cd "$root"
bash scripts/install.sh
. scripts/env.sh
dotnet build 006_dalmeraUIDesktop/host -nologo -v q -clp:ErrorsOnly
# database/ is loaded only when it is not, so that the service's progress (its configuracoes rows) stays from run to run.
bash scripts/db.sh --keep
bash scripts/rabbitmq.sh
exec mono 006_dalmeraUIDesktop/host/bin/Debug/dalmera.UI.Desktop.Host.exe "$@"
