#!/usr/bin/env bash
# Does what the Windows installer would: builds both parts (with the stand-ins) into the install
# folder with the data files, puts the queue and target-map list into place, and writes the
# registry values that the code reads but never writes. What is already there is kept.
set -eu
root=$(cd "$(dirname "$0")/.." && pwd)
dest="/Norritro Limited/TaskQ"
env -u http_proxy -u https_proxy dotnet build "$root/src/SyraRia/SyraRia.vbproj" -c Release -nologo -v q
mkdir -p "$dest"
cp -r "$root/src/SyraRia/bin/Release/net48/." "$dest/"
cp "$root"/install/data/*.mmmp "$root"/install/data/*.mmap "$root"/install/data/*.ico "$dest/"
mkdir -p "$HOME/.config/TaskQ/XML" "$HOME/Norritro/TaskQ" "$HOME/Mindjet/Library"
cp -n "$root/install/data/TaskQueue.xml" "$root/install/data/TargetMapList.xml" "$HOME/.config/TaskQ/XML/"
csharp -e '
var settings = @"HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings";
var home = System.Environment.GetEnvironmentVariable("HOME");
if (Microsoft.Win32.Registry.GetValue(settings, "DefaultTaskInboxMap", null) == null) Microsoft.Win32.Registry.SetValue(settings, "DefaultTaskInboxMap", home + "/Norritro/TaskQ/Task-Q_Inbox.mmap");
if (Microsoft.Win32.Registry.GetValue(settings, "DefaultTrackedTaskMap", null) == null) Microsoft.Win32.Registry.SetValue(settings, "DefaultTrackedTaskMap", home + "/Norritro/TaskQ/Task-Q_Tracking_Map.mmap");
Microsoft.Win32.Registry.CurrentUser.CreateSubKey(@"SOFTWARE\Microsoft\Windows\CurrentVersion\Run");
var library = @"HKEY_CURRENT_USER\Software\Mindjet\MindManager\22\Settings";
if (Microsoft.Win32.Registry.GetValue(library, "LocalLibraryDirectory", null) == null) Microsoft.Win32.Registry.SetValue(library, "LocalLibraryDirectory", home + "/Mindjet/Library");
'
