#!/usr/bin/env bash
# Avvia ZalreRen con i sostituti di stubs/: compila il programma e i sostituti, avvia il sito degli
# orari sostitutivo se non è già in ascolto, poi il programma con il motore del browser sostitutivo.
# La porta del sito sostitutivo si cambia con ORARIO_PORTA (predefinita 8765).
set -e
cd "$(dirname "$0")"
PORTA=${ORARIO_PORTA:-8765}
for progetto in src/ZalreRen.vbproj stubs/MonoWebKit/MonoWebKit.vbproj stubs/Orario/Orario.vbproj; do
    dotnet build -nologo -v q "$progetto" >/dev/null
done
if ! (exec 3<>/dev/tcp/127.0.0.1/$PORTA) 2>/dev/null; then
    mono stubs/Orario/bin/Debug/net48/orario.exe "$PORTA" >/dev/null 2>&1 &
    for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$PORTA) 2>/dev/null && break; sleep 0.1; done
fi
export MONO_BROWSER_ENGINE=webkit MONO_PATH="$PWD/stubs/MonoWebKit/bin/Debug/net48" http_proxy="http://127.0.0.1:$PORTA"
exec mono src/bin/Debug/net48/ZalreRen.exe "$@"
