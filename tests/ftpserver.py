# Test FTP server (Debian's python3-pyftpdlib) on 127.0.0.1, for DapFtpSTests.
# Usage: ftpserver.py ROOT USER PASSWORD ftp|ftps
# Serves ROOT to USER on a free port; "ftps" adds explicit TLS with a self-signed certificate made
# here (python3-openssl). Prints "PORT FINGERPRINT" (SHA-256, empty for ftp) once it listens.
import logging, os, sys, tempfile
from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler, TLS_FTPHandler
from pyftpdlib.servers import FTPServer

root, user, password, mode = sys.argv[1:5]
logging.basicConfig(level=logging.WARNING)
handler, fingerprint = FTPHandler, ""
if mode == "ftps":
    from OpenSSL import crypto
    key = crypto.PKey()
    key.generate_key(crypto.TYPE_RSA, 2048)
    cert = crypto.X509()
    cert.get_subject().CN = "127.0.0.1"
    cert.set_serial_number(1)
    cert.gmtime_adj_notBefore(0)
    cert.gmtime_adj_notAfter(86400)
    cert.set_issuer(cert.get_subject())
    cert.set_pubkey(key)
    cert.sign(key, "sha256")
    pem = os.path.join(tempfile.mkdtemp(), "cert.pem")
    with open(pem, "wb") as f:
        f.write(crypto.dump_privatekey(crypto.FILETYPE_PEM, key) + crypto.dump_certificate(crypto.FILETYPE_PEM, cert))
    handler, fingerprint = TLS_FTPHandler, cert.digest("sha256").decode()
    handler.certfile = pem
handler.authorizer = DummyAuthorizer()
handler.authorizer.add_user(user, password, root, perm="elradfmwMT")
server = FTPServer(("127.0.0.1", 0), handler)
print(server.address[1], fingerprint, flush=True)
server.serve_forever()
