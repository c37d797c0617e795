#!/usr/bin/env bash
# Lays beside the program (folder $1) what an office install has: the database made from the shipped
# schema where it is missing, the local info file pointing at it, its folders, the maker's aincr.exe
# (its stand-in, built from stubs/aincr), and the registry keys
# by which the program finds the Access provider (here the System.Data.OleDb stand-in over SQLite),
# in Mono's registry under $1/registry (MONO_REGISTRY_PATH).
set -euo pipefail
app=$(cd "$1" && pwd)
[ -f "$app/ObmeRen.accdb" ] || sqlite3 "$app/ObmeRen.accdb" < "$app/Database/ObmeRen.sql"
[ -f "$app/localinf.dpx" ] || sed "s|{APPDIR}|$app|g" "$app/Database/localinf.dpx" > "$app/localinf.dpx"
mkdir -p "$app/CSV" "$app/Pictures" "$app/Backups" "$app/Server" "$app/Reports"
dotnet build "$(dirname "$0")/aincr/aincr.vbproj" -c Release -nologo -v q -o "$app"

clsid='{3BE786A0-0366-4F5C-9434-25CF162E475E}'
key() {  # key PATH VALUE: the default value of HKLM\PATH
    local dir="$app/registry/LocalMachine/$(echo "$1" | tr 'A-Z\\' 'a-z/')"
    mkdir -p "$dir"
    printf '<values>\n  <value name="" type="string">%s</value>\n</values>\n' "$2" > "$dir/values.xml"
}
key 'SOFTWARE\Classes\Microsoft.ACE.OLEDB.12.0\CLSID' "$clsid"
key "SOFTWARE\\Classes\\CLSID\\$clsid\\InprocServer32" /usr/lib/mono/4.5/Mono.Data.Sqlite.dll
# the Sage accounts ODBC data source (stubs/sage/odbc.sh), as CheckSageDSN looks for it
mkdir -p "$app/registry/LocalMachine/software/odbc/odbc.ini/odbc data sources"
printf '<values>\n  <value name="SageLine50" type="string">SQLite3</value>\n</values>\n' > "$app/registry/LocalMachine/software/odbc/odbc.ini/odbc data sources/values.xml"
# the PDF printer driver's settings folder (PDF995, whose queue here is cups-pdf); the code writes
# its pdf995.ini at "C:\Program Files\pdf995\res", which MONO_IOMAP=all resolves below this folder
mkdir -p "$app/C:/Program Files/pdf995/res"
