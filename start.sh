#!/bin/bash
# Starts one program with what it needs: ./start.sh CustomCollection
set -e
root="$(cd "$(dirname "$0")" && pwd)"
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
if [ -z "$DISPLAY" ]; then
  Xvfb :98 -screen 0 1024x768x24 >/dev/null 2>&1 & pids+=($!)
  export DISPLAY=:98
fi
case "$1" in
  CustomCollection)
    MONO_TRACE_LISTENER=Console.Out mono "$root/out/CustomCollection/CustomCollection.exe" ;;
  ExpenseApplication)
    # The working folder is the exe's; PartsPath (parts/) is the folder the parts are deployed to.
    cd "$root/out/ExpenseApplication" && mono ExpenseApplication.exe "${2:-ExpenseApplication.EmployeeRoleControl}" ;;
  main)
    # The DBXML console: its Trusted_Connection sign-in gets a Kerberos ticket from the local
    # realm, and SQL Server is the stand-in.
    pids+=($("$root/stubs/SqlServer/start.sh"))
    source "$root/stubs/kerberos/start.sh" && pids+=($KDC_PID)
    mono "$root/out/main/main.exe" ;;
  SqlXmlTestClient)
    # The web client at http://127.0.0.1:8090/WebForm1.aspx, until Ctrl-C.
    pids+=($("$root/stubs/SqlServer/start.sh"))
    pids+=($("$root/009_SqlXmlTestClient/host/start.sh"))
    echo "serving http://127.0.0.1:8090/WebForm1.aspx?QueryType=ADO&CustomerID=ALFKI - Ctrl-C ends it"
    tail --pid="${pids[-1]}" -f /dev/null ;;
  topFive)
    mono "$root/out/topFive/topFive.exe" "${2:-evaluate}" ;;
  *) echo "usage: $0 CustomCollection | ExpenseApplication [ROLE TYPE] | main | SqlXmlTestClient | topFive [FORM]"; exit 2 ;;
esac
