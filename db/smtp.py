# SMTP server of this machine for the mail of EnvioMail: on 127.0.0.1:587, STARTTLS with the certificate
# and key given, then AUTH LOGIN or PLAIN with any user and password. Saves each message it receives as
# a .eml file in the folder given. Usage: smtp.py CERT KEY FOLDER
import ssl, sys, threading, time
from aiosmtpd.controller import Controller
from aiosmtpd.smtp import AuthResult

cert, key, folder = sys.argv[1:4]

class Handler:
    async def handle_DATA(self, server, session, envelope):
        with open("%s/%.6f.eml" % (folder, time.time()), "wb") as f:
            f.write(envelope.original_content)
        return "250 OK"

tls = ssl.create_default_context(ssl.Purpose.CLIENT_AUTH)
tls.load_cert_chain(cert, key)
# Mono's SmtpClient speaks TLS 1.0 only, whose signatures OpenSSL 3 allows at security level 0 only.
tls.minimum_version = ssl.TLSVersion.TLSv1
tls.set_ciphers("DEFAULT:@SECLEVEL=0")
Controller(Handler(), hostname="127.0.0.1", port=587, tls_context=tls, require_starttls=True,
           authenticator=lambda server, session, envelope, mechanism, data: AuthResult(success=True)).start()
print("ready", flush=True)
threading.Event().wait()
