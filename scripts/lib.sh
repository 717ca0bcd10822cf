# Shared by start.sh and test.sh: installs what is missing, starts a private MariaDB on this
# machine and writes the connection file. Settings: DALRAVEL_DB_HOST (127.0.0.1), DALRAVEL_DB_PORT.
set -e
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
DB_HOST=${DALRAVEL_DB_HOST:-127.0.0.1}
# The code reads and writes dates in the Spanish culture of the machines it was written for (dd/mm/yyyy),
# and takes their local zone, Madrid, as the one the match times are given in.
export LANG=es_ES.UTF-8 TZ=Europe/Madrid
CONFIG_NAME='C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml'

install_packages() {
    local missing=()
    for p in mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil \
             unixodbc odbc-mariadb mariadb-server tzdata "$@"; do
        dpkg -s "$p" >/dev/null 2>&1 || missing+=("$p")
    done
    if [ ${#missing[@]} -gt 0 ]; then
        apt-get update -qq
        DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" >/dev/null
    fi
}

# start_db RUN_DIR PORT: the server keeps its data, socket and log in RUN_DIR.
start_db() {
    local run=$1 port=$2
    mkdir -p "$run"
    local client=(mariadb --socket="$run/mysql.sock" -uroot --default-character-set=utf8mb4)
    if ! "${client[@]}" -e "SELECT 1" >/dev/null 2>&1; then
        if [ ! -d "$run/data/mysql" ]; then
            mariadb-install-db --datadir="$run/data" --user=root --lower-case-table-names=1 >/dev/null
        fi
        mariadbd --datadir="$run/data" --socket="$run/mysql.sock" --port="$port" --bind-address="$DB_HOST" \
            --user=root --lower-case-table-names=1 --sql-mode="" --character-set-server=utf8mb4 \
            --pid-file="$run/mysql.pid" --log-error="$run/mysql.err" >>"$run/mysql.err" 2>&1 &
        for _ in $(seq 60); do "${client[@]}" -e "SELECT 1" >/dev/null 2>&1 && break; sleep 1; done
    fi
    if ! "${client[@]}" -e "USE optaesp_allsports" >/dev/null 2>&1; then
        "${client[@]}" < "$ROOT/db/schema.sql"
        "${client[@]}" < "$ROOT/db/data.sql"
        for h in localhost 127.0.0.1 '%'; do
            "${client[@]}" -e "CREATE USER IF NOT EXISTS 'dalravel'@'$h' IDENTIFIED BY 'dalravel';
                GRANT ALL ON optaesp_allsports.* TO 'dalravel'@'$h';"
        done
    fi
}

# write_config DIR PORT: the connection file in the folder the program runs from.
write_config() {
    sed -e "s/@HOST@/$DB_HOST/" -e "s/@PORT@/$2/" "$ROOT/config/CFG_MYSQL_CONNECTION.Xml" > "$1/$CONFIG_NAME"
}

build() {
    dotnet build "$ROOT/$1" -c Release -nologo -v q
}
