#!/usr/bin/env bash
# Installs what is missing (Mono and Xvfb from Debian's packages), builds, and runs the tests under
# Mono and Xvfb, with the run's own registry, install and air folders under run/test.
set -eu
cd "$(dirname "$0")"
need=()
for pkg in mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-xml-linq4.0-cil xvfb xauth; do
  dpkg -s "$pkg" >/dev/null 2>&1 || need+=("$pkg")
done
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q "${need[@]}"
fi
dotnet build tests/TelneVo.Tests.vbproj -nologo -v q
RUN="$PWD/run/test"
rm -rf "$RUN" && mkdir -p "$RUN/home"
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
# A home of the run's own, so that Mono's file dialog starts without an earlier run's folders.
export MONO_REGISTRY_PATH="$RUN/registry" MONO_IOMAP=all TEST_RUN="$RUN" HOME="$RUN/home"
status=0
timeout 1800 xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/TelneVo.Tests.dll -parallel none | tee "$RUN/output.txt" || status=$?
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$RUN/output.txt" |
  while read -r total errors failed skipped; do
    echo "Tests: $((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
  done
exit $status
