# Installer fragment (sourced by stubs/install.sh): LORBEZO's station server port.
# The station server (RunningMode 4) listens on FtpStationServer\TcpPortNumber, and DapInit sends
# to DapInit\PortNumber: Communication Settings keeps the two equal, so both get STATION_PORT
# (from the environment, else the DapInit port).
STATION_PORT=${STATION_PORT:-$DAPINIT_PORT}
regset "$APPKEY\\FtpStationServer" TcpPortNumber "$STATION_PORT"
regset "$APPKEY\\DapInit" PortNumber "$STATION_PORT"
DAPINIT_PORT=$STATION_PORT
