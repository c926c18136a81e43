# Installer fragment (sourced by stubs/install.sh): the DapCalc.exe stand-in (stubs/dapcalc).
# LORBEZO's distance-protection window starts InstalledDir\DapCalc\DapCalc.exe in that folder; the
# built stand-in goes there (Mono's Process.Start runs a managed .exe with mono).
mkdir -p "$INSTALLED/DapCalc"
cp "$STUBS/dapcalc/bin/Debug/DapCalc.exe" "$INSTALLED/DapCalc/DapCalc.exe"
