#!/usr/bin/env bash
# Compila ed esegue tutte le prove sotto Mono e Xvfb, con il sito e il motore sostitutivi di stubs/.
set -e
cd "$(dirname "$0")/.."
PORTA=${ORARIO_PROVE_PORTA:-8766}
for progetto in stubs/MonoWebKit/MonoWebKit.vbproj stubs/Orario/Orario.vbproj tests/ZalreRen.Tests.vbproj; do
    dotnet build -nologo -v q "$progetto"
done
mono stubs/Orario/bin/Debug/net48/orario.exe "$PORTA" >/dev/null &
SITO=$!
PROVVISORIA=$(mktemp -d)
trap 'kill $SITO; rm -rf "$PROVVISORIA"' EXIT
for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$PORTA) 2>/dev/null && break; sleep 0.1; done
# Impostazioni in una cartella provvisoria, così nessuna prova eredita quelle di un'altra esecuzione.
export XDG_CONFIG_HOME="$PROVVISORIA/config" XDG_DATA_HOME="$PROVVISORIA/data"
export MONO_BROWSER_ENGINE=webkit MONO_PATH="$PWD/stubs/MonoWebKit/bin/Debug/net48" http_proxy="http://127.0.0.1:$PORTA"
PACCHETTI=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
xvfb-run -a mono "$PACCHETTI/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" tests/bin/Debug/net48/ZalreRen.Tests.dll -parallel none -noappdomain "$@"
