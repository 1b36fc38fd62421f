#!/bin/bash
# Starts the local stand-ins of the outside servers (stubs/), each in the background, listening on 127.0.0.1, with
# their data and logs under /tmp/lorletia-stubs. A stand-in that is running already is left as it is; the process id
# of each one started here is added to the file $LORLETIA_PIDS (default /tmp/lorletia-stubs/pids).
cd "$(dirname "$0")/.."
RUN=/tmp/lorletia-stubs; PIDS=${LORLETIA_PIDS:-$RUN/pids}; HOSTS="$PWD/stubs/Hosts/bin/LorletiaHosts.exe"
mkdir -p $RUN/downs
dotnet build stubs/Hosts/Hosts.vbproj -nologo -v q -o stubs/Hosts/bin >/dev/null
cp -f stubs/Hosts/bin/LorletiaHosts.exe $RUN/downs/PNSync2.exe; cp -f stubs/Hosts/bin/LorletiaHosts.exe.config $RUN/downs/PNSync2.exe.config
stubs/Hosts/pix-certs.sh $RUN/pix >/dev/null
escuta() { (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null; }
# inicia FOLDER LOG MODE ARGS...: one stand-in, started in FOLDER, its id added to $PIDS.
inicia() { local vPasta=$1 vLog=$2; shift 2; (cd "$vPasta" && exec setsid mono "$HOSTS" "$@" >"$vLog" 2>&1 & echo $! >>"$PIDS"); }
# Tasks (8791), info (8792), downloads (8793, serves PNSync2.exe = the hosts program copied) and the PIX API (8794,
# mutual TLS; certificates made by stubs/Hosts/pix-certs.sh).
escuta 8791 || inicia $RUN tarefas.log tarefas 8791 tarefas
escuta 8792 || inicia $RUN info.log info 8792 127.0.0.1
escuta 8793 || inicia $RUN downs.log downs 8793 downs
escuta 8794 || inicia $RUN/pix ../pix.log pix 8794 servidor.pfx lorletia LORLETIA-PIX-LOCAL
# DF-e gateway (8781) and ACBr monitor (folder /tmp/lorletia-stubs/ACBrMonitorPLUS = setting ACBr-Pasta).
escuta 8781 || inicia $RUN dfe.log dfe 8781 dfe-gateway
pgrep -f "LorletiaHosts.exe acbr $RUN/ACBrMonitorPLUS" >/dev/null || inicia $RUN acbr.log acbr $RUN/ACBrMonitorPLUS
