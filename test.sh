#!/usr/bin/env bash
# Builds every project and runs every test (the README's test command).
# The tests that need the program's services find them started here (scripts/services.sh).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all LANG=pt_PT.UTF-8
dotnet build Brirobex.sln -nologo -v:q
scripts/services.sh
# the tests' saved user settings (My.Settings) from an earlier run don't carry over
rm -rf "$HOME/.local/share/Mono development team"/Brirobex.Tests_*
xvfb-run -a dotnet test Brirobex.sln --no-build -nologo
