#!/bin/sh
# Starts the servers NorlaLor needs on this machine, on 127.0.0.1: MariaDB (schema and seed of db/
# loaded when the database is new), OpenLDAP for the log-in (people of db/ldap.ldif), OpenSSH for the
# SFTP of documents (port 222) and an SMTP server that keeps the mail it gets in /tmp/norlalor-mail/
# (port 587, STARTTLS with a certificate this machine trusts, Mono included), and CUPS with a PDF printer.
# Run as root.
set -e
cd "$(dirname "$0")"

cp db/mariadb.cnf /etc/mysql/mariadb.conf.d/90-norlalor.cnf
service mariadb restart >/dev/null
if ! mariadb -e "USE norlalor" 2>/dev/null; then
    mariadb < db/schema.sql
    mariadb norlalor < db/seed.sql
fi
mariadb -e "CREATE USER IF NOT EXISTS 'norlalor'@'127.0.0.1' IDENTIFIED BY 'norlalor';
GRANT ALL ON norlalor.* TO 'norlalor'@'127.0.0.1'; GRANT ALL ON murano.* TO 'norlalor'@'127.0.0.1';"

ldap=/tmp/norlalor-ldap
if ! { [ -f $ldap/slapd.pid ] && kill -0 "$(cat $ldap/slapd.pid)" 2>/dev/null; }; then
    service slapd stop >/dev/null 2>&1 || true
    rm -rf $ldap && mkdir -p $ldap/data
    sed "s|LDAPDIR|$ldap|" db/slapd.conf > $ldap/slapd.conf
    slapadd -f $ldap/slapd.conf -l db/ldap.ldif 2>/dev/null
    slapd -f $ldap/slapd.conf -h ldap://127.0.0.1:389/
fi

sftp=/tmp/norlalor-sftp
uploads=/var/www/html/portalSolvirel/uploads/darwing
mkdir -p $uploads && chmod 777 $uploads
for user in usuario_sftp usuario_subidas darwing sftpuser; do
    id $user >/dev/null 2>&1 || useradd -M -d $uploads -s /usr/sbin/nologin $user
done
chpasswd <<EOF
usuario_sftp:<SFTP_PASSWORD>
usuario_subidas:<SFTP_PASSWORD>
darwing:<SFTP_PASSWORD>
sftpuser:PLACEHOLDER_PASSWORD
EOF
if ! { [ -f $sftp/sshd.pid ] && kill -0 "$(cat $sftp/sshd.pid)" 2>/dev/null; }; then
    rm -rf $sftp && mkdir -p $sftp /run/sshd
    ssh-keygen -q -t ed25519 -N '' -f $sftp/ssh_host_ed25519_key
    sed "s|SFTPDIR|$sftp|" db/sshd_config > $sftp/sshd_config
    /usr/sbin/sshd -f $sftp/sshd_config
fi

# The certificate goes into the system's CA store; update-ca-certificates then runs Mono's cert-sync
# (hook of ca-certificates-mono). Mono's chain takes the first trusted certificate of the same subject,
# so each new certificate gets a subject of its own: one left trusted by an earlier run is not taken.
smtp=/tmp/norlalor-smtp
mkdir -p $smtp /tmp/norlalor-mail
if [ ! -f $smtp/cert.pem ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/O=NorlaLor $(date +%s%N)/CN=127.0.0.1" \
        -addext subjectAltName=IP:127.0.0.1 -keyout $smtp/key.pem -out $smtp/cert.pem 2>/dev/null
fi
if ! cmp -s $smtp/cert.pem /usr/local/share/ca-certificates/norlalor-smtp.crt; then
    cp $smtp/cert.pem /usr/local/share/ca-certificates/norlalor-smtp.crt
    update-ca-certificates >/dev/null
fi
if ! { [ -f $smtp/smtp.pid ] && kill -0 "$(cat $smtp/smtp.pid)" 2>/dev/null; }; then
    /usr/bin/python3 db/smtp.py $smtp/cert.pem $smtp/key.pem /tmp/norlalor-mail >$smtp/log 2>&1 &
    echo $! > $smtp/smtp.pid
    until grep -q ready $smtp/log; do kill -0 "$(cat $smtp/smtp.pid)"; sleep 0.2; done
fi

# CUPS with one printer, the default, that prints to PDF files (cups-pdf: ~/PDF/ of the user who
# prints), for the program's print dialogs and previews.
if ! LC_ALL=C lpstat -r 2>/dev/null | grep -q "is running"; then
    cupsd
    until LC_ALL=C lpstat -r 2>/dev/null | grep -q "is running"; do sleep 0.2; done
fi
if ! lpstat -v PDF >/dev/null 2>&1; then
    lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
    lpadmin -d PDF
fi
