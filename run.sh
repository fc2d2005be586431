#!/usr/bin/env bash
# Builds the program and its stand-ins, starts MariaDB, the update server stand-in and (when no $DISPLAY is set) Xvfb,
# then runs all tests or the program:
#   bash run.sh test     builds everything and runs the tests
#   bash run.sh start    starts the program as a user runs it
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
export FONTCONFIG_FILE=$PWD/stubs/fonts.conf   # stand-in for the Windows fonts the window names
UPDATE_PORT=${UPDATE_PORT:-8089}
DB_PASSWORD=ENCRYPTED_DB_PASSWORD_PLACEHOLDER   # what cFunctions.DCP hands the program
files=stubs/UpdateServer/files

build() {
    # The update server's folder: the SYNC stand-in as 2.1 and the program itself, built as 1.1, as zalviRio.exe
    dotnet build stubs/selnoTor_SYNC -nologo -v q -p:Version=2.1 -o build/sync21
    cp build/sync21/selnoTor_SYNC.exe "$files/"
    dotnet build stubs/selnoTor_SYNC -nologo -v q -p:Version=0.30 -o build/sync030   # an older version for the tests
    dotnet build src -nologo -v q -p:Version=1.1 -o build/app11
    cp build/app11/selnoTorSYNCSettings.exe "$files/zalviRio.exe"
    dotnet build stubs/UpdateServer -nologo -v q
    # The update server stand-in's certificate for downloads.example (a PKCS#12 form that Mono reads)
    if [ ! -f build/downloads.example.pfx ]; then
        openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=downloads.example \
            -addext subjectAltName=DNS:downloads.example -keyout build/downloads.example.key -out build/downloads.example.crt 2>/dev/null
        openssl pkcs12 -export -in build/downloads.example.crt -inkey build/downloads.example.key -passout pass: \
            -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -out build/downloads.example.pfx
    fi
    dotnet build "$1" -nologo -v q
}

database() {   # $1: database name, $2: "new" to create it anew
    mariadb-admin ping >/dev/null 2>&1 || service mariadb start >/dev/null
    [ "${2:-}" = new ] && mariadb -uroot -e "DROP DATABASE IF EXISTS $1"
    if ! mariadb -uroot -e "USE $1" 2>/dev/null; then
        mariadb -uroot -e "CREATE DATABASE $1 CHARACTER SET utf8mb4"
        mariadb -uroot "$1" < src/schema.sql
        mariadb -uroot "$1" < stubs/sample.sql
    fi
    mariadb -uroot -e "CREATE USER IF NOT EXISTS 'selnoTor'@'%' IDENTIFIED BY '$DB_PASSWORD';
                       GRANT ALL PRIVILEGES ON $1.* TO 'selnoTor'@'%'"
}

services() {
    started=""
    if ! (exec 3<>/dev/tcp/127.0.0.1/$UPDATE_PORT) 2>/dev/null; then
        mono stubs/UpdateServer/bin/Debug/net48/UpdateServer.exe "$UPDATE_PORT" "$files" build/downloads.example.pfx \
            > build/updateserver.log 2>&1 &
        started="$!"
    fi
    export http_proxy=http://127.0.0.1:$UPDATE_PORT/
    # Mono trusts the stand-in's certificate in the user store of the AppData folder the program runs with
    cert-sync --user build/downloads.example.crt >/dev/null
    if [ -z "${DISPLAY:-}" ]; then
        Xvfb :99 -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 &
        started="$started $!"
        export DISPLAY=:99
    fi
    [ -n "$started" ] && trap "kill $started 2>/dev/null" EXIT
    sleep 2
}

case "${1:-}" in
    test)
        build tests
        database selnotor_test new
        export XDG_CONFIG_HOME=$(mktemp -d)
        services
        dotnet test tests --no-build -nologo
        ;;
    start)
        build src
        database selnotor
        services
        mono src/bin/Debug/net48/selnoTorSYNCSettings.exe
        ;;
    *)
        echo "usage: bash run.sh test|start" >&2; exit 2 ;;
esac
