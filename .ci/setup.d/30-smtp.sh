#!/usr/bin/env bash
# Mail server for the customer reports (Rapport*): Debian's postfix on localhost:25 with STARTTLS.
# Its certificate (CN and SAN "localhost") is trusted by the system and by Mono (cert-sync).
# Every recipient, whatever its domain, is delivered to the Maildir of the local user "rapport"
# (/var/lib/vellalor-mail/Maildir/new); the header X-Original-To names the recipient of each copy.
# SETTINGS STG_16..19 (user = sender, password, host, port): rapport@localhost, any, localhost, 25.
# Idempotent, run as root.
set -euo pipefail
export DEBIAN_FRONTEND=noninteractive

fehlt=""
for p in postfix ca-certificates ca-certificates-mono openssl; do dpkg -s "$p" >/dev/null 2>&1 || fehlt="$fehlt $p"; done
if [ -n "$fehlt" ]; then
    echo "postfix postfix/main_mailer_type select Local only" | debconf-set-selections
    echo "postfix postfix/mailname string localhost" | debconf-set-selections
    apt-get update -q
    apt-get install -y -q --no-install-recommends $fehlt
fi

# The mailbox user
if ! id rapport >/dev/null 2>&1; then
    useradd --system --home-dir /var/lib/vellalor-mail --create-home --shell /usr/sbin/nologin rapport
fi
mkdir -p /var/lib/vellalor-mail/Maildir/{new,cur,tmp}
chown -R rapport: /var/lib/vellalor-mail
chmod -R a+rX /var/lib/vellalor-mail

# Certificate for localhost, trusted system-wide and in Mono's store
crt=/etc/postfix/vellalor-smtp.crt
key=/etc/postfix/vellalor-smtp.key
if [ ! -s "$crt" ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=localhost" \
        -addext "subjectAltName=DNS:localhost" -addext "basicConstraints=critical,CA:TRUE" \
        -keyout "$key" -out "$crt" 2>/dev/null
    chmod 600 "$key"
fi
if ! cmp -s "$crt" /usr/local/share/ca-certificates/vellalor-smtp.crt; then
    cp "$crt" /usr/local/share/ca-certificates/vellalor-smtp.crt
    update-ca-certificates >/dev/null
fi
cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null

# All recipients go to the local user rapport; mail only from and to this machine.
echo '/.*/ rapport' > /etc/postfix/vellalor_alle
postconf -e \
    "myhostname = localhost" \
    "mydestination = localhost, localhost.localdomain" \
    "inet_interfaces = loopback-only" \
    "inet_protocols = ipv4" \
    "mynetworks = 127.0.0.0/8" \
    "relayhost =" \
    "virtual_alias_maps = regexp:/etc/postfix/vellalor_alle" \
    "home_mailbox = Maildir/" \
    "mailbox_command =" \
    "smtpd_tls_cert_file = $crt" \
    "smtpd_tls_key_file = $key" \
    "smtpd_tls_security_level = may" \
    "smtp_tls_security_level = none" \
    "compatibility_level = 3.6"
newaliases

if postfix status >/dev/null 2>&1; then
    postfix reload >/dev/null 2>&1
else
    postfix start >/dev/null 2>&1
fi
for i in $(seq 1 30); do ss -ltn | grep -q '127.0.0.1:25 ' && break; sleep 1; done
exit 0
