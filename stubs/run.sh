#!/bin/bash
# Starts the stand-in for the board (Board/Board.vb) with a socat pty pair, then runs a command beside them.
# Why: the program needs a board on its serial port (COM1 in FOLDER) and on 127.0.0.1 (TCP 5556, UDP 5559).
# Meant to run inside `unshare -n` (it brings lo up itself):
#   unshare -n bash stubs/run.sh FOLDER COMMAND [ARGS...]
# e.g. cd src/bin/Debug/net48 && MONO_IOMAP=all unshare -n bash ../../../../stubs/run.sh . xvfb-run -a mono SocketClient.EXE
# In FOLDER: COM1 (the program's end) and COM1.board, board.mem (parameter memory), board.log (the board's output).
# Extra board options in BOARD_OPTS, e.g. BOARD_OPTS="--fault 6399 --detail 0x3EB --password 3412".
board=$(cd "$(dirname "$0")" && pwd)/Board/bin/Debug/net48/Board.exe
cd "$1" || exit 1
shift
ip link set lo up
rm -f COM1 COM1.board
socat pty,link=COM1,raw,echo=0,ignoreeof pty,link=COM1.board,raw,echo=0,ignoreeof &
socat_pid=$!
for i in $(seq 50); do [ -e COM1 ] && [ -e COM1.board ] && break; sleep 0.1; done
mono "$board" COM1.board board.mem $BOARD_OPTS > board.log 2>&1 &
board_pid=$!
for i in $(seq 100); do grep -q '^ready' board.log && break; sleep 0.1; done
if ! grep -q '^ready' board.log; then
    echo "board did not start:" >&2; cat board.log >&2
    kill $board_pid $socat_pid 2>/dev/null
    exit 1
fi
"$@"
rc=$?
kill $board_pid $socat_pid 2>/dev/null
wait $board_pid $socat_pid 2>/dev/null
exit $rc
