#!/bin/bash
# Stand-in network for WSPR Extractor: a network namespace "wspr" whose /etc/hosts sends db1.wspr.live
# (wspr.live's ClickHouse), the SILSO / GFZ / NOAA SWPC hosts and smtp.strato.de to 127.0.0.1, where
# stubs/WsprLiveServer answers for all of them. Programs run inside with `ip netns exec wspr ...`.
#   netns.sh up     make the namespace, hosts file, test CA and certificate (once), let Mono trust the CA,
#                   build and start the server, wait until it answers
#   netns.sh down   stop the server
# State (CA, certificate, pid, server.log, mail/) lives in $WSPR_STATE (default /tmp/wspr-standin).
set -euo pipefail
NS=wspr
STATE=${WSPR_STATE:-/tmp/wspr-standin}
HERE=$(cd "$(dirname "$0")" && pwd)
HOSTS="db1.wspr.live www.sidc.be www-app3.gfz-potsdam.de kp.gfz-potsdam.de services.swpc.noaa.gov smtp.strato.de"
export WSPR_MAIL_DIR=${WSPR_MAIL_DIR:-$STATE/mail}
PIDFILE=$STATE/server.pid

running() { [ -s "$PIDFILE" ] && kill -0 "$(cat "$PIDFILE")" 2>/dev/null; }
answers() { [ "$(ip netns exec $NS curl -s -m 3 'http://db1.wspr.live/?query=SELECT%201' 2>/dev/null)" = "1" ]; }

make_certs() {
    [ -s "$STATE/ca.pem" ] && [ -s "$STATE/server.pem" ] && [ -s "$STATE/server.key" ] && return 0
    local san="" h
    for h in $HOSTS; do san="$san${san:+,}DNS:$h"; done
    (
        cd "$STATE"
        openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=WSPR stand-in test CA" \
            -keyout ca.key -out ca.pem -addext "basicConstraints=critical,CA:TRUE" \
            -addext "keyUsage=critical,keyCertSign,cRLSign"
        openssl req -newkey rsa:2048 -nodes -subj "/CN=db1.wspr.live" -keyout server.key -out server.csr
        printf 'subjectAltName=%s\nbasicConstraints=CA:FALSE\nkeyUsage=digitalSignature,keyEncipherment\nextendedKeyUsage=serverAuth\n' \
            "$san" > server.ext
        openssl x509 -req -in server.csr -CA ca.pem -CAkey ca.key -CAcreateserial -days 3650 -extfile server.ext -out server.pem
    ) > "$STATE/openssl.log" 2>&1 || { cat "$STATE/openssl.log" >&2; echo "netns.sh: making the certificates failed" >&2; exit 1; }
    echo "test CA: $STATE/ca.pem"
}

up() {
    mkdir -p "$STATE" "$WSPR_MAIL_DIR"
    ip netns list | grep -qw "^$NS" || ip netns add $NS
    ip netns exec $NS ip link set lo up
    mkdir -p /etc/netns/$NS
    printf '127.0.0.1 localhost\n::1 localhost ip6-localhost ip6-loopback\n127.0.0.1 %s\n' "$HOSTS" > /etc/netns/$NS/hosts
    make_certs
    if command -v cert-sync > /dev/null; then
        cert-sync --user "$STATE/ca.pem" > "$STATE/cert-sync.log" 2>&1 \
            || echo "netns.sh: warning: cert-sync failed, see $STATE/cert-sync.log" >&2
    else
        echo "netns.sh: warning: cert-sync not found (no Mono?): Mono will not trust the test CA" >&2
    fi
    if running && answers; then
        echo "server already running (pid $(cat "$PIDFILE"))"
    else
        down > /dev/null
        local proj=$HERE/WsprLiveServer
        # Mono's SmtpClient speaks TLS 1.0 only, which OpenSSL 3 refuses unless told otherwise (this process only).
        printf 'openssl_conf = init\n[init]\nssl_conf = ssl\n[ssl]\nsystem_default = tls\n[tls]\nMinProtocol = TLSv1\nCipherString = DEFAULT:@SECLEVEL=0\n' \
            > "$STATE/openssl.cnf"
        dotnet build -c Release -nologo -v q "$proj/WsprLiveServer.vbproj" > "$STATE/build.log" 2>&1 \
            || { tail -30 "$STATE/build.log" >&2; echo "netns.sh: building the server failed" >&2; exit 1; }
        OPENSSL_CONF="$STATE/openssl.cnf" ip netns exec $NS setsid dotnet "$proj/bin/Release/net10.0/WsprLiveServer.dll" --data "$HERE/data" \
            --cert "$STATE/server.pem" --key "$STATE/server.key" >> "$STATE/server.log" 2>&1 < /dev/null &
        echo $! > "$PIDFILE"
        local i
        for i in $(seq 60); do
            answers && break
            running || { tail -20 "$STATE/server.log" >&2; echo "netns.sh: the server stopped" >&2; exit 1; }
            sleep 1
        done
        answers || { tail -20 "$STATE/server.log" >&2; echo "netns.sh: the server does not answer" >&2; exit 1; }
        echo "server running (pid $(cat "$PIDFILE")), log $STATE/server.log"
    fi
    echo "namespace $NS: $HOSTS -> 127.0.0.1; run programs with: ip netns exec $NS <command>"
    echo "mails go to $WSPR_MAIL_DIR; test CA $STATE/ca.pem"
}

down() {
    if running; then
        local pid i
        pid=$(cat "$PIDFILE")
        kill "$pid"
        for i in $(seq 20); do kill -0 "$pid" 2>/dev/null || break; sleep 0.5; done
        kill -0 "$pid" 2>/dev/null && kill -9 "$pid"
        echo "server stopped (pid $pid)"
    else
        echo "server not running"
    fi
    rm -f "$PIDFILE"
}

case "${1:-}" in
    up) up ;;
    down) down ;;
    *) echo "usage: $0 up|down" >&2; exit 2 ;;
esac
