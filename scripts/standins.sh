#!/usr/bin/env bash
# Starts the stand-ins in the background, their databases and logs in the folder $1, waits until they
# answer and prints their process ids: the SQL Server stand-in on 127.0.0.1:1433 (creating the databases
# from src/*.sql when missing) and the web service stand-in on 127.0.0.1:8099, which the programs reach
# through the setting http_proxy=http://127.0.0.1:8099 (Mono reads it).
set -u
cd "$(dirname "$0")/.."
dados=$(mkdir -p "$1" && cd "$1" && pwd)
mono stubs/SqlServer/bin/Debug/net48/SqlServerStandIn.exe --data "$dados" --schemas src --create > "$dados/sqlserver.log" 2>&1 &
echo $!
mono stubs/WebService/bin/Debug/net48/WebServiceStandIn.exe --port 8099 --conexao "data source=localhost;database=FIDELIDADE;UID=sa;pwd=MISTERCHEFNET;" > "$dados/webservice.log" 2>&1 &
echo $!
for porta in 1433 8099; do
  for _ in $(seq 100); do (echo > /dev/tcp/127.0.0.1/$porta) 2>/dev/null && break; sleep 0.1; done
done
