#!/bin/sh
# Stand-in for an AutoCAD install, which can't be had here. It leaves behind only what
# AskACADInstalled reads, in Mono's registry: CurVer under the user hive's release key, AcadLocation
# under the machine hive's subkey that CurVer names, and an empty ACAD.EXE in that folder.
# Usage: stubs/install-autocad.sh RELEASE FOLDER   e.g. stubs/install-autocad.sh R16.1 /tmp/acad2005
set -e
release=$(echo "$1" | tr 'A-Z' 'a-z')
curver=ACAD-301:804
mkdir -p "$2"
folder=$(cd "$2" && pwd)
user=$HOME/.mono/registry/CurrentUser/software/autodesk/autocad/$release
machine=${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software/autodesk/autocad/$release/$(echo $curver | tr 'A-Z' 'a-z')
mkdir -p "$user" "$machine"
printf '<values>\n<value name="CurVer"\ntype="string">%s</value>\n</values>\n' "$curver" > "$user/values.xml"
printf '<values>\n<value name="AcadLocation"\ntype="string">%s</value>\n</values>\n' "$folder" > "$machine/values.xml"
: > "$folder/ACAD.EXE"
