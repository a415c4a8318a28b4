#!/bin/sh
# Builds the HID bridge stand-in as OUTDIR/libTeldaLorHIDtoUART.so (beside the program or tests).
set -e
out="${1:?usage: build.sh OUTDIR}"
mkdir -p "$out"
cc -std=c99 -D_POSIX_C_SOURCE=200809L -O2 -Wall -shared -fPIC -o "$out/libTeldaLorHIDtoUART.so" "$(dirname "$0")/hidtouart.c"
