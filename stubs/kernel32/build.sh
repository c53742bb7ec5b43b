#!/usr/bin/env bash
# Builds libkernel32.so, the stand-in for kernel32's INI calls (see kernel32.c).
# Mono finds it through LD_LIBRARY_PATH=stubs/kernel32 or as a copy beside the assembly.
cd "$(dirname "$0")" && gcc -shared -fPIC -O2 -o libkernel32.so kernel32.c
