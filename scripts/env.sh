# Sourced by test.sh and start.sh: the environment the add-in runs in here. $STATE is the folder
# for the PeopleSoft stand-in (built fresh by its setup.sh).
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
export LANG=C.UTF-8 LC_ALL=C.UTF-8
export ODBCSYSINI="$STATE" ODBCINI="$STATE/odbc.ini"
# Windows' default font, Microsoft Sans Serif, mapped to the metric-compatible Liberation Sans.
export FONTCONFIG_FILE="$root/scripts/fonts.conf"
bash "$root/stubs/peoplesoft/setup.sh" "$STATE"
# A display: the one given, or a private Xvfb.
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:$((90 + RANDOM % 100))
  Xvfb "$DISPLAY" -screen 0 1280x900x24 -nolisten tcp >/dev/null 2>&1 &
  xvfb_pid=$!
  sleep 1
fi
