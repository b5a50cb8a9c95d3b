#!/bin/sh
# Installs gs-fontnames.sh (its top says what it mends and why) as /usr/local/bin/cups-pdf-gs and makes
# it CUPS-PDF's Ghostscript. Run as root, after printer-driver-cups-pdf is installed; running it again
# installs the script anew and leaves the setting as it is.
set -e
CONF=/etc/cups/cups-pdf.conf
install -m 755 "$(dirname "$0")/gs-fontnames.sh" /usr/local/bin/cups-pdf-gs
grep -q '^GhostScript /usr/local/bin/cups-pdf-gs$' "$CONF" || echo 'GhostScript /usr/local/bin/cups-pdf-gs' >> "$CONF"
