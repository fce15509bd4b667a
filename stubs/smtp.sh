#!/usr/bin/env bash
# Stand-in for the mail providers' SMTP servers (smtp.live.com, smtp.gmail.com, smtp.mail.yahoo.com),
# which can't be reached here. It is not the providers' code: Debian's aiosmtpd does the SMTP work.
#   bash stubs/smtp.sh ACCOUNT PASSWORD FOLDER
# makes a CA and a certificate for the three names, adds the CA to this machine's trust store (and
# so to Mono's, through ca-certificates-mono), points the three names at 127.0.0.1 in /etc/hosts, and
# serves SMTP on 127.0.0.1, ports 25 and 587, with STARTTLS and AUTH for that one account, writing
# each message it takes into FOLDER as a .eml file. Run it as root; it stays in the foreground.
set -euo pipefail
nombres="smtp.live.com smtp.gmail.com smtp.mail.yahoo.com"
certs=/usr/local/share/msg2img-smtp
mkdir -p "$certs" "$3"
if [ ! -f "$certs/smtp.crt" ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Msg2img SMTP stand-in CA" \
        -keyout "$certs/ca.key" -out "$certs/ca.crt" 2>/dev/null
    openssl req -newkey rsa:2048 -nodes -subj "/CN=smtp.live.com" \
        -keyout "$certs/smtp.key" -out "$certs/smtp.csr" 2>/dev/null
    echo "subjectAltName=DNS:${nombres// /,DNS:}" > "$certs/ext"
    openssl x509 -req -in "$certs/smtp.csr" -CA "$certs/ca.crt" -CAkey "$certs/ca.key" -CAcreateserial \
        -days 3650 -extfile "$certs/ext" -out "$certs/smtp.crt" 2>/dev/null
    cp "$certs/ca.crt" /usr/local/share/ca-certificates/msg2img-smtp-ca.crt
    update-ca-certificates >/dev/null 2>&1
fi
grep -q "smtp.mail.yahoo.com" /etc/hosts || echo "127.0.0.1 $nombres" >> /etc/hosts
exec /usr/bin/python3 "$(dirname "$0")/smtp.py" "$1" "$2" "$3" "$certs/smtp.crt" "$certs/smtp.key"
