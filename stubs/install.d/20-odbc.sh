# Installer fragment (sourced by stubs/install.sh): the Access ODBC driver stand-in.
# Builds the shim stubs/odbc/accessshim.c into DIR/odbc, registers it as
# "Microsoft Access Driver (*.mdb)" in a project-local odbcinst.ini, points unixODBC at it through
# ODBCSYSINI/ODBCINI in DIR/env, and makes InstalledDir/Up.dll from stubs/odbc/Up.sql with one
# default user (Admin / admin, level 3). Other fragments may add static DSNs to DIR/odbc/odbc.ini.
ODBC_DIR=$DIR/odbc
mkdir -p "$ODBC_DIR"
ODBC_LIBDIR=/usr/lib/$(gcc -print-multiarch)/odbc
gcc -shared -fPIC -O2 -o "$ODBC_DIR/accessshim.so" "$STUBS/odbc/accessshim.c" -ldl \
  -L"$ODBC_LIBDIR" -Wl,--no-as-needed -l:libsqlite3odbc.so -Wl,-rpath,"$ODBC_LIBDIR"
cat > "$ODBC_DIR/odbcinst.ini" <<INI
[Microsoft Access Driver (*.mdb)]
Description=Access driver stand-in: SQLite ODBC driver behind a Dbq= shim
Driver=$ODBC_DIR/accessshim.so
INI
touch "$ODBC_DIR/odbc.ini"
cat >> "$DIR/env" <<ENV
export ODBCSYSINI='$ODBC_DIR'
export ODBCINI='$ODBC_DIR/odbc.ini'
ENV
rm -f "$INSTALLED/Up.dll"
sqlite3 "$INSTALLED/Up.dll" < "$STUBS/odbc/Up.sql"
sqlite3 "$INSTALLED/Up.dll" "INSERT INTO UserInfo VALUES ('Admin', 'admin', 3, '${INSTALLED//\'/\'\'}/Project');"
