#!/bin/sh
# Builds the sample-profile stand-in and lays out a sample profile in the folder given.
set -e
here=$(dirname "$0")
dotnet build -v q --nologo "$here/SampleProfile.csproj"
exec mono "$here/bin/Debug/net48/SampleProfile.exe" "$@"
