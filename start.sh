#!/usr/bin/env bash
# Starts GartaTia in a style (standard, westmedicine or chinesemedicine) with the stand-ins it
# needs; "liveupdate" as the style starts liveupdate3 instead. Run ./test.sh (or a build) first.
set -euo pipefail
cd "$(dirname "$0")"
stubs/site/serve.sh >/dev/null
# liveupdate3 opens this key for writing; Mono keeps LocalMachine as folders under /etc/mono/registry.
mkdir -p /etc/mono/registry/LocalMachine/system/currentcontrolset/services/perfproc/performance
style=${1:-standard}
export MONO_IOMAP=all LANG=zh_CN.UTF-8
app=GartaTia.exe
if [ "$style" = liveupdate ]; then
  app=liveupdate3.exe
else
  sed -i "s#key=\"FormStyleName\" value=\"[^\"]*\"#key=\"FormStyleName\" value=\"$style\"#" bin/GartaTia.exe.config
  # the prescription service stand-in, on loopback, keeping its state in bin/ChufangServer.data
  port=${CHUFANG_PORT:-8081}
  [ -d bin/ChufangServer.data ] || cp -r stubs/ChufangServer/data bin/ChufangServer.data
  (cd bin && exec mono ChufangServer.exe 127.0.0.1 "$port" ChufangServer.data $$) &
  sed -i "s#key=\"GartaTia.oblavik.ChufangService\" value=\"[^\"]*\"#key=\"GartaTia.oblavik.ChufangService\" value=\"http://127.0.0.1:$port/cifangservice/cifangservice.asmx\"#" bin/GartaTia.exe.config
fi
cd bin
if [ -n "${DISPLAY:-}" ]; then mono "$app"; else xvfb-run -a -s "-screen 0 1280x1024x24" mono "$app"; fi
