# Sourced by start.sh and test.sh: build, PostgreSQL, deploy the site (with the stand-ins of stubs/) and serve it
set -e
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
PGBIN=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)

build() {
    [ -d "$ROOT/node_modules/jquery" ] || (cd "$ROOT" && npm install --no-audit --no-fund)
    dotnet build "$ROOT/src/App.vbproj" -nologo -v q
    dotnet build "$ROOT/stubs/Stubs.vbproj" -nologo -v q
}

# start_db DIR PORT [DATA_FILE]: a cluster in DIR (made when missing, with database cas, the schema and DATA_FILE)
start_db() {
    local dir=$1 port=$2
    if [ ! -d "$dir" ]; then
        mkdir -p "$dir" && chown postgres "$dir"
        runuser -u postgres -- "$PGBIN/initdb" -D "$dir" -A trust -U postgres >/dev/null
        local fresh=1
    fi
    runuser -u postgres -- "$PGBIN/pg_ctl" -D "$dir" -o "-p $port -k /tmp -c listen_addresses=127.0.0.1" -l "$dir/log" -w start >/dev/null
    if [ -n "$fresh" ]; then
        psql -h 127.0.0.1 -p "$port" -U postgres -q -c "CREATE ROLE cas LOGIN PASSWORD 'cas'" -c "CREATE DATABASE cas OWNER cas"
        psql -h 127.0.0.1 -p "$port" -U cas -d cas -q -v ON_ERROR_STOP=1 -f "$ROOT/src/App_Data/schema.sql" ${3:+-f "$3"}
    fi
}

stop_db() {
    runuser -u postgres -- "$PGBIN/pg_ctl" -D "$1" -m fast stop >/dev/null || true
}

# serve RUN_DIR HTTP_PORT FASTCGI_PORT PG_PORT: deploys the site into RUN_DIR/site, starts fastcgi-mono-server4 and nginx
serve() {
    local run=$1 port=$2 fcgi=$3 pgport=$4
    rm -rf "$run/site" && mkdir -p "$run/site/Stubs" "$run/site/Scripts" "$run/site/bin"
    cp -r "$ROOT/src/bin" "$ROOT/src/OP" "$ROOT/src/PrecompiledApp.config" "$run/site/"
    sed "s/Port=5432/Port=$pgport/" "$ROOT/src/web.config" > "$run/site/web.config"
    cp "$ROOT/stubs/web.config" "$run/site/Stubs/"
    cp "$ROOT/stubs/bin/Debug/net48/Stubs.dll" "$run/site/bin/"
    cp "$ROOT/node_modules/jquery/dist/jquery.min.js" "$run/site/Scripts/"
    sed -e "s#@RUN@#$run#g" -e "s#@SITE@#$run/site#g" -e "s#@PORT@#$port#g" -e "s#@FCGI@#$fcgi#g" "$ROOT/nginx.conf" > "$run/nginx.conf"
    fastcgi-mono-server4 /applications=/:"$run/site" /socket=tcp:127.0.0.1:$fcgi > "$run/fastcgi.log" 2>&1 &
    echo $! > "$run/fastcgi.pid"
    nginx -c "$run/nginx.conf"
    for i in $(seq 60); do
        curl -s -o /dev/null "http://127.0.0.1:$port/Stubs/Login.aspx" && return 0
        sleep 1
    done
    echo "the site did not answer on port $port" >&2; return 1
}

stop_serve() {
    nginx -c "$1/nginx.conf" -s stop 2>/dev/null || true
    kill "$(cat "$1/fastcgi.pid")" 2>/dev/null || true
}
