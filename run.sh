#!/usr/bin/env bash
# Starts SelbeFen for PPC on the sample air (stubs/air). Builds the program, lays the installer's
# part (src/Install) and a copy of the air into run/, which git ignores, and runs it under Mono
# with its own registry folder; under xvfb-run where there is no display.
set -eu
cd "$(dirname "$0")"
RUN="$PWD/run"
dotnet build src/TelneVo.vbproj -nologo -v q >/dev/null
mkdir -p "$RUN/inbox" "$RUN/home"
[ -d "$RUN/air" ] || cp -r stubs/air "$RUN/air"
[ -d "$RUN/install" ] || cp -r src/Install "$RUN/install"
settings="$RUN/registry/LocalMachine/software/dorlalia software co/selbefen for ppc/settings"
if [ ! -f "$settings/values.xml" ]; then
  mkdir -p "$settings"
  cat > "$settings/values.xml" <<XML
<values>
<value name="Install path" type="string">$RUN/install</value>
<value name="InboxFolderPath" type="string">$RUN/inbox</value>
</values>
XML
fi
# The run's own home keeps Mono's file dialog to the run's folders.
export MONO_REGISTRY_PATH="$RUN/registry" MONO_IOMAP=all BLUETOOTH_AIR="$RUN/air" HOME="$RUN/home"
exe="$PWD/src/bin/Debug/net48/TelneVo.exe"
cd "$RUN"   # the program writes its command file into the current folder
if [ -n "${DISPLAY:-}" ]; then
  exec mono "$exe"
else
  exec xvfb-run -a mono "$exe"
fi
