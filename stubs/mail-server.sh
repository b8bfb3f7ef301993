#!/bin/bash
# Stand-in for the format-request mail server (Help > Format request, Email.vb sends to
# smtp.1and1.com:587 with STARTTLS and a login): Debian's python3-aiosmtpd on 127.0.0.1:587, with
# a certificate for that host name trusted by Mono (ca-certificates, cert-sync), and the host name
# pointed at 127.0.0.1 in /etc/hosts. Each message received is saved as a folder under
# /var/lib/smtp-standin/mail. Run as root; does nothing that is already done.
set -e
HOST=smtp.1and1.com
D=/var/lib/smtp-standin
mkdir -p $D/mail
[ -z "$(tail -c1 /etc/hosts)" ] || echo >> /etc/hosts
grep -q "^127.0.0.1 $HOST\$" /etc/hosts || echo "127.0.0.1 $HOST" >> /etc/hosts
if [ ! -f /usr/local/share/ca-certificates/smtp-standin.crt ] || [ ! -f $D/key.pem ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=$HOST" \
    -addext "subjectAltName=DNS:$HOST" -keyout $D/key.pem -out $D/cert.pem 2>/dev/null
  cp $D/cert.pem /usr/local/share/ca-certificates/smtp-standin.crt
  update-ca-certificates >/dev/null 2>&1
fi
up() { /usr/bin/python3 -c "import socket; socket.create_connection(('127.0.0.1', 587), 1).close()" 2>/dev/null; }
up && exit 0
setsid /usr/bin/python3 "$(dirname "$0")/mail-server.py" $D/cert.pem $D/key.pem $D/mail \
  </dev/null >$D/log 2>&1 &
for i in $(seq 50); do up && exit 0; sleep 0.2; done
cat $D/log >&2; exit 1
