# Installer fragment (sourced by stubs/install.sh): LORBEZO starts FTPSDir\DapFtpS.exe, installed beside the other programs.
regset "$APPKEY" FTPSDir "$INSTALLED"
