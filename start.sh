#!/usr/bin/env bash
# Start command: builds, starts PostgreSQL (.run/pgdata, port 5432, the example data on first start) and the site on 127.0.0.1:8080
source "$(dirname "$0")/host.sh"
RUN=$ROOT/.run
build
mkdir -p "$RUN"
stop_serve "$RUN"
runuser -u postgres -- "$PGBIN/pg_ctl" -D "$RUN/pgdata" status >/dev/null 2>&1 || start_db "$RUN/pgdata" 5432 "$ROOT/src/App_Data/sample.sql"
serve "$RUN" 8080 8081 5432
echo "Insurance Selector: http://127.0.0.1:8080/OP/InsuranceSelector.aspx?ptno=PT0001&mhcode=MH01&docode=DR01&vscslno=V0001&previnsslno=1&module=OP"
