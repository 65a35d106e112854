#!/usr/bin/env bash
# Installs what the site needs and this machine lacks: Mono's ASP.NET (fastcgi-mono-server4 and the
# C# compiler that compiles the master page at run time), nginx, PostgreSQL, and the npm packages.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
if ! command -v fastcgi-mono-server4 >/dev/null || ! command -v mcs >/dev/null || ! command -v nginx >/dev/null \
        || ! command -v pg_ctlcluster >/dev/null || ! command -v curl >/dev/null; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-devel mono-fastcgi-server4 nginx-light postgresql curl >/dev/null
fi
[ -d "$top/src/node_modules/jquery-ui" ] || (cd "$top/src" && npm ci --no-audit --no-fund)
