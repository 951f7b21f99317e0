#!/usr/bin/env bash
# Stand-in layout: puts the regsvr32 stand-in and the two placeholder camera filters where
# IrisSwitchTool finds them under Mono, whose Windows folder is "": /SysWOW64 (needs root).
# Mono starts \SysWOW64\regsvr32.exe only where an entry of that literal name stands in the
# working folder: one is made in each folder given, the folders IrisSwitchTool is started from.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/regsvr32/regsvr32.vbproj" -nologo -v quiet
mkdir -p /SysWOW64
cp "$here/regsvr32/bin/Debug/net48/regsvr32.exe" "$here/regsvr32/netvecam.ax" "$here/regsvr32/HD_Dental.ax" /SysWOW64/
chmod +x /SysWOW64/regsvr32.exe
for folder in "$@"; do
  mkdir -p "$folder"
  ln -sfn /SysWOW64/regsvr32.exe "$folder/\\SysWOW64\\regsvr32.exe"
done
