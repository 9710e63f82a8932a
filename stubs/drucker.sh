#!/usr/bin/env bash
# Stand-in printer: CUPS with the cups-pdf queue "PDF" as default (Debian's packages, no code of ours).
# A print job lands as a PDF in ~/PDF/.
pgrep -x cupsd >/dev/null || cupsd || exit 1
for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd || exit 1
lpadmin -d PDF
