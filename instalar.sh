#!/bin/sh
# Stands in for the Windows installer's copy: under Mono, Program Files is "", so the code looks for
# Configuracion.xml in "/Alpha 2000/AlphaMonitor" and for EjecucionProceso.exe in /Velvanor/AlphaMonitor.
# Run after `dotnet build AlphaMonitor.slnx`. An existing Configuracion.xml is kept.
set -e
cd "$(dirname "$0")"
mkdir -p "/Alpha 2000/AlphaMonitor" /Velvanor/AlphaMonitor
[ -f "/Alpha 2000/AlphaMonitor/Configuracion.xml" ] || cp 001_AlphaMonitor/src/Configuracion.xml "/Alpha 2000/AlphaMonitor/"
cp 004_EjecucionProceso/src/bin/Debug/* 001_AlphaMonitor/src/bin/Debug/* /Velvanor/AlphaMonitor/
if [ -d 006_Administrador/src/bin/Debug ]; then cp -r 006_Administrador/src/bin/Debug/* /Velvanor/AlphaMonitor/; fi
