#!/bin/bash
# Makes the certificates of the PIX API stand-in (stubs/Hosts PIXSicoob.vb) in the folder given (default ./pix):
# a local CA (ca.crt), the server certificate for 127.0.0.1/localhost (servidor.pfx, password "lorletia") and
# the client certificate that cPIXSicoob presents (cliente.pfx, password "lorletia"). Then it makes Mono trust
# the local CA for this user (cert-sync/certmgr store), so the TLS check of the client stays on.
set -e
D=${1:-pix}; mkdir -p "$D"; cd "$D"
[ -f servidor.pfx ] && [ -f cliente.pfx ] && [ -f ca.crt ] || {
  openssl req -x509 -newkey rsa:2048 -nodes -keyout ca.key -out ca.crt -days 3650 -subj "/CN=Lorletia PIX stand-in CA" 2>/dev/null
  printf "subjectAltName=IP:127.0.0.1,DNS:localhost\nextendedKeyUsage=serverAuth\n" > srv.ext
  openssl req -newkey rsa:2048 -nodes -keyout srv.key -out srv.csr -subj "/CN=127.0.0.1" 2>/dev/null
  openssl x509 -req -in srv.csr -CA ca.crt -CAkey ca.key -CAcreateserial -out srv.crt -days 3650 -extfile srv.ext 2>/dev/null
  openssl pkcs12 -export -out servidor.pfx -inkey srv.key -in srv.crt -passout pass:lorletia -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1
  printf "extendedKeyUsage=clientAuth\n" > cli.ext
  openssl req -newkey rsa:2048 -nodes -keyout cli.key -out cli.csr -subj "/CN=Lorletia cliente PIX" 2>/dev/null
  openssl x509 -req -in cli.csr -CA ca.crt -CAkey ca.key -CAcreateserial -out cli.crt -days 3650 -extfile cli.ext 2>/dev/null
  openssl pkcs12 -export -out cliente.pfx -inkey cli.key -in cli.crt -passout pass:lorletia -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1
}
# Mono's trust store of this user (the one its TLS checks read)
ls ~/.config/.mono/new-certs/Trust/"$(openssl x509 -in ca.crt -noout -subject_hash).0" >/dev/null 2>&1 || cert-sync --user ca.crt >/dev/null
echo "PIX certificates in $(pwd)"
