#!/bin/bash
# Inicia fenroLix con la forma dada (p. ej. scripts/inicia.sh frmAltaCostos): levanta los
# servicios, compila y corre el programa con Mono. Necesita una pantalla (DISPLAY o xvfb-run -a).
set -e
cd "$(dirname "$0")/.."
bash scripts/servicios.sh
dotnet build src/fenroLix.vbproj -nologo -v q
export MONO_IOMAP=all
exec mono src/bin/Debug/net48/fenroLix.exe "$@"
