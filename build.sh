#!/bin/bash
# Builds the program, the SPROG stand-in, the serial library for Mono and the DccCenter stand-in.
set -e
cd "$(dirname "$0")"
dotnet build -c Release -nologo -v q src/WindowsApplication1.vbproj
dotnet build -c Release -nologo -v q stubs/Sprog/Sprog.vbproj
cc -shared -fPIC -O2 -o stubs/serial_ioctl.so stubs/serial_ioctl.c -ldl
cc -O2 -o stubs/DccCenter stubs/DccCenter.c
