#!/usr/bin/env bash
# Stand-in for the maker's web sites (news, update info, downloads): maps their names to 127.0.0.1
# in /etc/hosts and serves this folder as static files on 127.0.0.1 port 80, unless a server
# already answers there. Prints the new server's process id when it starts one.
cd "$(dirname "$0")"
for h in www.docsvc-cn.example www.vendor-cn.example updates.example; do
  grep -q "^127\.0\.0\.1 $h\$" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done
up() { (exec 3<>/dev/tcp/127.0.0.1/80) 2>/dev/null; }
up && exit 0
python3 -m http.server --bind 127.0.0.1 80 --directory . >/dev/null 2>&1 &
echo $!
for i in $(seq 50); do up && exit 0; sleep 0.1; done
exit 1
