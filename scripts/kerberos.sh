#!/bin/bash
# Windows sign-in (integrated security=SSPI) is replaced by Kerberos on this machine: a realm,
# principals for the service names SqlClient asks for, and a ticket for the user who runs the programs.
set -euo pipefail
realm=ENTERPRISE.TEST
if [ ! -f /var/lib/krb5kdc/principal ]; then
  cat > /etc/krb5.conf <<CONF
[libdefaults]
    default_realm = $realm
    dns_lookup_kdc = false
    dns_lookup_realm = false
    rdns = false
    dns_canonicalize_hostname = false
[realms]
    $realm = {
        kdc = 127.0.0.1
        admin_server = 127.0.0.1
    }
CONF
  kdb5_util create -s -r $realm -P enterprise-master >/dev/null
fi
pgrep -x krb5kdc >/dev/null || krb5kdc
for host in localhost web-server remote-server devbox-01 dbhost.example; do
  for name in "$host" "$host:1433" "$host:vste"; do
    kadmin.local -q "addprinc -randkey MSSQLSvc/$name@$realm" >/dev/null 2>&1 || true
  done
done
user=$(id -un)
kadmin.local -q "addprinc -pw enterprise-user $user@$realm" >/dev/null 2>&1 || true
echo enterprise-user | kinit "$user@$realm" >/dev/null
