#!/usr/bin/env bash
# Starts every local stand-in service of stubs/ in the background on 127.0.0.1 (see README.md).
# Safe to run twice: a stub whose port is already taken is left as it is.
cd "$(dirname "$0")"
arrancar() { # arrancar PUERTO comando...
  local p=$1; shift
  (exec 3<>/dev/tcp/127.0.0.1/$p) 2>/dev/null && return 0
  nohup "$@" > "/tmp/stub_$p.log" 2>&1 &
  for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$p) 2>/dev/null && return 0; sleep 0.1; done
}
# one line per service: arrancar PORT python3 FILE.py PORT
arrancar 8801 python3 cfdi_soap.py 8801
arrancar 8802 python3 fidelidad_soap.py 8802
arrancar 8803 python3 reportes_pz.py 8803
arrancar 8888 python3 agente_local.py 8888
arrancar 8850 python3 consulta_cfdi.py 8850
arrancar 8810 python3 gestopago.py 8810
arrancar 8811 python3 pzcolector.py 8811
arrancar 8812 python3 zalbetix.py 8812
arrancar 8813 python3 zalbetix_local.py 8813
arrancar 8814 python3 wslove.py 8814
arrancar 2121 python3 ftp_simple.py 2121
arrancar 8860 python3 tiempo_aire.py 8860
arrancar 8861 python3 timbrado_dicom.py 8861
