#!/bin/sh
# Makes the Firebird 3 databases of CalmeZo in folder $1 (the program's DBPath), from COMP.sql
# and CBM.sql beside this script, with isql-fb in embedded mode (no server needed).
# COMP.fdb is the company list, EMPTYDBCBM.fdb the template of a new company and DBCBM.fdb the
# default company. A file that already exists is left as it is.
# Usage: make-db.sh <folder>
# As root it needs nothing more; another user needs FIREBIRD_LOCK set to a folder it can write
# (the engine's default lock folder /tmp/firebird belongs to the first user of the engine).
set -e
[ -n "$1" ] || { echo "usage: $0 <folder>" >&2; exit 2; }
here=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$1"
dir=$(cd "$1" && pwd)

mkdb() { # mkdb <file> <script>
    [ -e "$dir/$1" ] && return 0
    if { echo "CREATE DATABASE '$dir/$1' USER 'SYSDBA' PASSWORD 'x' DEFAULT CHARACTER SET UTF8;"
         cat "$here/$2"; } | isql-fb -q -bail -sqldialect 3; then
        echo "made $dir/$1"
    else
        rm -f "$dir/$1"
        echo "failed: $dir/$1" >&2
        exit 1
    fi
}

mkdb COMP.fdb COMP.sql
mkdb EMPTYDBCBM.fdb CBM.sql
mkdb DBCBM.fdb CBM.sql
