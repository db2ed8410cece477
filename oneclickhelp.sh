#!/usr/bin/env bash
# Starts OneClickHelp here: under Mono, with Xvfb when there is no display, beside the licence and
# update service stand-in. Builds them first when they are not built. Arguments are those of
# OneClickHelp.exe: "project.1ch", or /go /p:"project.1ch".
# ONECLICKHELP_LATEST=version makes the service answer that this is the program's latest version.
here="$(cd "$(dirname "$0")" && pwd)"
exe="$here/src/bin/Debug/net48/OneClickHelp.exe"
service="$here/stubs/LicenseService/bin/Debug/net48/LicenseService.exe"
[ -f "$exe" ] || dotnet build "$here/src/WordHtmlHelp.vbproj" -v q -nologo >&2 || exit 1
[ -f "$service" ] || dotnet build "$here/stubs/LicenseService/LicenseService.vbproj" -v q -nologo >&2 || exit 1
export PATH="$here/stubs/tools:$PATH"
export USERPROFILE="${USERPROFILE:-$HOME}" MONO_IOMAP=all MONO_HELP_VIEWER="${MONO_HELP_VIEWER:-xchm}"
# The Windows user variables that the permanent licence request reads.
export USERNAME="${USERNAME:-$(id -un)}" COMPUTERNAME="${COMPUTERNAME:-$(uname -n)}"
case "${LANG:-C}" in C|C.*|POSIX) export LANG=en_US.UTF-8 ;; esac
# The service answers at the address of the program's settings and ends with the program.
mono "$service" --parent $$ ${ONECLICKHELP_LATEST:+OneClickHelpVersion=$ONECLICKHELP_LATEST} >"${TMPDIR:-/tmp}/oneclickhelp-service.log" 2>&1 &
# The program reads its command line as Windows writes it, a project's path in quotes. Mono
# writes an argument without a space as it is, so the quoted path goes in pieces split at its spaces.
args=()
for a in "$@"; do
  case "$a" in /go) args+=("$a"); continue ;; /p:*) a="/p:\"${a#/p:}\"" ;; *) a="\"$a\"" ;; esac
  IFS=' ' read -ra parts <<< "$a"
  args+=("${parts[@]}")
done
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono "$exe" "${args[@]}"; fi
exec mono "$exe" "${args[@]}"
