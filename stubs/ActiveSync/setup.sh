#!/bin/sh
# Stand-in for ActiveSync's own setup: not a rebuild. It registers ActiveSync in Mono's registry the
# way the real setup does (InstalledDir, and App Paths\CEAPPMGR.EXE for the Application Manager),
# with the CEAPPMGR stand-in copied into that folder.
# Usage: sh stubs/ActiveSync/setup.sh <folder to take as ActiveSync's InstalledDir>
set -e
dir=$(realpath -m "$1")
mkdir -p "$dir"
cp "$(dirname "$0")/CEAPPMGR" "$dir/"
csharp -e "Microsoft.Win32.Registry.SetValue(@\"HKEY_LOCAL_MACHINE\\SOFTWARE\\Microsoft\\Windows CE Services\", \"InstalledDir\", \"$dir\");
  Microsoft.Win32.Registry.SetValue(@\"HKEY_LOCAL_MACHINE\\SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\App Paths\\CEAPPMGR.EXE\", \"\", \"$dir/CEAPPMGR\");"
