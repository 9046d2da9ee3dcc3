#!/usr/bin/env bash
# Stand-in for an Active Directory domain: a Samba AD DC from Debian's packages, on loopback only.
# Realm ADINFO.TEST, DC dc1.adinfo.test; LDAP on 127.0.0.1:389, global catalog on :3268.
#   domain.sh start   provisions it once (in $ADINFO_SAMBA_DIR), adds the hosts line, starts samba
#                     and fills the domain with sample objects of the seven types AD Info queries
#   domain.sh stop    stops it
set -eu
DIR=${ADINFO_SAMBA_DIR:-/var/lib/adinfo-samba}
PASS=${ADINFO_TEST_PASSWORD:-Adinfo-Test-Pass1}
CONF=$DIR/etc/smb.conf
tool() { samba-tool "$@" -s "$CONF" >/dev/null; }

if [ "${1:-start}" = stop ]; then
  [ -f "$DIR/samba.pid" ] && kill "$(cat "$DIR/samba.pid")" 2>/dev/null || true
  exit 0
fi

grep -q "dc1.adinfo.test" /etc/hosts || echo "127.0.0.1 dc1.adinfo.test dc1 adinfo.test" >> /etc/hosts
fresh=no
if [ ! -f "$CONF" ]; then
  fresh=yes
  rm -rf "$DIR"; mkdir -p "$DIR"
  samba-tool domain provision --realm=ADINFO.TEST --domain=ADINFO --server-role=dc --dns-backend=NONE \
    --adminpass="$PASS" --host-name=dc1 --targetdir="$DIR" --use-rfc2307 \
    --option="interfaces=lo" --option="bind interfaces only=yes" >/dev/null
  sed -i 's/^\[global\]/[global]\n\tldap server require strong auth = no\n\tserver services = ldap, kdc, drepl, winbindd\n/' "$CONF"
fi
if ! pgrep -f "samba -s $CONF" >/dev/null; then
  samba -s "$CONF" -i > "$DIR/samba.log" 2>&1 &
  echo $! > "$DIR/samba.pid"
fi
for _ in $(seq 1 60); do
  (echo > /dev/tcp/127.0.0.1/389) 2>/dev/null && break; sleep 1
done

if [ $fresh = yes ]; then
  tool domain passwordsettings set --complexity=off --min-pwd-length=1 --history-length=0 --min-pwd-age=0
  tool ou add "OU=Staff,DC=adinfo,DC=test" --description="Staff accounts"
  tool ou add "OU=Sales,OU=Staff,DC=adinfo,DC=test"
  tool user add alice "$PASS" --given-name=Alice --surname=Smith --department=Sales --job-title=Manager \
    --mail-address=alice@adinfo.test --telephone-number=555-0101 --userou=OU=Staff --description="Sales manager"
  tool user add bob "$PASS" --given-name=Bob --surname=Smithers --department=Sales --userou=OU=Sales,OU=Staff
  tool user add carol "$PASS" --given-name=Carol --surname=Jones --department=Finance --userou=OU=Staff
  tool user add dave "$PASS" --given-name=Dave --surname=Brown --userou=OU=Staff
  tool user disable dave
  tool group add SalesTeam --description="Sales team"
  tool group add AllStaff --group-scope=Universal
  tool group add Mailing --group-type=Distribution
  tool group addmembers SalesTeam alice,bob
  tool group addmembers AllStaff SalesTeam,carol
  tool computer add ws01 --computerou=OU=Staff --description="Workstation 1"
  tool computer add ws02
  tool contact add --given-name=Eve --surname=Supplier --mail-address=eve@supplier.example --ou=OU=Staff
  # a manager, and a printer queue published under the DC
  ldbmodify -H "$DIR/private/sam.ldb" >/dev/null <<LDIF || true
dn: CN=Alice Smith,OU=Staff,DC=adinfo,DC=test
changetype: modify
replace: manager
manager: CN=Carol Jones,OU=Staff,DC=adinfo,DC=test

dn: CN=Print1,CN=dc1,OU=Domain Controllers,DC=adinfo,DC=test
changetype: add
objectClass: printQueue
printerName: Print1
serverName: dc1.adinfo.test
shortServerName: dc1
uNCName: \\\\dc1\\Print1
versionNumber: 4
location: First floor
driverName: Generic PostScript
LDIF
fi
