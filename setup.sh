#!/bin/bash
# Installs from Debian what building, starting and testing need (as root). The .NET SDK that
# builds the projects is already on the machine.
set -e
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-devel libmono-system-windows-forms4.0-cil \
    xvfb xdotool fonts-ipafont-gothic locales cups printer-driver-cups-pdf poppler-utils
sed -i 's/^# *\(ja_JP.UTF-8 UTF-8\)/\1/' /etc/locale.gen
locale-gen
