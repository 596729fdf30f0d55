#!/usr/bin/env bash
# Builds every part listed in RenbeTix.slnf into bin/ and runs the xunit tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build RenbeTix.slnf -nologo -v q -clp:ErrorsOnly
# Reports read the printer's paper sizes and sources: a CUPS printer whose pages land as PDF files
# (cups-pdf), given an office printer's Letter page and paper sources by stubs/Printer/RenbeTixPDF.ppd.
# A queue PDF with another PPD gets this one in a single lpadmin call (the queue stays in place).
if command -v lpadmin >/dev/null; then
  pgrep -x cupsd >/dev/null || /usr/sbin/cupsd
  for i in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
  case "$(lpoptions -p PDF 2>/dev/null || true)" in
    *"make-and-model='RenbeTix"*) ;;
    *) lpadmin -p PDF -v cups-pdf:/ -P stubs/Printer/RenbeTixPDF.ppd -E 2>/dev/null && lpadmin -d PDF ;;
  esac
fi
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# The tests run in the runner's own AppDomain (-noappdomain): under Mono, unloading a test domain whose
# timers still run can hang after the last test. A runner still alive 25 minutes on is stopped; the results
# file, written after the last test, then decides.
rm -f bin/tests/results.xml
status=0
MONO_IOMAP=all timeout -k 10 1500 xvfb-run -a mono "$runner" bin/tests/RenbeTix.Tests.dll -noshadow -noappdomain -parallel none -xml bin/tests/results.xml || status=$?
[ -f bin/tests/results.xml ] || exit $(( status ? status : 1 ))
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse("bin/tests/results.xml").getroot().find("assembly")
failed = int(a.get('failed')) + int(a.get('errors', 0))
print(f"tests: {int(a.get('passed'))} passed, {failed} failed")
sys.exit(1 if failed else 0)
PY
