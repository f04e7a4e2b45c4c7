#!/usr/bin/env bash
# Stops what start.sh started.
cd "$(dirname "$0")/.run" 2>/dev/null || exit 0
for name in nginx fastcgi mysqld; do
  [ -f $name.pid ] && kill "$(cat $name.pid)" 2> /dev/null
done
# MariaDB removes its pid file once it has shut down and let go of its data folder.
for i in $(seq 150); do [ -f mysqld.pid ] || break; sleep 0.2; done
rm -f nginx.pid fastcgi.pid mysqld.pid
sleep 1
exit 0
