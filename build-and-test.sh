#!/usr/bin/env bash
# Builds every project of the solution, then runs every test project under tests/ with Mono and xunit's console runner.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Termolog.slnx -c Debug -nologo -v q -m || exit 1
# The programs run in the Italian culture (decimal comma, day/month dates), which Mono takes from LANG: so do their tests.
unset LC_ALL; export LANG=it_IT.UTF-8
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
passed=0; failed=0; skipped=0; status=0
for proj in tests/*/*.vbproj tests/*/*.csproj; do
  [ -e "$proj" ] || continue
  name=$(basename "${proj%.*}")
  dll="$(dirname "$proj")/bin/Debug/net48/$name.dll"
  out=$(timeout 900 xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none 2>&1); rc=$?
  # Mono itself now and then aborts (a libgdiplus double free) or spins in its timer thread while unloading the
  # tests' domain: a run that ends without its summary is run once more; so is one whose Xvfb (-a) was not up in time.
  if ! echo "$out" | grep -qE "Total: [0-9]+" || echo "$out" | grep -q "Could not open display"; then
    echo "$out" | tail -5
    out=$(timeout 900 xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none 2>&1); rc=$?
  fi
  echo "$out"
  line=$(echo "$out" | grep -E "Total: [0-9]+" | tail -1)
  if [ -z "$line" ]; then status=1; failed=$((failed+1)); continue; fi
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  s=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed+t-f-s)); failed=$((failed+f+e)); skipped=$((skipped+s))
  [ $rc -ne 0 ] && status=1
done
echo "$passed passed, $failed failed, $skipped skipped"
[ $failed -eq 0 ] && exit $status || exit 1
