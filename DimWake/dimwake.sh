#!/bin/sh
# Installed as dimwake.exe beside DimWake.exe: starts DimWake under dimwake, a copy of mono,
# since Mono names another process after its binary and the utility looks for "dimwake".
exec "${0%/*}/dimwake" "${0%/*}/DimWake.exe" "$@"
