#!/usr/bin/env bash
# The project's one entry point:
#   bash run.sh setup   installs what a new machine lacks (Debian packages)
#   bash run.sh services  starts PostgreSQL, the SQL Server stand-in, CUPS and vsftpd
#   bash run.sh start   starts PostgreSQL, the SQL Server stand-in and CUPS, then the program under Xvfb
#   bash run.sh test    the same services, then builds and runs the tests
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
mkdir -p run

setup() {
  local pkgs="mono-complete xvfb xauth fonts-nanum postgresql cups printer-driver-cups-pdf vsftpd poppler-utils"
  if ! dpkg -s $pkgs >/dev/null 2>&1; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $pkgs
  fi
}

listening() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

services() {
  # PostgreSQL, with the user that the program's app.config logs in as.
  if ! listening 5432; then
    pg_lsclusters -h | grep -q "^15 main" || pg_createcluster 15 main
    pg_ctlcluster 15 main start
  fi
  for i in $(seq 30); do listening 5432 && break; sleep 1; done
  su postgres -c "psql -qtAc \"DO \\\$\\\$BEGIN IF NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname='clinic_user') THEN CREATE ROLE clinic_user LOGIN CREATEDB PASSWORD 'clinic_pass'; END IF; END\\\$\\\$\"" >/dev/null
  # The SQL Server stand-in on 127.0.0.1:1433.
  if ! listening 1433; then
    dotnet build -nologo -v q stubs/SqlServer/SqlServer.vbproj >/dev/null
    nohup dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll src stubs/SqlServer >run/sqlserver.log 2>&1 &
    for i in $(seq 30); do listening 1433 && break; sleep 1; done
  fi
  # vsftpd on 127.0.0.1:2121 (anonymous, passive), serving run/ftp, for the FtpEx tests.
  if ! listening 2121; then
    mkdir -p run/ftp /var/run/vsftpd/empty
    cat >run/vsftpd.conf <<CONF
listen=YES
listen_address=127.0.0.1
listen_port=2121
background=YES
anonymous_enable=YES
no_anon_password=NO
local_enable=NO
write_enable=NO
anon_root=$ROOT/run/ftp
pasv_enable=YES
pasv_address=127.0.0.1
pasv_min_port=40000
pasv_max_port=40100
seccomp_sandbox=NO
secure_chroot_dir=/var/run/vsftpd/empty
CONF
    vsftpd run/vsftpd.conf
    for i in $(seq 10); do listening 2121 && break; sleep 1; done
  fi
  # CUPS with its PDF printer, so that a print lands as a PDF file.
  if ! listening 631; then (cupsd || true); sleep 1; fi
  lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null || lpadmin -p PDF -E -v cups-pdf:/ -m everywhere 2>/dev/null || true
  lpadmin -d PDF >/dev/null 2>&1 || true
}

case "${1:-}" in
  setup) setup ;;
  services) services ;;
  start)
    services
    dotnet build -nologo -v q src/ZalreTec.vbproj
    cd src/bin/Debug
    exec xvfb-run -a -s "-screen 0 1920x1200x24" mono ZalreTec.exe ;;
  test)
    services
    bash tests/run-tests.sh ;;
  *) echo "usage: bash run.sh setup|start|test" >&2; exit 2 ;;
esac
