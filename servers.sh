#!/bin/sh
# Starts the servers NorlaLor needs on this machine, on 127.0.0.1: MariaDB (schema and seed of db/
# loaded when the database is new) and OpenLDAP for the log-in (people of db/ldap.ldif). Run as root.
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
