#!/bin/sh
# Builds the setup wizard, lays the installer stand-ins of stubs/installers beside it, puts stubs/
# (msiexec.exe, sc) on PATH, makes Mono's empty HKLM ...\CurrentVersion\Uninstall key (Windows
# always has it) and starts the wizard on the display, or under Xvfb when there is none.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
out="$top/006_VolleyballSetup/src/bin/Debug/net48"
dotnet build "$top/006_VolleyballSetup/src/VolleyballSetup.vbproj" -nologo -v q
cp "$top/stubs/installers/"* "$out/"
csharp -e 'Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall").Close();'
export PATH="$top/stubs:$PATH" MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then exec mono "$out/VolleyballSetup.exe"; fi
exec xvfb-run -a mono "$out/VolleyballSetup.exe"
