#!/bin/sh
# Stands in for the mail server the program sends through (frmEmail and frmSettings' test e-mail by
# System.Net.Mail, the Outlook stand-in in OfficeApplications.vb): Debian's python3-aiosmtpd on
# 127.0.0.1, port $VALDAVIA_SMTP_PORT (2525, as SETTINGS.EMAIL_SERVER/EMAIL_PORT give it). Each
# message received is written as one .eml file (with X-MailFrom and X-RcptTo headers for the
# envelope) to $VALDAVIA_MAIL_DIR (/tmp/valdavia-mail), to be read back. Idempotent; returns at once.
# Usage: sh stubs/mailserver.sh        (stop: kill $(cat /tmp/valdavia-run/mailserver.pid))
set -e
PORT=${VALDAVIA_SMTP_PORT:-2525}
MAILDIR=${VALDAVIA_MAIL_DIR:-/tmp/valdavia-mail}
RUNDIR=${VALDAVIA_RUN_DIR:-/tmp/valdavia-run}
PIDFILE=$RUNDIR/mailserver.pid
mkdir -p "$MAILDIR" "$RUNDIR"

if ! dpkg -s python3-aiosmtpd >/dev/null 2>&1; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq python3-aiosmtpd
fi

if [ -f "$PIDFILE" ] && kill -0 "$(cat "$PIDFILE")" 2>/dev/null; then
    exit 0
fi

nohup /usr/bin/python3 -c '
import os, sys, threading, time, itertools
from aiosmtpd.controller import Controller

maildir, port = sys.argv[1], int(sys.argv[2])
serial = itertools.count(1)

class SaveEml:
    async def handle_DATA(self, server, session, envelope):
        name = "%s-%d-%d.eml" % (time.strftime("%Y%m%d-%H%M%S"), os.getpid(), next(serial))
        head = "X-MailFrom: %s\r\nX-RcptTo: %s\r\n" % (envelope.mail_from, ", ".join(envelope.rcpt_tos))
        tmp = os.path.join(maildir, "." + name)
        with open(tmp, "wb") as f:
            f.write(head.encode() + envelope.original_content)
        os.rename(tmp, os.path.join(maildir, name))
        return "250 Message accepted for delivery"

Controller(SaveEml(), hostname="127.0.0.1", port=port).start()
threading.Event().wait()
' "$MAILDIR" "$PORT" >"$RUNDIR/mailserver.log" 2>&1 &
echo $! > "$PIDFILE"

# Wait until the port answers (at most 10 s).
i=0
until /usr/bin/python3 -c 'import socket,sys; socket.create_connection(("127.0.0.1", int(sys.argv[1])), 1).close()' "$PORT" 2>/dev/null; do
    kill -0 "$(cat "$PIDFILE")" 2>/dev/null || i=50
    i=$((i + 1)); [ $i -gt 50 ] && { echo "mail server did not start; see $RUNDIR/mailserver.log" >&2; exit 1; }
    sleep 0.2
done
exit 0
