# Installer fragment (sourced by stubs/install.sh, after 20-odbc.sh): the relay terminal's databases.
# A relay's databases (RUNTIME, VARDATA) live on the device, which can't be had here: the stand-in is
# two SQLite files in DIR/relay made from stubs/relaydb/*.sql, served by the data sources RUNTIME and
# VARDATA of the installation's odbc.ini through the driver MemDB_LORBEZO (the relay database driver
# the relay version lists name), registered as the ODBC shim of 20-odbc.sh. LORBEZO's
# CreateRegistryDSN/CreateRegistryDBQ add the relay's own entries to these sections at run time.
mkdir -p "$DIR/relay"
cat >> "$ODBC_DIR/odbcinst.ini" <<INI
[MemDB_LORBEZO]
Description=relay database driver stand-in: the SQLite ODBC driver behind the shim of 20-odbc.sh
Driver=$ODBC_DIR/accessshim.so
INI
for db in RUNTIME VARDATA; do
  rm -f "$DIR/relay/$db.db"
  sqlite3 "$DIR/relay/$db.db" < "$STUBS/relaydb/$db.sql"
  printf '[%s]\nDriver=MemDB_LORBEZO\nDatabase=%s\n' "$db" "$DIR/relay/$db.db" >> "$ODBC_DIR/odbc.ini"
done
