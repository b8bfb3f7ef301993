#!/bin/bash
# Builds every part and runs the tests under Mono (in Xvfb when there is no display).
set -eo pipefail
cd "$(dirname "$0")"
# The stand-ins the tests of mail and printing use (stubs/; as root, after .ci/run's installs).
bash stubs/mail-server.sh
bash stubs/printer.sh
dotnet build WireListTranslator.slnx -nologo -v q
RUNNER=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
# A home of its own, so that nothing kept from an earlier run is read: Mono's file dialog goes back
# to its last folder, and where that run's folder is gone it stops on a message box.
export HOME=$(mktemp -d)
trap 'rm -rf "$HOME"' EXIT
RUN=(mono "$RUNNER" tests/bin/Debug/WireListTranslator.Tests.dll -xml tests/bin/TestResults.xml -parallel none)
set +e
# A session of its own, with no terminal: an editor that a test's xdg-open starts in the caller's
# terminal would stop the whole run there.
if [ -z "$DISPLAY" ]; then setsid -w timeout 1800 xvfb-run -a -s "-screen 0 1280x1024x24" "${RUN[@]}" </dev/null; else setsid -w timeout 1800 "${RUN[@]}" </dev/null; fi
rc=$?
set -e
python3 - <<'PY'
import xml.etree.ElementTree as ET
a = ET.parse('tests/bin/TestResults.xml').getroot().find('assembly')
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed, {a.get('skipped')} skipped")
PY
exit $rc
