#!/bin/sh
# Stands in for the AI service frmAIQuery asks: starts stubs/aiservice.py (Python 3 standard
# library) on 127.0.0.1, port $VALDAVIA_AI_PORT (8089), the address frmAIQuery.AIServiceURL
# points at (VALDAVIA_AI_URL overrides it). Idempotent; returns at once.
# Usage: sh stubs/aiservice.sh        (stop: kill $(cat /tmp/valdavia-run/aiservice.pid))
set -e
PORT=${VALDAVIA_AI_PORT:-8089}
RUNDIR=${VALDAVIA_RUN_DIR:-/tmp/valdavia-run}
PIDFILE=$RUNDIR/aiservice.pid
HERE=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$RUNDIR"

if [ -f "$PIDFILE" ] && kill -0 "$(cat "$PIDFILE")" 2>/dev/null; then
    exit 0
fi

VALDAVIA_AI_PORT=$PORT nohup /usr/bin/python3 "$HERE/aiservice.py" >"$RUNDIR/aiservice.log" 2>&1 &
echo $! > "$PIDFILE"

# Wait until the port answers (at most 10 s).
i=0
until /usr/bin/python3 -c 'import socket,sys; socket.create_connection(("127.0.0.1", int(sys.argv[1])), 1).close()' "$PORT" 2>/dev/null; do
    kill -0 "$(cat "$PIDFILE")" 2>/dev/null || i=50
    i=$((i + 1)); [ $i -gt 50 ] && { echo "AI service stand-in did not start; see $RUNDIR/aiservice.log" >&2; exit 1; }
    sleep 0.2
done
exit 0
