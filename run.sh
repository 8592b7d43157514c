#!/usr/bin/env bash
# Starts OCR Scanner on Mono with the stand-ins from stubs/, building it first;
# "./run.sh test" builds and runs the tests instead.
set -e
here=$(cd "$(dirname "$0")" && pwd)
export MONO_IOMAP=all MONO_REGISTRY_PATH=$here/.registry
reg() {
  mkdir -p "$MONO_REGISTRY_PATH/LocalMachine/$1"
  printf '<values><value name="%s" type="string">%s</value></values>\n' "$2" "$3" > "$MONO_REGISTRY_PATH/LocalMachine/$1/values.xml"
}
rm -rf "$MONO_REGISTRY_PATH"
reg software/wow6432node/tesseract-ocr Path "$here/stubs/tesseract"
reg "software/wow6432node/gpl ghostscript/9.14" GS_DLL "$here/stubs/ghostscript/gsdll32.dll"
if [ "${1:-}" = test ]; then
  # Now and then Mono's first X connection in the test process fails ("Could not open display")
  # and every form test fails with it; such a run is made once more.
  set -o pipefail
  log=$(mktemp)
  dotnet test "$here/tests" "${@:2}" 2>&1 | tee "$log" && rc=0 || rc=$?
  grep -q "Could not open display" "$log" && rc=again
  rm -f "$log"
  [ "$rc" = again ] || exit "$rc"
  exec dotnet test "$here/tests" --no-build "${@:2}"
fi
dotnet build "$here/src" -nologo -v q -clp:ErrorsOnly
exec mono "$here/src/bin/Debug/net48/OCRScanner.exe"
