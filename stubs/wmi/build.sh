#!/usr/bin/env bash
# Builds System.Management.dll, the stand-in for WMI (see System.Management.cs), delay-signed with
# the public key of Mono's own copy so that it takes that copy's place; Mono finds it through
# MONO_PATH=stubs/wmi.
set -e
cd "$(dirname "$0")"
tmp=$(mktemp -d)
trap 'rm -rf "$tmp"' EXIT
sn -q -e /usr/lib/mono/gac/System.Management/4.0.0.0__b03f5f7f11d50a3a/System.Management.dll "$tmp/pub.snk"
mcs -nologo -target:library -delaysign+ -keyfile:"$tmp/pub.snk" -out:System.Management.dll System.Management.cs
