#!/bin/bash
# Stand-in for the scale (romana) that Utils.TraerPesoRomana reads over a serial port: a
# pseudo-terminal made by socat, linked as COM<n> in the folder the program runs from (Mono opens
# SerialPort.PortName "COM3" as the path ./COM3), answering each request line with a weight frame
# in the layout Utils.ConvertirPeso reads: "ST" + stability digit (1 = unstable) + five digits,
# two whole and three decimal, e.g. ST001525 for 1.525 kg.
# A pseudo-terminal has no modem lines, which Mono's SerialPort.Open sets: this script also builds
# DIR/liblineasmodem.so (lineasmodem.c), to be loaded into the program with
# LD_PRELOAD=DIR/liblineasmodem.so.
# Usage: romana.sh DIR [PORT]   (PORT defaults to 3, the user's "portname" setting). The weight
# answered is read from DIR/peso.txt at each request (kg, e.g. 1.525; INESTABLE answers an
# unstable reading). Runs in the foreground until killed.
set -e
AQUI=$(dirname "$(readlink -f "$0")")
DIR=$(cd "${1:-.}" && pwd)
PUERTO=${2:-3}
[ -f "$DIR/peso.txt" ] || echo "1.525" > "$DIR/peso.txt"
if [ ! -f "$DIR/liblineasmodem.so" ] || [ "$AQUI/lineasmodem.c" -nt "$DIR/liblineasmodem.so" ]; then
    gcc -shared -fPIC -O2 -o "$DIR/liblineasmodem.so" "$AQUI/lineasmodem.c" -ldl
fi
exec socat PTY,raw,echo=0,link="$DIR/COM$PUERTO",ignoreeof SYSTEM:"exec '$AQUI/responder.sh' '$DIR/peso.txt'"
