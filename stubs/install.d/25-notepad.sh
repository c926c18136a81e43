# Installer fragment (sourced by stubs/install.sh): the Notepad stand-in.
# Puts stubs/notepad/Notepad.exe into DIR/windows and names that folder as SystemRoot in the
# registry, where the programs look for Notepad.exe to show their log files.
mkdir -p "$DIR/windows"
install -m 755 "$STUBS/notepad/Notepad.exe" "$DIR/windows/Notepad.exe"
regset 'HKEY_LOCAL_MACHINE\Software\Microsoft\Windows NT\CurrentVersion' SystemRoot "$DIR/windows"
