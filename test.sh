#!/usr/bin/env bash
# Test command: builds, starts a throwaway PostgreSQL cluster and the site on free 127.0.0.1 ports, runs the tests, stops what it started
source "$(dirname "$0")/host.sh"
free_port() { python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])'; }
RUN=$(mktemp -d) && chmod 755 "$RUN"
trap 'stop_serve "$RUN"; stop_db "$RUN/pgdata"; rm -rf "$RUN"' EXIT
build
PG=$(free_port) HTTP=$(free_port) FCGI=$(free_port)
start_db "$RUN/pgdata" "$PG"
serve "$RUN" "$HTTP" "$FCGI" "$PG"
SITE_URL=http://127.0.0.1:$HTTP CAS_DB="Host=127.0.0.1;Port=$PG;Database=cas;Username=cas;Password=cas" dotnet test "$ROOT/tests/Tests.vbproj"
