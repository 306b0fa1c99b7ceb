#!/bin/bash
# Runs a command the way this machine needs for the program: in private mount and process
# namespaces (as root) where /dev/ttyS0, the console, is covered by /dev/null, with Xvfb where there
# is no display. When the command ends, every process it left is stopped.
#   ./sandbox.sh command [argument ...]
[ -n "$SANDBOXED" ] || exec env SANDBOXED=1 unshare -mpf --mount-proc "$0" "$@"
mount --bind /dev/null /dev/ttyS0
if [ -z "$DISPLAY" ]; then
  display=$(mktemp)
  Xvfb -displayfd 3 -screen 0 1280x1024x24 3>"$display" 2>/dev/null &
  until [ -s "$display" ]; do sleep 0.1; done
  export DISPLAY=:$(cat "$display")
  rm "$display"
fi
"$@"
rc=$?
kill -TERM -1 2>/dev/null
wait
sleep 0.2
exit $rc
