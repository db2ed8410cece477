#!/usr/bin/env bash
# Starts OneClickHelp here: under Mono, with Xvfb when there is no display. Builds it first when
# it is not built. Arguments are those of OneClickHelp.exe: "project.1ch", or /go /p:"project.1ch".
here="$(cd "$(dirname "$0")" && pwd)"
exe="$here/src/bin/Debug/net48/OneClickHelp.exe"
[ -f "$exe" ] || dotnet build "$here/src/WordHtmlHelp.vbproj" -v q -nologo >&2 || exit 1
export PATH="$here/stubs/tools:$PATH"
export USERPROFILE="${USERPROFILE:-$HOME}" MONO_IOMAP=all MONO_HELP_VIEWER="${MONO_HELP_VIEWER:-xchm}"
case "${LANG:-C}" in C|C.*|POSIX) export LANG=en_US.UTF-8 ;; esac
# The program reads its command line as Windows writes it, a project's path in quotes.
args=()
for a in "$@"; do
  case "$a" in /go|/p:*) args+=("$a") ;; *) args+=("\"$a\"") ;; esac
done
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono "$exe" "${args[@]}"; fi
exec mono "$exe" "${args[@]}"
