#!/usr/bin/env bash
# Starts the add-in the way a user meets it: the Outlook stand-in hosting it, beside the
# registration-server stand-in, with the PeopleSoft stand-in's DSN. Uses $DISPLAY when set.
set -uo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
dotnet build QuaveRex.sln -nologo -v q -clp:ErrorsOnly || exit 1
STATE="${PEOPLESOFT_STANDIN:-$HOME/.peoplesoft-standin}" source scripts/env.sh
mono stubs/registration/bin/Debug/net48/RegistrationStub.exe &
registration_pid=$!
out=QuaveRex/bin/Debug/net48
mono "$out/OutlookStub.exe" "$out/QuaveRex.dll"
kill "$registration_pid" ${xvfb_pid:-} 2>/dev/null
