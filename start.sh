#!/usr/bin/env bash
# Starts the shop: the SQL Server stand-in, the SMTP server, the Mono FastCGI server and nginx.
#   ./start.sh          install what is missing, build, start everything, print the URLs
#   ./start.sh stop     stop everything this script started
# Logs, pids and the databases live in run/ (the mail log is run/mail.log).
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$(pwd)
RUN=$ROOT/run
DATA=${SHOP_DATA:-$RUN/data}   # the databases; test.sh gives a fresh folder of its own
export MONO_IOMAP=all

stop() {
  for p in nginx fastcgi smtp sqlserver; do
    if [ -f "$RUN/$p.pid" ]; then
      pid=$(cat "$RUN/$p.pid"); kill "$pid" 2>/dev/null || true
      for _ in $(seq 1 20); do kill -0 "$pid" 2>/dev/null || break; sleep 0.25; done
      rm -f "$RUN/$p.pid"
    fi
  done
}
wait_port() {
  for _ in $(seq 1 60); do (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null && return 0; sleep 0.5; done
  echo "nothing answers on port $1" >&2; return 1
}

if [ "${1:-}" = stop ]; then stop; exit 0; fi

missing=""
command -v mono >/dev/null || missing="$missing mono-complete"
command -v fastcgi-mono-server4 >/dev/null || missing="$missing mono-fastcgi-server4"
command -v nginx >/dev/null || missing="$missing nginx-light"
if [ -n "$missing" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

[ "${SKIP_BUILD:-}" = 1 ] || dotnet build build.proj -nologo -v q
stop
mkdir -p "$DATA" web/App_Data

SQL=$(ls stubs/SqlServer/bin/*/*/SqlServer.dll 2>/dev/null | head -1 || true)
if [ -n "$SQL" ]; then
  nohup dotnet "$SQL" "$DATA" 1433 >"$RUN/sqlserver.log" 2>&1 & echo $! >"$RUN/sqlserver.pid"
  wait_port 1433
fi

nohup python3 -u -W ignore -m smtpd -n -c DebuggingServer 127.0.0.1:2525 >"$RUN/mail.log" 2>&1 & echo $! >"$RUN/smtp.pid"

nohup fastcgi-mono-server4 /applications=/:"$ROOT/web" /socket=tcp:127.0.0.1:9000 >"$RUN/fastcgi.log" 2>&1 & echo $! >"$RUN/fastcgi.pid"

sed "s|@ROOT@|$ROOT|g; s|@RUN@|$RUN|g" nginx.conf >"$RUN/nginx.conf"
nginx -c "$RUN/nginx.conf" -p "$RUN"
for p in 2525 9000 8080; do wait_port $p; done

echo "Storefront: http://127.0.0.1:8080/Design1/Default.aspx"
echo "Admin:      http://127.0.0.1:8080/Design1/admin.aspx"
