#!/usr/bin/env bash
# Builds, sets up and runs the concert uploader on this machine (as root, for the services).
#   ./run.sh start   starts MariaDB, sshd and the lists stand-in, then the program
#   ./run.sh test    the same services, then builds and runs the tests under Xvfb
set -euo pipefail
cd "$(dirname "$0")"
# Backslash paths as the code writes them, and the ordinal sort that puts the lists' "-" entries first.
export MONO_IOMAP=all MONO_DISABLE_MANAGED_COLLATION=yes
CONSTR="server=127.0.0.1;uid=DB_USER;pwd=DB_PASSWORD;database=concerts_db"
LISTS="http://127.0.0.1:8085/member/"

services() {
  # MariaDB with the schema and the user that the connection strings name.
  service mariadb start >/dev/null
  mysql -uroot < src/schema.sql
  mysql -uroot -e "CREATE USER IF NOT EXISTS 'DB_USER'@'localhost' IDENTIFIED BY 'DB_PASSWORD';
    CREATE USER IF NOT EXISTS 'DB_USER'@'127.0.0.1' IDENTIFIED BY 'DB_PASSWORD';
    GRANT ALL ON concerts_db.* TO 'DB_USER'@'localhost'; GRANT ALL ON concerts_db.* TO 'DB_USER'@'127.0.0.1';"
  # OpenSSH on 127.0.0.1:22 with password login, and the account for tries: demouser / demopass.
  printf 'ListenAddress 127.0.0.1\nPasswordAuthentication yes\n' > /etc/ssh/sshd_config.d/ralsanex.conf
  service ssh restart >/dev/null
  id demouser >/dev/null 2>&1 || useradd -m -s /bin/bash demouser
  echo demouser:demopass | chpasswd
  mysql -uroot concerts_db -e "INSERT IGNORE INTO folders VALUES ('demouser', 'demouser', 'Demo User');"
  # The lists stand-in, once.
  dotnet build -v q -nologo stubs/ListServer/ListServer.vbproj >/dev/null
  if ! curl -s -o /dev/null "${LISTS}database.php"; then
    nohup mono stubs/ListServer/bin/Debug/ListServer.exe "$LISTS" "$CONSTR" >/tmp/listserver.log 2>&1 &
    for _ in $(seq 50); do curl -s -o /dev/null "${LISTS}database.php" && break; sleep 0.2; done
  fi
}

case "${1:-}" in
  start)
    services
    dotnet build -v q -nologo src/Ralsanex.vbproj >/dev/null
    cd src/bin/Debug && exec mono Ralsanex.exe ;;
  test)
    services
    dotnet build -v q -nologo tests/Ralsanex.Tests.vbproj
    cd tests/bin/Debug && exec xvfb-run -a -s "-screen 0 1280x1024x24" mono Ralsanex.Tests.exe ;;
  *) echo "usage: $0 start|test" >&2; exit 2 ;;
esac
