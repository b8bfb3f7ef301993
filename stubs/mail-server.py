# Stand-in for the format-request mail server (see mail-server.sh): SMTP with STARTTLS and login
# on 127.0.0.1:587; each message is saved as a folder: message.eml, subject.txt, body.txt and its
# attachments by file name.
import asyncio, email, email.policy, os, ssl, sys, time
from aiosmtpd.smtp import SMTP, AuthResult

cert, key, out = sys.argv[1:4]


class Saver:
    async def handle_DATA(self, server, session, envelope):
        msg = email.message_from_bytes(envelope.content, policy=email.policy.default)
        d = os.path.join(out, "%.6f" % time.time())
        os.makedirs(d + ".part")
        open(os.path.join(d + ".part", "message.eml"), "wb").write(envelope.content)
        open(os.path.join(d + ".part", "subject.txt"), "w").write(msg["Subject"] or "")
        body = msg.get_body(("plain", "html"))
        open(os.path.join(d + ".part", "body.txt"), "w").write(body.get_content() if body else "")
        for a in msg.iter_attachments():
            open(os.path.join(d + ".part", os.path.basename(a.get_filename())), "wb").write(a.get_payload(decode=True))
        os.rename(d + ".part", d)
        return "250 OK"


def login(server, session, envelope, mechanism, data):
    return AuthResult(success=bool(data and data.login))


tls = ssl.create_default_context(ssl.Purpose.CLIENT_AUTH)
tls.load_cert_chain(cert, key)
# Mono's SmtpClient asks for TLS 1.0 only (SslProtocols.Default).
tls.minimum_version = ssl.TLSVersion.TLSv1
tls.set_ciphers("DEFAULT:@SECLEVEL=0")
loop = asyncio.new_event_loop()
loop.run_until_complete(loop.create_server(
    lambda: SMTP(Saver(), tls_context=tls, require_starttls=True, auth_required=True, authenticator=login),
    "127.0.0.1", 587))
loop.run_forever()
