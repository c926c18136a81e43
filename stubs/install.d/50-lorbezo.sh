# Stand-in installer fragment for LORBEZO (sourced by stubs/install.sh).
# LORBEZO's data files (Modules\, Modem\, ProjectFiles\) come with its build output.
# Windows has the HKLM Run key that General Settings' autostart writes to; Mono's file registry
# starts empty, so the key (a folder there) is made here.
mkdir -p "$REG/LocalMachine/software/microsoft/windows/currentversion/run"
