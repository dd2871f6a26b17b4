#!/bin/sh
# Builds the BMD2 engine stand-in (bmd2.c) into bin/libbmd2.so with the machine's C compiler.
set -e
cd "$(dirname "$0")/../.."
mkdir -p bin
${CC:-cc} -shared -fPIC -O2 -Wall -pthread -o bin/libbmd2.so stubs/bmd2/bmd2.c
