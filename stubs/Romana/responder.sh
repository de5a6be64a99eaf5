#!/bin/bash
# One scale: for each request line read on stdin (the serial line), writes the weight frame
# built from the file named by $1. See romana.sh.
while IFS= read -r linea; do
    peso=$(head -n1 "$1" | tr -d '\r\n ')
    if [ "$peso" = "INESTABLE" ]; then
        printf 'ST100000\r\n'
        continue
    fi
    gramos=$(awk -v p="$peso" 'BEGIN { printf "%d", p * 1000 + 0.5 }')
    printf 'ST0%05d\r\n' "$gramos"
done
