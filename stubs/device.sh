#!/bin/sh
# Stand-in for the UEGO sensor module (the device is not rebuilt): makes the pty DIR/COM<N> with
# socat and sends each line of standard input to it, ended with CR LF for the WiFi module or CR for
# the one-channel module. When standard input ends, the device goes away.
# Usage: device.sh DIR N [wifi|inline]
end='\r\n'
[ "$3" = inline ] && end='\r'
while IFS= read -r line; do printf "%s$end" "$line"; done |
  exec socat -u STDIN "PTY,link=$1/COM$2,raw,echo=0"
