#!/usr/bin/env bash
# The README's test command: installs, builds, starts MariaDB, loads database/, starts RabbitMQ, runs every test project.
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
cd "$root"
bash scripts/install.sh
. scripts/env.sh
dotnet build dalmera.sln -nologo -v q -clp:ErrorsOnly
bash scripts/db.sh
bash scripts/rabbitmq.sh || echo "RabbitMQ did not start: the tests that publish to it fail"
runner="$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472" -name xunit.console.exe | head -1)"
passed=0; failed=0; status=0
# Every test project that the solution builds.
for proj in $(grep -oE '"tests\\[^"]+proj"' dalmera.sln | tr -d '"' | tr '\\' /); do
  name="$(basename "$proj" | sed 's/\.[a-z]*proj$//')"
  dll="$(dirname "$proj")/bin/Debug/$name.dll"
  out="$(mktemp)"
  # A run that hangs is ended (and counted as failed) well before CI's own limit.
  timeout -k 30 1800 xvfb-run -a mono "$runner" "$dll" -parallel none -noshadow 2>&1 | tee "$out" || status=1
  line="$(grep -E "^\s*$name\s+Total:" "$out" | tail -1)"
  if [ -z "$line" ]; then echo "$name: no result"; failed=$((failed+1)); status=1; continue; fi
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  s=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + t - f - s)); failed=$((failed + f + e))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$status" -eq 0 ]
