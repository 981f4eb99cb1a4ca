#!/bin/bash
# Starts CUPS and creates the two label printer queues the packing program prints to.
# Idempotent: safe to run again. Installs nothing (cups, cups-client, cups-bsd come from apt).
# Queues: ZDesigner_ZD421 (ZPL from zebraPrinterClass) and Brother_QL_820NWB (label text
# from the bpac stand-in). Jobs sent with `lp -o raw` pass through unchanged.
# OUTPUT: each job is written to /var/spool/labels/<queue>.out (root, mode 0600), replacing the
# previous job, e.g. cat /var/spool/labels/ZDesigner_ZD421.out
# CUPS also keeps every job's data as /var/spool/cups/d<5-digit job id>-001 (PreserveJobFiles,
# 1 day by default); `lpstat -W all -o <queue>` lists the job ids.
set -e
OUT=/var/spool/labels
mkdir -p "$OUT"

# file: device URIs are refused unless FileDevice is allowed (read when cupsd starts).
if ! grep -q '^FileDevice Yes' /etc/cups/cups-files.conf; then
  echo 'FileDevice Yes' >> /etc/cups/cups-files.conf
  service cups stop >/dev/null 2>&1 || true
fi
service cups start >/dev/null 2>&1 || true
for i in $(seq 1 20); do
  lpstat -r 2>/dev/null | grep -q 'is running' && break
  sleep 0.5
done

# A "-m raw" queue runs no filter, and CUPS then writes nothing to a file: device; this
# driver file gives raw jobs one pass-through filter (gziptoany) so they reach the file.
PPD=/etc/cups/label-raw.ppd
cat > "$PPD" <<'PPDEOF'
*PPD-Adobe: "4.3"
*FormatVersion: "4.3"
*FileVersion: "1.0"
*LanguageVersion: English
*LanguageEncoding: ISOLatin1
*PCFileName: "LABELRAW.PPD"
*Manufacturer: "Generic"
*Product: "(Label)"
*ModelName: "Raw label printer"
*ShortNickName: "Raw label printer"
*NickName: "Raw label printer"
*PSVersion: "(3010.000) 0"
*LanguageLevel: "3"
*ColorDevice: False
*DefaultColorSpace: Gray
*FileSystem: False
*Throughput: "1"
*TTRasterizer: Type42
*cupsFilter: "application/vnd.cups-raw 0 gziptoany"
PPDEOF

for NAME in ZDesigner_ZD421 Brother_QL_820NWB; do
  lpadmin -p "$NAME" -E -v "file://$OUT/$NAME.out" -P "$PPD" 2>/dev/null
  # Also resets a queue left rejecting jobs or disabled.
  cupsaccept "$NAME"
  cupsenable "$NAME"
done
lpstat -p
