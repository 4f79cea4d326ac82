#!/usr/bin/env bash
# Builds the stand-ins in this folder into the .so files that Mono looks up.
set -e
cd "$(dirname "$0")"
cc -shared -fPIC -o libkernel32.so kernel32.c
cc -shared -fPIC -o libmycontrollib.so mycontrollib.c
