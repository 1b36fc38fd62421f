#!/bin/bash
# Starts the local stand-ins of the outside servers (stubs/), each in the background, listening on 127.0.0.1.
# One line per stand-in (each developer adds the line for theirs; see README "Stand-ins").
cd "$(dirname "$0")/.."
# --- stand-ins: start lines below ---
# --- H3: tasks (8791), info (8792), downloads (8793, serves PNSync2.exe = the hosts program copied) and PIX API
#     (8794, mutual TLS; certificates made by stubs/Hosts/pix-certs.sh) stand-ins; data under /tmp/lorletia-stubs ---
H3RUN=/tmp/lorletia-stubs; mkdir -p $H3RUN/downs
dotnet build stubs/Hosts/Hosts.vbproj -nologo -v q -o stubs/Hosts/bin >/dev/null
cp -f stubs/Hosts/bin/LorletiaHosts.exe $H3RUN/downs/PNSync2.exe; cp -f stubs/Hosts/bin/LorletiaHosts.exe.config $H3RUN/downs/PNSync2.exe.config
stubs/Hosts/pix-certs.sh $H3RUN/pix >/dev/null
h3up() { (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null; }
h3up 8791 || (cd $H3RUN && exec setsid mono "$OLDPWD/stubs/Hosts/bin/LorletiaHosts.exe" tarefas 8791 tarefas >tarefas.log 2>&1 &)
h3up 8792 || (cd $H3RUN && exec setsid mono "$OLDPWD/stubs/Hosts/bin/LorletiaHosts.exe" info 8792 127.0.0.1 >info.log 2>&1 &)
h3up 8793 || (cd $H3RUN && exec setsid mono "$OLDPWD/stubs/Hosts/bin/LorletiaHosts.exe" downs 8793 downs >downs.log 2>&1 &)
h3up 8794 || (cd $H3RUN/pix && exec setsid mono "$OLDPWD/stubs/Hosts/bin/LorletiaHosts.exe" pix 8794 servidor.pfx lorletia LORLETIA-PIX-LOCAL >../pix.log 2>&1 &)
# --- end H3 ---
# --- H4: DF-e gateway (8781) and ACBr monitor (folder /tmp/lorletia-stubs/ACBrMonitorPLUS = setting ACBr-Pasta) ---
H4RUN=/tmp/lorletia-stubs; mkdir -p $H4RUN
[ -f stubs/Hosts/bin/LorletiaHosts.exe ] || dotnet build stubs/Hosts/Hosts.vbproj -nologo -v q -o stubs/Hosts/bin >/dev/null
(exec 3<>/dev/tcp/127.0.0.1/8781) 2>/dev/null || (cd $H4RUN && exec setsid mono "$OLDPWD/stubs/Hosts/bin/LorletiaHosts.exe" dfe 8781 dfe-gateway >dfe.log 2>&1 &)
pgrep -f "LorletiaHosts.exe acbr $H4RUN/ACBrMonitorPLUS" >/dev/null || (cd $H4RUN && exec setsid mono "$OLDPWD/stubs/Hosts/bin/LorletiaHosts.exe" acbr $H4RUN/ACBrMonitorPLUS >acbr.log 2>&1 &)
# --- end H4 ---
