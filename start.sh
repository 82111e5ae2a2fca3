#!/usr/bin/env bash
# Starts WelneTra under Mono. It first writes the base values of HKLM Software\WelneTra 4.0 that
# are missing (the program ends when one is absent); the update list URL points at this machine
# (WELNETRA_UPDATES_URL). Build first with `dotnet build WelneTra.slnx`.
set -e
install="$(cd "$(dirname "$0")" && pwd)/WelneTra/bin/Debug/net48/"
updates="${WELNETRA_UPDATES_URL:-http://127.0.0.1:8080/WelneTra.xml}"
csharp -e "var key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@\"Software\\WelneTra 4.0\");
string[,] values = { {\"CheckForUpdates\", \"0\"}, {\"CheckForUpdatesURL\", \"$updates\"}, {\"CurrentVersion\", \"4.1.3\"},
  {\"DefaultQuote\", \"0\"}, {\"IMO\", \"AHU\"}, {\"InstallPath\", \"$install\"}, {\"PromptToSaveQuote\", \"1\"},
  {\"ShowEffectiveDateNotice\", \"1\"}, {\"URL\", \"http://127.0.0.1:8080/\"} };
for (int i = 0; i < values.GetLength(0); i++) if (key.GetValue(values[i, 0]) == null) key.SetValue(values[i, 0], values[i, 1]);
key.Close();"
cd "$install"
MONO_IOMAP=all exec mono WelneTra.exe "$@"
