#!/usr/bin/env bash
# Starts RabbitMQ (Debian's rabbitmq-server) on 127.0.0.1 when it is not running: node rabbit@localhost, its data and
# logs under /tmp/dalmera/rabbitmq; then makes the user, password and vhost of the rabbitmq.* settings of 006's
# App.config when missing.
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
setting() { sed -n "s/.*key=\"rabbitmq\.$1\" value=\"\([^\"]*\)\".*/\1/p" "$root/006_dalmeraUIDesktop/src/App.config"; }
d=/tmp/dalmera/rabbitmq
mkdir -p "$d"
export RABBITMQ_NODENAME=rabbit@localhost RABBITMQ_NODE_IP_ADDRESS=127.0.0.1 RABBITMQ_NODE_PORT="$(setting port)" \
  RABBITMQ_MNESIA_BASE="$d/mnesia" RABBITMQ_LOG_BASE="$d/log" RABBITMQ_ENABLED_PLUGINS_FILE="$d/enabled_plugins" \
  RABBITMQ_CONFIG_FILE="$d/rabbitmq" RABBITMQ_PID_FILE="$d/rabbit.pid" ERL_EPMD_ADDRESS=127.0.0.1
ctl=/usr/lib/rabbitmq/bin/rabbitmqctl
if ! $ctl -q status >/dev/null 2>&1; then
  rm -f "$RABBITMQ_PID_FILE"
  /usr/lib/rabbitmq/bin/rabbitmq-server -detached
  $ctl -q wait "$RABBITMQ_PID_FILE" --timeout 60
fi
user="$(setting user)"; vhost="$(setting vhost)"
$ctl -q list_users | cut -f1 | grep -qxF "$user" || $ctl -q add_user "$user" "$(setting password)"
$ctl -q list_vhosts | grep -qxF "$vhost" || $ctl -q add_vhost "$vhost"
$ctl -q set_permissions -p "$vhost" "$user" '.*' '.*' '.*'
