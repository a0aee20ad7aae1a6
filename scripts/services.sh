#!/usr/bin/env bash
# Starts, on this machine, the services the program talks to (each on 127.0.0.1), so that the
# program and the tests reach them as they would reach the real ones:
#   - the host names fixed in the code are pointed at 127.0.0.1 in /etc/hosts;
#   - NTP: Debian's chrony, serving this machine's clock (part 005 and document issuing ask it).
# Usage: scripts/services.sh        (idempotent: what already runs is left running)
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
state=${BRIROBEX_STATE:-/tmp/brirobex}
mkdir -p "$state"

# Host names that the code names, resolved to this machine.
hosts="pool.ntp.org time.nist.gov time.windows.com time.google.com time.apple.com time.cloudflare.com
time.facebook.com ntp1.net.berkeley.edu clock.isc.org time.esa.int"
for h in $hosts; do
  grep -qE "^127\.0\.0\.1[[:space:]]+$h\$" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done

# NTP server (chrony), answering from 127.0.0.1 with the local clock.
if ! pgrep -x chronyd >/dev/null; then
  cat > "$state/chrony.conf" <<CONF
local stratum 8
allow 127.0.0.1
bindaddress 127.0.0.1
pidfile $state/chronyd.pid
driftfile $state/chrony.drift
cmdport 0
CONF
  chronyd -x -f "$state/chrony.conf"
fi
