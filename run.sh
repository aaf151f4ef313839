#!/usr/bin/env bash
# ./run.sh test   installs what is missing, builds every part and runs every test.
# ./run.sh start  installs what is missing, builds, and starts the example program on Mono.
set -eu
cd "$(dirname "$0")"
pids=()
trap 'for p in "${pids[@]}"; do kill "$p" 2>/dev/null || true; done' EXIT

need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v Xvfb >/dev/null || need+=(xvfb)
command -v xdotool >/dev/null || need+=(xdotool)
command -v pdftoppm >/dev/null || need+=(poppler-utils)
command -v cupsd >/dev/null || need+=(cups)
[ -e /usr/lib/cups/backend/cups-pdf ] || need+=(cups-pdf)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}"
fi

# A display: Xvfb only where none is set.
if [ -z "${DISPLAY:-}" ]; then
  n=90; while [ -e /tmp/.X$n-lock ]; do n=$((n + 1)); done
  Xvfb :$n -screen 0 1280x1024x24 >/dev/null 2>&1 & pids+=($!)
  export DISPLAY=:$n
  for _ in $(seq 50); do [ -e /tmp/.X11-unix/X$n ] && break; sleep 0.1; done
fi

# The printer: CUPS with a default cups-pdf queue, which writes each job as a PDF into ~/PDF.
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  cupsd -f & pids+=($!)
  for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done
fi
if ! lpstat -d 2>/dev/null | grep -q 'destination:'; then
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
  lpadmin -d PDF
fi

case "${1:-}" in
  test)
    dotnet test RenlaLia.slnx ;;
  start)
    dotnet build RenlaLia.slnx
    mono RenlaLiaActiveXVBNET/bin/Debug/net48/RenlaLiaActiveXVBNET.exe ;;
  *)
    echo "usage: ./run.sh test|start" >&2; exit 2 ;;
esac
