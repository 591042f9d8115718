#!/usr/bin/env bash
# Builds everything and runs the tests under Mono, their windows under Xvfb, with a home folder
# of their own (Mono keeps the registry and the application data there).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/welvaVia.Tests.vbproj -c Release -v q -nologo
# The runner goes beside the tests, where the plug-in looks for its host's folder and equipment.
cp "$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')"/xunit.runner.console/2.9.3/tools/net472/* tests/bin/Release/net48/
export HOME="$(mktemp -d)" MONO_IOMAP=all
cd tests/bin/Release/net48
status=0
xvfb-run -a mono xunit.console.exe welvaVia.Tests.dll -noshadow -noappdomain 2>&1 | tee "$HOME/run.log" || status=$?
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$HOME/run.log" |
  while read -r total errors failed skipped; do echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"; done
exit $status
