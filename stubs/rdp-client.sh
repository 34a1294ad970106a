#!/bin/sh
# Stand-in for the Windows RDP client (mstsc.exe): prints the arguments it was started with.
echo "RDP client started with: $*"
