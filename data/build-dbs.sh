# Builds the databases of a run folder from the SQL files beside this script:
# data/<dir>/X.sql becomes <run>/<dir>/X.mdb (an SQLite file, which the Jet stand-in in
# stubs/OleDb opens). An existing X.mdb is replaced. Needs the sqlite3 command.
#
#   . data/build-dbs.sh; build_dbs /path/to/run      (or: sh data/build-dbs.sh /path/to/run)

build_dbs() {
    _bd_run=$1
    _bd_data=${BUILD_DBS_DATA:-$(cd "$(dirname "${BASH_SOURCE:-$0}")" && pwd)}
    if [ -z "$_bd_run" ]; then
        echo "build_dbs: give the run folder" >&2
        return 2
    fi
    (cd "$_bd_data" && find . -name '*.sql' -type f) | sort | while read -r _bd_sql; do
        _bd_rel=${_bd_sql#./}
        _bd_mdb="$_bd_run/${_bd_rel%.sql}.mdb"
        mkdir -p "$(dirname "$_bd_mdb")" || return 1
        rm -f "$_bd_mdb.tmp"
        if ! sqlite3 -bail "$_bd_mdb.tmp" < "$_bd_data/$_bd_rel"; then
            echo "build_dbs: $_bd_rel failed" >&2
            rm -f "$_bd_mdb.tmp"
            return 1
        fi
        mv -f "$_bd_mdb.tmp" "$_bd_mdb" || return 1
    done
}

# Run directly: build into the folder given.
case "$0" in
    *build-dbs.sh) build_dbs "$@" ;;
esac
