#!/usr/bin/env bash
# Installs, when missing, what the project needs beside the .NET SDK that the machine has: Mono from
# Debian's packages (Windows Forms, SqlClient, web services, SQLite), Xvfb and the fonts for the screens.
set -e
pacotes="mono-devel libmono-system-windows-forms4.0-cil libmono-system-web-services4.0-cil libmono-system-data4.0-cil libmono-sqlite4.0-cil libsqlite3-0 xvfb xauth fonts-liberation"
if ! dpkg -s $pacotes >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends $pacotes
fi
