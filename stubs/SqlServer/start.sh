#!/bin/bash
# Builds and starts the SQL Server stand-in (Program.cs) in the background on 127.0.0.1:1433,
# loading 003_part/northwind.sql; waits until the port answers, then prints the stand-in's
# process id.
set -e
root="$(cd "$(dirname "$0")/../.." && pwd)"
dotnet build "$root/stubs/SqlServer/SqlServer.csproj" -nologo -v q -clp:NoSummary >&2
dotnet "$root/out/SqlServer/SqlServer.dll" "$root/003_part/northwind.sql" >"${TMPDIR:-/tmp}/sqlserver-standin.log" 2>&1 &
pid=$!
for i in $(seq 1 150); do
  if (echo > /dev/tcp/127.0.0.1/1433) 2>/dev/null; then echo $pid; exit 0; fi
  sleep 0.2
done
echo "the SQL Server stand-in did not start" >&2
kill $pid
exit 1
