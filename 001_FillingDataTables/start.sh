#!/usr/bin/env bash
# Serves WebForm1.aspx: fastcgi-mono-server4 runs the application in src/ and nginx passes it
# requests on 127.0.0.1:8080, until this script is stopped. The SQL Server stand-in reads
# <catalog>.sql from SQL_DATA_DIR, src/App_Data unless it is set.
cd "$(dirname "$0")"
export SQL_DATA_DIR="${SQL_DATA_DIR:-$PWD/src/App_Data}"
trap 'exit' INT TERM
trap 'kill $(jobs -p) 2>/dev/null; wait' EXIT
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 &
nginx -p "$PWD/" -c nginx.conf -e stderr &
echo "http://127.0.0.1:8080/WebForm1.aspx"
wait
