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
# Only the dovecot this script started (the pid in its base_dir) is stopped before it starts again.
pid=$(cat $mail/run/master.pid 2>/dev/null) && kill $pid 2>/dev/null && while kill -0 $pid 2>/dev/null; do sleep 0.2; done
# Both servers start with every stream redirected, so that neither holds the caller's pipe open.
dovecot -c $mail/dovecot.conf < /dev/null > /dev/null 2>> $mail/dovecot.log
if ! pgrep -f aiosmtpd >/dev/null; then
  nohup /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:25 -c aiosmtpd.handlers.Mailbox $mail/smtp/box < /dev/null > $mail/smtp.log 2>&1 &
fi
for i in $(seq 20); do (exec 3<>/dev/tcp/127.0.0.1/110) 2>/dev/null && (exec 3<>/dev/tcp/127.0.0.1/25) 2>/dev/null && exit 0; sleep 0.5; done
echo "servers did not start"; exit 1
