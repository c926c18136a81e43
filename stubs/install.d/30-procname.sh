# Installer fragment (sourced by stubs/install.sh): processes named after their program, as on Windows.
# Builds stubs/procname/procname.c into DIR/procname and preloads it into the programs' processes
# (LD_PRELOAD in DIR/env); it keeps the hard links of the Mono runtime named after each program
# there (PROCNAME_DIR), so that Process.GetProcessesByName("DapFtpServer") finds `mono DapFtpServer.exe`.
mkdir -p "$DIR/procname"
gcc -shared -fPIC -O2 -o "$DIR/procname/procname.so" "$STUBS/procname/procname.c"
# the Mono runtime, linked (or, across file systems, copied) where the named links are made
ln -f "$(readlink -f "$(command -v mono)")" "$DIR/procname/mono-runtime" 2>/dev/null ||
  cp "$(readlink -f "$(command -v mono)")" "$DIR/procname/mono-runtime"
cat >> "$DIR/env" <<ENV
export PROCNAME_DIR='$DIR/procname'
export LD_PRELOAD='$DIR/procname/procname.so'
ENV
