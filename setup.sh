#!/bin/bash
# Run once as root: installs what the build and the programs need, registers the ODBC drivers
# under the names the program asks for, and starts MariaDB and a virtual display when none runs.
set -e
PKGS="mono-devel libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil libmono-i18n4.0-all
 libmono-sqlite4.0-cil libgdiplus xvfb xauth fonts-nanum mariadb-server unixodbc odbc-mariadb xdg-utils
 cups printer-driver-cups-pdf cups-bsd matchbox-window-manager x11-utils locales sqlite3 gcc libc6-dev
 libsqliteodbc libsqlite3-dev unixodbc-dev"
missing=""
for p in $PKGS; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q --no-install-recommends $missing
fi

# The program runs in the Korean culture (its SQL dates are ko-KR short dates): LANG=ko_KR.UTF-8.
if ! locale -a 2>/dev/null | grep -qi '^ko_KR.utf8$'; then
  sed -i 's/^# *ko_KR.UTF-8 UTF-8/ko_KR.UTF-8 UTF-8/' /etc/locale.gen; locale-gen >/dev/null
fi

# The program's connection string names {MySQL ODBC 3.51 Driver}: MariaDB's driver, wrapped so that
# Korean text round-trips (stubs/odbc-fix says why).
sh "$(dirname "$0")/stubs/odbc-fix/install.sh"
# The 장돌뷰어 screens name {Microsoft Visual FoxPro Driver} and {Microsoft dBase Driver (*.dbf)} for a
# folder of DBF files: a stand-in over the SQLite ODBC driver (stubs/dbf-odbc says how).
sh "$(dirname "$0")/stubs/dbf-odbc/install.sh"

# MariaDB on 127.0.0.1:3306, with the user that the settings screen, runs and tests log in with.
if ! mysqladmin ping >/dev/null 2>&1; then
  (service mariadb start || (mysqld_safe >/dev/null 2>&1 &)) >/dev/null 2>&1 || true
  for i in $(seq 1 30); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
fi
mysql -u root <<'SQL'
CREATE USER IF NOT EXISTS 'talbenex'@'localhost' IDENTIFIED BY 'talbenex';
CREATE USER IF NOT EXISTS 'talbenex'@'127.0.0.1' IDENTIFIED BY 'talbenex';
GRANT ALL PRIVILEGES ON *.* TO 'talbenex'@'localhost' WITH GRANT OPTION;
GRANT ALL PRIVILEGES ON *.* TO 'talbenex'@'127.0.0.1' WITH GRANT OPTION;
FLUSH PRIVILEGES;
SQL

# Printing under Mono needs a printer queue: a PDF printer, made the default.
pgrep -x cupsd >/dev/null || cupsd
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpoptions -d PDF >/dev/null
# Its Ghostscript, wrapped so that the text of Korean prints stays text (stubs/cups-pdf-gs says why).
sh "$(dirname "$0")/stubs/cups-pdf-gs/install.sh"

# A virtual display :99 for Windows Forms (a socket or lock left by an ended server is removed first).
if ! xdpyinfo -display :99 >/dev/null 2>&1; then
  rm -f /tmp/.X99-lock /tmp/.X11-unix/X99
  setsid -f Xvfb :99 -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 < /dev/null
  for i in $(seq 1 30); do xdpyinfo -display :99 >/dev/null 2>&1 && break; sleep 1; done
fi
# Mono raises a form's Activated only under a window manager (up while the window it names exists); its
# messages go to /tmp/wm-99.log.
wm_up() { xprop -display :99 -id "$(xprop -root -display :99 _NET_SUPPORTING_WM_CHECK 2>/dev/null | grep -o '0x[0-9a-f]*')" >/dev/null 2>&1; }
if ! wm_up; then
  echo "$(date) matchbox-window-manager starts on :99" >> /tmp/wm-99.log
  DISPLAY=:99 setsid -f matchbox-window-manager -use_titlebar no >>/tmp/wm-99.log 2>&1 < /dev/null
  for i in $(seq 1 10); do wm_up && break; sleep 1; done
fi
echo "setup done: DISPLAY=:99, MariaDB on 3306 (user talbenex / talbenex)"
