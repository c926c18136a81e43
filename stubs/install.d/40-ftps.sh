# DapFtpS: LORBEZO starts FTPSDir\DapFtpS.exe (installed beside the other programs).
regset "$APPKEY" FTPSDir "$INSTALLED"
