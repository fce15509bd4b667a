# Stand-in for the mail providers' SMTP servers, started by stubs/smtp.sh: Debian's aiosmtpd serves
# 127.0.0.1:25 and :587 with STARTTLS, takes AUTH for one account only and writes each message it
# accepts into a folder as a .eml file.
#   /usr/bin/python3 smtp.py ACCOUNT PASSWORD FOLDER CERTIFICATE KEY
import pathlib
import ssl
import sys
import threading
import time

from aiosmtpd.controller import Controller
from aiosmtpd.smtp import AuthResult, LoginPassword

cuenta, clave, carpeta, certificado, llave = sys.argv[1:6]


class Buzon:
    async def handle_DATA(self, server, session, envelope):
        nombre = pathlib.Path(carpeta) / f"{time.time_ns()}.eml"
        nombre.write_bytes(envelope.original_content)
        return "250 OK"


def autenticar(server, session, envelope, mecanismo, datos):
    valido = isinstance(datos, LoginPassword) and (datos.login, datos.password) == (cuenta.encode(), clave.encode())
    return AuthResult(success=valido, handled=False)


contexto = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
contexto.set_ciphers("DEFAULT:@SECLEVEL=0")  # Mono's SmtpClient signs with older algorithms
contexto.load_cert_chain(certificado, llave)
for puerto in (25, 587):
    Controller(Buzon(), hostname="127.0.0.1", port=puerto, tls_context=contexto, require_starttls=True,
               authenticator=autenticar, auth_required=True).start()
print("SMTP stand-in on 127.0.0.1:25 and :587, writing to", carpeta, flush=True)
threading.Event().wait()
