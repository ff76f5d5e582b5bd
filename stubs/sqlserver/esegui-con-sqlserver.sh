#!/usr/bin/env bash
# Stand-in: avvia il sostituto di SQL Server di questa cartella con un regno Kerberos privato
# (krb5-kdc, krb5-admin-server e krb5-user di Debian), esegue il comando dato con le variabili
# di quel regno, poi ferma tutto e restituisce il codice d'uscita del comando.
# Uso: stubs/sqlserver/esegui-con-sqlserver.sh comando [argomenti...]
# SQLSERVER_ISTANZA sceglie l'istanza (SQLEXPRESS se non data).
set -eu
qui=$(cd "$(dirname "$0")" && pwd)
istanza=${SQLSERVER_ISTANZA:-SQLEXPRESS}
regno=STANDIN.LOCALE
utente=$(id -un)
tmp=$(mktemp -d)
pid_kdc=
pid_server=
fine() {
    [ -n "$pid_server" ] && kill "$pid_server" 2>/dev/null
    [ -n "$pid_kdc" ] && kill "$pid_kdc" 2>/dev/null
    wait 2>/dev/null
    rm -rf "$tmp"
}
trap fine EXIT

# Il regno Kerberos: la sicurezza integrata del client vuole un ticket
porta=$((20000 + RANDOM % 20000))
export KRB5_CONFIG=$tmp/krb5.conf KRB5_KDC_PROFILE=$tmp/kdc.conf KRB5CCNAME=FILE:$tmp/ccache
cat > "$KRB5_CONFIG" <<EOF
[libdefaults]
    default_realm = $regno
    dns_lookup_kdc = false
    dns_lookup_realm = false
    dns_canonicalize_hostname = false
    rdns = false
    udp_preference_limit = 1
[realms]
    $regno = {
        kdc = 127.0.0.1:$porta
    }
[domain_realm]
    localhost = $regno
EOF
cat > "$KRB5_KDC_PROFILE" <<EOF
[kdcdefaults]
    kdc_ports = $porta
    kdc_tcp_ports = $porta
[realms]
    $regno = {
        database_name = $tmp/principal
        key_stash_file = $tmp/stash
        acl_file = $tmp/kadm5.acl
    }
[logging]
    kdc = FILE:$tmp/kdc.log
EOF
export PATH=$PATH:/usr/sbin
kdb5_util create -s -r "$regno" -P "$(head -c 16 /dev/urandom | od -An -tx1 | tr -d ' \n')" >/dev/null
kadmin.local -r "$regno" -q "addprinc -randkey $utente" >/dev/null 2>&1
kadmin.local -r "$regno" -q "ktadd -k $tmp/utente.keytab $utente" >/dev/null 2>&1
kadmin.local -r "$regno" -q "addprinc -randkey MSSQLSvc/localhost:${istanza,,}" >/dev/null 2>&1
krb5kdc -n -r "$regno" >/dev/null 2>&1 &
pid_kdc=$!
for i in $(seq 50); do
    kinit -k -t "$tmp/utente.keytab" "$utente" 2>/dev/null && break
    sleep 0.2
done
klist -s

# Il sostituto di SQL Server, con i file dei database in una cartella temporanea
dotnet build "$qui/SqlServerStandIn.vbproj" -nologo -v q -o "$tmp/server" >/dev/null
mono "$tmp/server/SqlServerStandIn.exe" "$istanza" "$tmp/dati" > "$tmp/server.log" 2>&1 &
pid_server=$!
for i in $(seq 150); do
    grep -q Pronto "$tmp/server.log" && break
    kill -0 "$pid_server" || { cat "$tmp/server.log"; exit 1; }
    sleep 0.2
done

set +e
"$@"
esito=$?
exit $esito
