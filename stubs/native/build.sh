#!/bin/sh
# Builds libwinstub.so, the STAND-IN for Windows DLL functions under Mono (see winstub.c), with
# the machine's gcc and puts it into each given folder (next to ALNOTOR.exe and its config).
# Usage: bash stubs/native/build.sh <folder> [<folder>...]
set -e
[ $# -gt 0 ] || { echo "usage: $0 <folder> [<folder>...]" >&2; exit 2; }
src=$(dirname "$0")/winstub.c
mkdir -p "$1"
gcc -shared -fPIC -O2 -Wall -o "$1/libwinstub.so" "$src" -ldl -lpthread
first=$1
shift
for d in "$@"; do
    mkdir -p "$d"
    cp "$first/libwinstub.so" "$d/"
done
