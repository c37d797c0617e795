#!/bin/sh
# Stands in for the Windows printers and the PDF printer driver (PDF995) the program prints to:
# Debian's CUPS with cups-pdf. Starts cupsd on 127.0.0.1 (if not running) and makes the queues the
# code and settings name: "PDF995" (frmPrint, PDFPrinterName, SETTINGS.PDF_PRINTER), "PDF", and the
# default printer "Valdavia" (what "<Default>" or no printer in Printer.inf prints to). All three
# are cups-pdf queues: each job becomes a PDF file in the printing user's ~/PDF.
# Mono prints to file (PrinterSettings.PrintToFile) by writing PostScript to PrintFileName and also
# sending that file to the queue; valdavia.types makes CUPS take such a file, named .pdf, as the
# PostScript it holds. Idempotent; safe to run as root more than once; returns at once.
# Usage: sh stubs/printers.sh        (check: lpstat -p -d)
set -e
RUNDIR=${VALDAVIA_RUN_DIR:-/tmp/valdavia-run}
PIDFILE=$RUNDIR/cupsd.pid
mkdir -p "$RUNDIR"

need=""
for p in cups printer-driver-cups-pdf; do
    dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need
fi

# Listen on 127.0.0.1 and the local socket only; no printer sharing or browsing.
sed -i -e 's/^Listen localhost:631$/Listen 127.0.0.1:631/' -e 's/^Browsing Yes$/Browsing No/' /etc/cups/cupsd.conf

TYPES='application/postscript priority(150)'
reload=""
if [ "$(tail -n 1 /etc/cups/valdavia.types 2>/dev/null)" != "$TYPES" ]; then
    printf '# From the Valdavia stubs/printers.sh: PostScript content wins over a .pdf file name.\n%s\n' "$TYPES" > /etc/cups/valdavia.types
    reload=1
fi

running() { lpstat -r 2>/dev/null | grep -q "scheduler is running"; }
if ! running; then
    mkdir -p /run/cups
    nohup /usr/sbin/cupsd -f >/dev/null 2>&1 &
    echo $! > "$PIDFILE"
    i=0
    until running; do
        i=$((i + 1)); [ $i -gt 50 ] && { echo "cupsd did not start" >&2; exit 1; }
        sleep 0.2
    done
elif [ -n "$reload" ] && [ -f "$PIDFILE" ] && kill -HUP "$(cat "$PIDFILE")" 2>/dev/null; then
    sleep 1
    until running; do sleep 0.2; done
fi

PPD=/usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
for q in Valdavia PDF995 PDF; do
    lpstat -p "$q" >/dev/null 2>&1 && continue
    lpadmin -p "$q" -E -v cups-pdf:/ -P "$PPD" -o printer-is-shared=false 2>&1 | grep -v "deprecated" >&2 || true
    lpstat -p "$q" >/dev/null 2>&1 || { echo "queue $q was not made" >&2; exit 1; }
done
lpstat -d 2>/dev/null | grep -q ": Valdavia$" || lpadmin -d Valdavia
exit 0
