#!/usr/bin/env bash
# Installs what a fresh machine (with the .NET SDK) lacks to build, test and run BraroLia.
set -e
need=""
for p in mono-complete xvfb xauth fonts-ipafont-gothic; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y $need
fi
