#!/bin/bash
# Starts the servers the tests and tries use, on 127.0.0.1 only: Debian's dovecot as the POP3
# server (port 110, user meldetra / secret, maildir /tmp/meldetra-mail/Maildir) and
# python3-aiosmtpd as the SMTP server (port 25, every message kept in /tmp/meldetra-mail/smtp/).
mail=/tmp/meldetra-mail
mkdir -p $mail/Maildir/{new,cur,tmp} $mail/smtp $mail/run && chmod -R 777 $mail
cat > $mail/dovecot.conf <<CONF
protocols = pop3
listen = 127.0.0.1
base_dir = $mail/run
ssl = no
disable_plaintext_auth = no
auth_mechanisms = plain
passdb {
  driver = passwd-file
  args = $mail/users
}
userdb {
  driver = passwd-file
  args = $mail/users
}
mail_location = maildir:$mail/Maildir
log_path = $mail/dovecot.log
CONF
echo "meldetra:{PLAIN}secret:65534:65534::$mail" > $mail/users
pkill dovecot; while pgrep dovecot >/dev/null; do sleep 0.2; done; dovecot -c $mail/dovecot.conf
pgrep -f "aiosmtpd" >/dev/null || (cd $mail/smtp && nohup /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:25 -c aiosmtpd.handlers.Mailbox $mail/smtp/box > $mail/smtp.log 2>&1 &)
for i in $(seq 20); do (exec 3<>/dev/tcp/127.0.0.1/110) 2>/dev/null && (exec 3<>/dev/tcp/127.0.0.1/25) 2>/dev/null && exit 0; sleep 0.5; done
echo "servers did not start"; exit 1
