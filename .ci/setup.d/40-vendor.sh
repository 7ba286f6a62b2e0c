#!/usr/bin/env bash
# The vendor's servers on this machine, run as root, idempotent:
# - the SFTP host: Debian's openssh-server, a chrooted SFTP-only user with the login that
#   stubs/VendorWeb/VendorWeb.conf names, holding resources/DB_PLZ/PLZ.FDB (made from
#   stubs/VendorWeb/PLZ.csv) and resources/vellalor/ (the program files offered as updates);
# - the web services: stubs/VendorWeb (HttpListener) on port 80;
# - both host names the code uses, through /etc/hosts.
set -euo pipefail
export DEBIAN_FRONTEND=noninteractive
cd "$(dirname "$0")/../.."
stub=stubs/VendorWeb
conf=$stub/VendorWeb.conf
wert() { sed -nE "s/^$1=(.*)$/\1/p" "$conf" | tail -1; }

if ! dpkg -s openssh-server >/dev/null 2>&1; then
    apt-get update -q
    apt-get install -y -q --no-install-recommends openssh-server
fi

login=$(wert ftp_cynetor); user=${login%%|*}; passwort=${login#*|}
root=$(wert sftp_root)

# SFTP user, jailed in $root (which must belong to root and be writable by no one else)
id "$user" >/dev/null 2>&1 || useradd -M -d / -s /usr/sbin/nologin "$user"
echo "$user:$passwort" | chpasswd
install -d -o root -g root -m 755 "$root" "$root/resources" "$root/resources/DB_PLZ" "$root/resources/vellalor"

# PLZ.FDB: table Postleitzahlen (ID, PLZ, ORT) as the program's own, read-only, so that the
# Firebird server can open the copy the program downloads whoever owns it
plz="$root/resources/DB_PLZ/PLZ.FDB"
if [ ! -e "$plz" ] || [ "$stub/PLZ.csv" -nt "$plz" ]; then
    tmp=$(mktemp -d); chmod 755 "$tmp"
    {
        echo "SET NAMES UTF8;"
        echo "CREATE DATABASE '$tmp/PLZ.FDB' USER 'SYSDBA' PASSWORD 'masterkey' DEFAULT CHARACTER SET UTF8;"
        echo "CREATE TABLE Postleitzahlen (ID BIGINT NOT NULL, PLZ VARCHAR(5), ORT BLOB SUB_TYPE TEXT, PRIMARY KEY (ID));"
        awk -F';' 'NF==2 { gsub(/\r/, ""); gsub(/'"'"'/, "'"''"'", $2); printf "INSERT INTO Postleitzahlen VALUES (%d, '"'"'%s'"'"', '"'"'%s'"'"');\n", NR, $1, $2 }' "$stub/PLZ.csv"
        echo "COMMIT;"
    } | isql-fb -q -user SYSDBA
    gfix -mode read_only -user SYSDBA "$tmp/PLZ.FDB"
    install -o root -g root -m 644 "$tmp/PLZ.FDB" "$plz"
    rm -rf "$tmp"
fi

# sshd: SFTP only for the vendor's user, password login
if ! grep -q "^Match User $user\$" /etc/ssh/sshd_config; then
    cat >>/etc/ssh/sshd_config <<CONF

# vendor's SFTP host (VellaLor .ci/setup.d/40-vendor.sh)
Match User $user
    ChrootDirectory $root
    ForceCommand internal-sftp
    PasswordAuthentication yes
    AllowTcpForwarding no
    X11Forwarding no
CONF
fi
mkdir -p /run/sshd
ssh-keygen -A >/dev/null
if ! ss -ltn | grep -q ':22 '; then
    /usr/sbin/sshd
    for i in $(seq 1 20); do ss -ltn | grep -q ':22 ' && break; sleep 0.5; done
fi

# host names
for h in www.vendor-updates.example sftp.vendor-updates.example; do
    grep -qE "^[^#]*[[:space:]]$h([[:space:]]|\$)" /etc/hosts || echo "127.0.0.1 $h" >>/etc/hosts
done

# web services on port 80, run from a copy so that building the solution does not touch it
port=$(wert http_port)
if ! ss -ltn | grep -q ":$port "; then
    ziel=/opt/vellalor-anbieter/web
    dotnet build "$stub/VendorWeb.vbproj" -c Debug -o "$ziel" -nologo -v q >/dev/null
    setsid nohup mono "$ziel/VendorWeb.exe" "$PWD/$conf" >/var/log/vellalor-vendorweb.log 2>&1 < /dev/null &
    for i in $(seq 1 40); do ss -ltn | grep -q ":$port " && break; sleep 0.5; done
fi
exit 0
