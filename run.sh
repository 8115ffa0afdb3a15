#!/usr/bin/env bash
# Fat-T commands.
#   ./run.sh test    installs what is missing, starts MariaDB if needed, loads src/sql afresh, builds and runs the tests
#   ./run.sh start   installs what is missing, starts MariaDB if needed, loads src/sql if the databases are missing, builds and runs the program
# FATT_DB_PORT picks the MariaDB port (default 3306).
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
PORT=${FATT_DB_PORT:-3306}
EMPRESA=fatt_empresa
export LANG=pt_BR.UTF-8 LC_ALL=pt_BR.UTF-8 MONO_IOMAP=all
export PATH="$PATH:/usr/sbin:/sbin"
MYSQL=(mysql -h127.0.0.1 -P"$PORT" -uroot)

instalar() {
	local faltam=()
	command -v mono >/dev/null || faltam+=(mono-complete)
	command -v xvfb-run >/dev/null || faltam+=(xvfb xauth)
	command -v mariadbd >/dev/null || faltam+=(mariadb-server)
	command -v mysqldump >/dev/null || faltam+=(mariadb-client)
	command -v locale-gen >/dev/null || faltam+=(locales)
	if [ ${#faltam[@]} -gt 0 ]; then
		apt-get update
		DEBIAN_FRONTEND=noninteractive apt-get install -y "${faltam[@]}"
	fi
	if ! locale -a | grep -qi '^pt_BR.utf8$'; then
		sed -i 's/^# *pt_BR.UTF-8 UTF-8/pt_BR.UTF-8 UTF-8/' /etc/locale.gen
		grep -q '^pt_BR.UTF-8 UTF-8' /etc/locale.gen || echo 'pt_BR.UTF-8 UTF-8' >> /etc/locale.gen
		locale-gen >/dev/null
	fi
}

INICIADO=""
iniciar_banco() {
	"${MYSQL[@]}" -e 'SELECT 1' >/dev/null 2>&1 && return
	local dados="$ROOT/.db/$PORT"
	if [ ! -d "$dados/mysql" ]; then
		mkdir -p "$dados"
		mysql_install_db --datadir="$dados" --user=root --auth-root-authentication-method=normal >/dev/null
	fi
	mariadbd --datadir="$dados" --port="$PORT" --bind-address=127.0.0.1 --socket="$dados.sock" \
		--pid-file="$dados.pid" --user=root --skip-log-error >"$ROOT/.db/$PORT.log" 2>&1 &
	INICIADO=$!
	for _ in $(seq 60); do "${MYSQL[@]}" -e 'SELECT 1' >/dev/null 2>&1 && return; sleep 1; done
	echo "MariaDB did not start" >&2; exit 1
}
parar_banco() { [ -n "$INICIADO" ] && kill "$INICIADO" && wait "$INICIADO" 2>/dev/null || true; }

carregar_banco() {
	"${MYSQL[@]}" -e "DROP DATABASE IF EXISTS fatt; DROP DATABASE IF EXISTS $EMPRESA; CREATE DATABASE $EMPRESA"
	"${MYSQL[@]}" < "$ROOT/src/sql/fatt.sql"
	"${MYSQL[@]}" "$EMPRESA" < "$ROOT/src/sql/empresa.sql"
	"${MYSQL[@]}" "$EMPRESA" < "$ROOT/src/sql/municipios.sql"
	"${MYSQL[@]}" "$EMPRESA" < "$ROOT/src/sql/seed.sql"
	"${MYSQL[@]}" < "$ROOT/stubs/Contabilidade/contab.sql"
}

instalar
trap parar_banco EXIT
iniciar_banco
case "${1:-}" in
test)
	carregar_banco
	dotnet build "$ROOT/tests/FatTransmissoNET.Tests/FatTransmissoNET.Tests.vbproj" -nologo -v q -p:NoWarn=NU1603
	BIN="$ROOT/tests/FatTransmissoNET.Tests/bin/Debug/net48"
	# The runner sits beside the program so that My.Application.Info.DirectoryPath is the program's folder.
	cp -n "$HOME"/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* "$BIN"/
	cd "$BIN"
	# explorer.exe is found on the PATH, as on Windows.
	chmod +x ./*.exe
	export PATH="$BIN:$PATH"
	# A home of its own keeps the registry (~/.mono) that the tests write apart from the user's.
	mkdir -p "$ROOT/.db/home"
	HOME="$ROOT/.db/home" FATT_DB_PORT=$PORT FATT_SQL="$ROOT/src/sql" xvfb-run -a mono xunit.console.exe FatTransmissoNET.Tests.dll -noappdomain "${@:2}"
	;;
start)
	"${MYSQL[@]}" -e "USE $EMPRESA" 2>/dev/null || carregar_banco
	dotnet build "$ROOT/src/FatTransmissoNET.vbproj" -nologo -v q -p:NoWarn=NU1603
	cd "$ROOT/src/bin/Debug/net48"
	chmod +x ./*.exe
	export PATH="$PWD:$PATH"
	if [ -n "${DISPLAY:-}" ]; then mono FatTransmissoNET.exe; else xvfb-run -a mono FatTransmissoNET.exe; fi
	;;
*) echo "usage: $0 test|start" >&2; exit 2 ;;
esac
