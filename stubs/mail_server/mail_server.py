# Stands in for the vendor's fault-report mail server (frm_SendMail.prc_Send_Mail): SMTP on 127.0.0.1
# with STARTTLS (cert.pem/key.pem beside this file, made by the README's openssl command), taking any
# login, printing each message it receives. Run: /usr/bin/python3 stubs/mail_server/mail_server.py [PORT]
import asyncio, os, ssl, sys
from email import message_from_bytes, policy
from aiosmtpd.controller import Controller
from aiosmtpd.smtp import AuthResult

here = os.path.dirname(os.path.abspath(__file__))
port = int(sys.argv[1]) if len(sys.argv) > 1 else 8587
tls = ssl.create_default_context(ssl.Purpose.CLIENT_AUTH)
tls.minimum_version = ssl.TLSVersion.MINIMUM_SUPPORTED  # Mono's SmtpClient offers TLS 1.0 only
tls.set_ciphers("DEFAULT:@SECLEVEL=0")
tls.load_cert_chain(os.path.join(here, "cert.pem"), os.path.join(here, "key.pem"))


class Printer:
    async def handle_DATA(self, server, session, envelope):
        msg = message_from_bytes(envelope.content, policy=policy.default)
        print("---- message from", envelope.mail_from, "to", ", ".join(envelope.rcpt_tos),
              "login", getattr(session.auth_data, "login", None), flush=True)
        for key in ("From", "To", "Cc", "Subject", "X-Priority"):
            print(f"{key}: {msg[key]}")
        for part in msg.walk():
            if part.is_multipart():
                continue
            if part.get_filename():
                print(f"[attachment] {part.get_filename()} ({len(part.get_payload(decode=True))} bytes)")
            else:
                print(part.get_content())
        print("---- end", flush=True)
        return "250 OK"


def accept_login(server, session, envelope, mechanism, auth_data):
    return AuthResult(success=True, auth_data=auth_data)


controller = Controller(Printer(), hostname="127.0.0.1", port=port, tls_context=tls,
                        require_starttls=True, authenticator=accept_login)
controller.start()
print(f"mail server on 127.0.0.1:{port} (STARTTLS)", flush=True)
asyncio.new_event_loop().run_forever()
