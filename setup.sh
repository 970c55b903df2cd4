#!/usr/bin/env bash
# ホスト準備：Mono、MariaDB、ODBC ドライバー、Xvfb、日本語フォントを入れ、MariaDB を起動し、
# テスト用データベースとユーザーを作る。何度実行してもよい。
set -e
PACKAGES="mono-complete mariadb-server unixodbc odbc-mariadb xvfb xauth xdotool fonts-ipafont-gothic"
if ! dpkg -s $PACKAGES >/dev/null 2>&1; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $PACKAGES >/dev/null
fi

# frmLogin の接続文字列が求めるドライバー名で MariaDB の ODBC ドライバーを登録する
if ! odbcinst -q -d -n "mySQL ODBC 5.1 Driver" >/dev/null 2>&1; then
    DRIVER=$(find /usr/lib -name libmaodbc.so | head -n 1)
    printf '[mySQL ODBC 5.1 Driver]\nDriver=%s\n' "$DRIVER" > /tmp/zenvavex-odbc.ini
    odbcinst -i -d -f /tmp/zenvavex-odbc.ini >/dev/null
fi

if ! mysqladmin ping >/dev/null 2>&1; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
    (mysqld_safe >/dev/null 2>&1 &)
    for i in $(seq 1 30); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
fi

mysql <<'SQL'
CREATE DATABASE IF NOT EXISTS zenvavex_test CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'zenvavex'@'localhost' IDENTIFIED BY 'zenvavex';
GRANT ALL PRIVILEGES ON zenvavex_test.* TO 'zenvavex'@'localhost';
SQL
