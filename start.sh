#!/usr/bin/env bash
# Starts the program with its stand-ins: a Chameleon and a Mai Tai stand-in on local ports, which
# ASRL1 and ASRL2 point the NI-VISA stand-in at, "Prairie View.exe" in the parent of the program's
# folder and Configuration.xml where the program looks for it. The stand-ins stop when it ends.
set -e
cd "$(dirname "$0")"
for project in src/TwoPhotonLaser.vbproj stubs/LaserStandIn/LaserStandIn.vbproj stubs/PrairieView/PrairieView.vbproj; do
  dotnet build "$project" -nologo -v q
done
cp "stubs/PrairieView/bin/Debug/net48/Prairie View.exe" src/bin/Debug/
config="/usr/share/Host Stand-in/Prairie View/1.0.0/Configuration"
mkdir -p "$config"
cp src/Configuration.xml "$config/"
export ASRL1=${ASRL1:-5001} ASRL2=${ASRL2:-5002}
trap 'kill $(jobs -p) 2>/dev/null' EXIT
mono stubs/LaserStandIn/bin/Debug/net48/LaserStandIn.exe chameleon "$ASRL1" &
mono stubs/LaserStandIn/bin/Debug/net48/LaserStandIn.exe maitai "$ASRL2" &
sleep 1
cd src/bin/Debug/net48
if [ -z "$DISPLAY" ]; then xvfb="xvfb-run -a"; fi
MONO_IOMAP=all $xvfb mono TwoPhotonLaser.exe
