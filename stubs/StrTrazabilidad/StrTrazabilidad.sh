#!/bin/sh
# Stands in for the external traceability program StrTrazabilidad.exe that FEntradaTransformacion starts (parameter
# CmdEtiPalet) to print a pallet's label (arguments as CmdEtiPaletParam, e.g. INICIAR:ETI:PALE:<SSCC>::::PAL_INT USUARIO:EDI):
# it only records the command it was given, one line each, in $STRTRAZABILIDAD_LOG (default /tmp/StrTrazabilidad.log).
echo "$(date '+%Y-%m-%d %H:%M:%S') $*" >> "${STRTRAZABILIDAD_LOG:-/tmp/StrTrazabilidad.log}"
