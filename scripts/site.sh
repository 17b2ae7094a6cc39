#!/usr/bin/env bash
# Hosts one ASP.NET site on this machine (the IIS replacement): fastcgi-mono-server4 behind an nginx of its own.
#   bash scripts/site.sh start NAME SITEDIR PORT   nginx on 127.0.0.1:PORT, fastcgi on 127.0.0.1:PORT+1000;
#                                                  returns once the site answers (any HTTP status), else fails
#                                                  with the log tail. Starting a running site is a no-op.
#   bash scripts/site.sh stop NAME
# SITEDIR holds web.config and bin/. Config, pids and logs: /tmp/sites/NAME/ (fastcgi.log is the host's log).
# The host gets the caller's environment (e.g. LANG/LC_ALL), MONO_IOMAP=all and stubs/ (the vbnc shim) on PATH.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
cmd=${1:-}; name=${2:-}
[ -n "$name" ] || { echo "usage: site.sh start NAME SITEDIR PORT | stop NAME" >&2; exit 2; }
dir=/tmp/sites/$name

alive() { [ -f "$dir/$1.pid" ] && kill -0 "$(cat "$dir/$1.pid")" 2>/dev/null; }

stop_one() {
  if alive "$1"; then
    local pid; pid=$(cat "$dir/$1.pid")
    kill "$pid" 2>/dev/null || true
    for _ in $(seq 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.2; done
    kill -9 "$pid" 2>/dev/null || true
  fi
  rm -f "$dir/$1.pid"
}

# 0 once the site gives an HTTP answer of its own (nginx's 502/504 mean the host is not up yet).
answers() {
  local line
  exec 3<>"/dev/tcp/127.0.0.1/$1" 2>/dev/null || return 1
  printf 'GET / HTTP/1.0\r\nHost: 127.0.0.1\r\n\r\n' >&3
  read -r -t 120 line <&3 || { exec 3<&-; return 1; }
  exec 3<&-
  [[ $line == HTTP/* ]] && [[ $line != *" 502 "* ]] && [[ $line != *" 504 "* ]]
}

fail() {
  echo "site.sh: $name: $1" >&2
  tail -n 40 "$dir/fastcgi.log" "$dir/nginx-error.log" >&2 2>/dev/null || true
  exit 1
}

case $cmd in
stop)
  stop_one nginx
  stop_one fastcgi
  ;;
start)
  site=$(cd "${3:?SITEDIR}" && pwd); port=${4:?PORT}; fport=$((port + 1000))
  want="$site $port"
  if alive nginx && alive fastcgi && [ "$(cat "$dir/site" 2>/dev/null)" = "$want" ]; then
    answers "$port" && exit 0
  fi
  stop_one nginx; stop_one fastcgi
  mkdir -p "$dir/tmp"
  echo "$want" > "$dir/site"
  cat > "$dir/nginx.conf" <<CONF
user root;
worker_processes 1;
pid $dir/nginx.pid;
error_log $dir/nginx-error.log;
events { worker_connections 256; }
http {
  access_log $dir/access.log;
  client_body_temp_path $dir/tmp/body;
  fastcgi_temp_path $dir/tmp/fastcgi;
  proxy_temp_path $dir/tmp/proxy;
  uwsgi_temp_path $dir/tmp/uwsgi;
  scgi_temp_path $dir/tmp/scgi;
  client_max_body_size 100m;
  fastcgi_read_timeout 300s;
  server {
    listen 127.0.0.1:$port;
    root $site;
    location / {
      fastcgi_pass 127.0.0.1:$fport;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
CONF
  PATH="$root/stubs:$PATH" MONO_IOMAP=all setsid bash -c 'cd "$2" && echo $$ > fastcgi.pid &&
    exec fastcgi-mono-server4 --applications=/:"$0" --socket=tcp:127.0.0.1:"$1" --printlog' \
    "$site" "$fport" "$dir" > "$dir/fastcgi.log" 2>&1 < /dev/null &
  nginx -p "$dir" -c "$dir/nginx.conf" -e "$dir/nginx-error.log" || fail "nginx did not start"
  for _ in $(seq 300); do
    answers "$port" && exit 0
    sleep 0.5
    [ -f "$dir/fastcgi.pid" ] && ! alive fastcgi && fail "fastcgi-mono-server4 exited"
  done
  fail "no answer on port $port"
  ;;
*) echo "usage: site.sh start NAME SITEDIR PORT | stop NAME" >&2; exit 2 ;;
esac
