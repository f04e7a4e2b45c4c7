#!/usr/bin/env bash
# Stops what start.sh started.
cd "$(dirname "$0")/.run" 2>/dev/null || exit 0
for name in nginx fastcgi mysqld; do
  [ -f $name.pid ] && kill "$(cat $name.pid)" 2> /dev/null
  rm -f $name.pid
done
sleep 1
exit 0
