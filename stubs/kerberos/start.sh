# Stand-in for Windows integrated sign-in (Trusted_Connection=yes), to be sourced: a local realm,
# STANDIN.LOCAL, served by MIT Kerberos's KDC on 127.0.0.1:8888, with principals for a user and
# for MSSQLSvc/localhost, and a ticket for the user in the cache KRB5CCNAME names. Sets
# KRB5_CONFIG, KRB5_KDC_PROFILE and KRB5CCNAME, and KDC_PID to the KDC's process id.
kerberos_dir="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
export KRB5_CONFIG="$kerberos_dir/krb5.conf" KRB5_KDC_PROFILE="$kerberos_dir/kdc.conf"
export KRB5CCNAME=FILE:/tmp/standin-kerberos/ccache
rm -rf /tmp/standin-kerberos && mkdir -p /tmp/standin-kerberos
kdb5_util create -s -r STANDIN.LOCAL -P "$(head -c 16 /dev/urandom | base64)" >/dev/null
kadmin.local -q "addprinc -randkey developer" >/dev/null
kadmin.local -q "addprinc -randkey MSSQLSvc/localhost" >/dev/null
kadmin.local -q "ktadd -k /tmp/standin-kerberos/developer.keytab developer" >/dev/null
krb5kdc -n -P /tmp/standin-kerberos/kdc.pid &
KDC_PID=$!
for i in $(seq 1 50); do
  kinit -k -t /tmp/standin-kerberos/developer.keytab developer 2>/dev/null && break
  sleep 0.2
done
klist -s || { echo "no Kerberos ticket" >&2; kill $KDC_PID; false; }
