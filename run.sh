#!/usr/bin/env bash
# Builds the program and starts it:   bash run.sh
# Builds and runs the tests:          bash run.sh test
# Both start the licence-server stand-in (stubs/LicenceServer) on 127.0.0.1, point the program's
# Url setting at it through App.exe.config, and seed the stand-in Windows machine id into Mono's
# registry. Without a DISPLAY they run under xvfb-run.
set -euo pipefail
top=$(cd "$(dirname "$0")" && pwd)
port=${LICENCE_PORT:-18080}
out=$top/src/bin/Debug/net48
export MONO_IOMAP=all
export MONO_REGISTRY_PATH=${MONO_REGISTRY_PATH:-$HOME/.mono/machine-registry}

build() {
  dotnet build -nologo -v q "$1" >/tmp/run-build.log 2>&1 || { cat /tmp/run-build.log; exit 1; }
}

# Windows' own machine id (HKLM ProductId, CurrentVersion), which Mono's registry lacks.
seed_machine_id() {
  local key="$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/windows nt/currentversion"
  mkdir -p "$key"
  [ -f "$key/values.xml" ] || echo '<values><value name="ProductId" type="string">00000-00000-00000-AAAAA</value><value name="CurrentVersion" type="string">6.1</value></values>' >"$key/values.xml"
}

# The Url setting of the installed program, pointed at the stand-in (one line, replaced each run).
# Mono reads it from the applicationSettings group only; the userSettings group is declared beside
# it, or Mono reads none of the settings saved in the per-user file.
point_url_at_standin() {
  sed -i '/standin-url/d' "$1"
  sed -i "s|^<configuration>\$|<configuration>\\n  <configSections><sectionGroup name=\"userSettings\" type=\"System.Configuration.UserSettingsGroup, System\"><section name=\"My.UserSettings\" type=\"System.Configuration.ClientSettingsSection, System\" allowExeDefinition=\"MachineToLocalUser\" requirePermission=\"false\" /></sectionGroup><sectionGroup name=\"applicationSettings\" type=\"System.Configuration.ApplicationSettingsGroup, System\"><section name=\"My.UserSettings\" type=\"System.Configuration.ClientSettingsSection, System\" requirePermission=\"false\" /></sectionGroup></configSections><applicationSettings><My.UserSettings><setting name=\"Url\" serializeAs=\"String\"><value>http://127.0.0.1:$port</value></setting></My.UserSettings></applicationSettings><!-- standin-url -->|" "$1"
}

# Where an installation puts what the diagnostics file reads: the program's config under
# Program Files (x86), which is empty under Mono, so the program reads \aucImage\... at the root.
install_config() {
  local sudo
  sudo=$(command -v sudo || true)
  { $sudo mkdir -p /aucImage && $sudo cp "$out/App.exe.config" /aucImage/aucImage.exe.config; } || true
}

# The per-user config the diagnostics read, linked to the file Mono saves the settings in.
link_user_config() {
  local data=${XDG_DATA_HOME:-$HOME/.local/share}
  local hash=$(printf 'file://%s' "$out/App.exe" | sha1sum | cut -c1-40)
  mkdir -p "$data/App_evidencehere/1.0.0.0"
  ln -sf "$data/App/App.exe_Url_$hash/user.config" "$data/App_evidencehere/1.0.0.0/user.config"
}

start_standin() {
  mono "$top/stubs/LicenceServer/bin/Debug/net48/LicenceServer.exe" "$port" &
  standin=$!
  trap 'kill $standin 2>/dev/null || true' EXIT
  sleep 1
}

with_display() {
  if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a -s "-screen 0 1600x1200x24 -noreset" "$@"; fi
}

if [ "${1:-}" = "test" ]; then
  port=$((port + 1))   # beside a running program's stand-in
  build "$top/tests/App.Tests.vbproj"
  build "$top/stubs/LicenceServer/LicenceServer.vbproj"
  runner=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
  export HOME=$(mktemp -d)
  export MONO_REGISTRY_PATH=$HOME/.mono/machine-registry
  seed_machine_id
  install_config
  start_standin
  # The test host has no entry assembly for Mono's settings to find a config by: the tests set
  # the Url setting from this.
  export LICENCE_URL=http://127.0.0.1:$port
  tests=$top/tests/bin/Debug/net48
  cd "$tests"
  status=0
  with_display mono "$runner" App.Tests.dll -parallel none -noshadow -verbose -xml "$HOME/results.xml" || status=$?
  grep -o '<assembly [^>]*' "$HOME/results.xml" | sed 's/.* passed="\([0-9]*\)" failed="\([0-9]*\)".*/\1 passed, \2 failed/'
  exit $status
fi

build "$top/src/App.vbproj"
build "$top/stubs/LicenceServer/LicenceServer.vbproj"
seed_machine_id
install_config
link_user_config
start_standin
point_url_at_standin "$out/App.exe.config"
cd "$out"
with_display mono App.exe
