#!/usr/bin/env bash
# Installs what the program, its build and its tests need on Debian (run as root).
set -euo pipefail
export DEBIAN_FRONTEND=noninteractive

apt-get update -qq
apt-get install -y -qq mono-complete libmono-sqlite4.0-cil libsqlite3-0 xvfb xauth openbox \
    fonts-ipafont-gothic fonts-ipafont-mincho locales kakasi cups printer-driver-cups-pdf > /dev/null
sed -i 's/^# *\(ja_JP.UTF-8 UTF-8\)/\1/' /etc/locale.gen
locale-gen > /dev/null
# The code page the program was written for (Shift_JIS): Mono's default encoding under LANG=ja_JP.SJIS.
localedef -c --no-warnings=ascii -i ja_JP -f SHIFT_JIS ja_JP.SJIS

# Debian's libgdiplus draws text through Pango, which ignores Graphics.PageUnit, so every
# printout (drawn in millimetres) puts its text in the wrong place. The same Debian source built
# without Pango uses cairo's text and honours it.
if [ ! -e /opt/gdiplus-cairo/lib/libgdiplus.so.0 ]; then
    sed 's/^Types: deb$/Types: deb-src/' /etc/apt/sources.list.d/debian.sources > /etc/apt/sources.list.d/debian-src.sources
    apt-get update -qq
    apt-get install -y -qq build-essential pkg-config libcairo2-dev libglib2.0-dev libpng-dev libjpeg-dev \
        libtiff-dev libgif-dev libexif-dev libx11-dev libfontconfig-dev libfreetype-dev > /dev/null
    build=$(mktemp -d)
    (cd "$build" && apt-get source -qq libgdiplus > /dev/null && cd libgdiplus-*/ &&
        ./configure -q --prefix=/opt/gdiplus-cairo > /dev/null && make -s -C src -j"$(nproc)" > /dev/null 2>&1 &&
        make -s -C src install > /dev/null)
fi
sed -i 's#target="libgdiplus.so.0"#target="/opt/gdiplus-cairo/lib/libgdiplus.so.0"#' /etc/mono/config

# A printer that writes PDF files (to /root/PDF), for printing and print previews.
pgrep -x cupsd > /dev/null || /usr/sbin/cupsd
until lpstat -r > /dev/null 2>&1; do sleep 1; done
lpstat -p PDF > /dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF

# The drug-data servers the program downloads from are stubs/drugserver on this machine.
grep -q drugdata.example /etc/hosts ||
    echo "127.0.0.1 drugdata.example www.drugupdate.example www.drugupdate-mirror.example" >> /etc/hosts
