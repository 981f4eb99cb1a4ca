#!/bin/bash
# Scale stand-in (stubs/scale) on a socat pty pair.
#   bash scripts/scale.sh                  starts the pair (idempotent). The program's port is
#                                          /dev/ttyUSB7, which SerialPort.GetPortNames lists; the
#                                          stand-in writes to the other end, /tmp/scale-in.
#   bash scripts/scale.sh 1234 [CAS|QW] [COUNT] [INTERVAL_MS]
#                                          also sends 1234 g as CAS (default) or QW frames, COUNT
#                                          of them (default 10) INTERVAL_MS apart (default 200).
#   printf '1200\n1234\n' | bash scripts/scale.sh - CAS     weights from stdin, one a line.
# Run the program and the tests with MONO_CONFIG=/tmp/scale-mono.config (written here): Debian's
# Mono 6.8 fails SerialPort.Open on a pty with "Inappropriate ioctl for device" (setting DTR/RTS,
# the kernel answers ENOTTY where that Mono takes only EINVAL as a pseudo-tty). This copy of
# /etc/mono/config maps Mono's set_signal to libc's isatty, which answers success on a tty, as
# newer Mono does for a pty.
set -e
cd "$(dirname "$0")/.."
PORT=/dev/ttyUSB7
IN=/tmp/scale-in
CONF=/tmp/scale-mono.config
EXE=stubs/scale/bin/Debug/net48/ScaleStub.exe

sed 's#^<configuration>#&\n\t<dllmap dll="MonoPosixHelper" os="!windows">\n\t\t<dllentry dll="libc.so.6" name="set_signal" target="isatty"/>\n\t</dllmap>#' /etc/mono/config > "$CONF"
if ! { [ -f /tmp/scale-socat.pid ] && kill -0 "$(cat /tmp/scale-socat.pid)" 2>/dev/null; }; then
    nohup socat pty,raw,echo=0,link=$PORT pty,raw,echo=0,link=$IN >/tmp/scale-socat.log 2>&1 3>&- 4>&- 5>&- 6>&- 7>&- 8>&- 9>&- &
    echo $! > /tmp/scale-socat.pid
    for i in $(seq 50); do [ -e $PORT ] && [ -e $IN ] && break; sleep 0.1; done
fi
[ $# = 0 ] && exit 0
if [ ! -f "$EXE" ] || [ -n "$(find stubs/scale -name '*.vb*' -newer "$EXE")" ]; then
    dotnet build stubs/scale/ScaleStub.vbproj -nologo -v q >/tmp/scale-build.log 2>&1 || { cat /tmp/scale-build.log; exit 1; }
fi
MONO_CONFIG=$CONF exec mono "$EXE" $IN "$@"
