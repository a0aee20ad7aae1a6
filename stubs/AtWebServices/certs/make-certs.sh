#!/usr/bin/env bash
# Makes, once, the certificates and keys of the local stand-ins (the files beside this script are
# its output and are kept in the repository; run it again only to renew them):
#   ca.crt/ca.key        the local CA that Mono and the system trust (scripts/services.sh installs it)
#   server.crt/.key      TLS certificate of the stand-ins, for the host names the code fixes
#   at.key + ChaveCifraPublicaAT2027.cer   the tax authority's key pair (the client encrypts with the .cer)
#   999999990.pfx        the program's client certificate for the tax authority services
#   506122590.pfx        the program's PDF-sealing certificate
#   ../../Tsa/tsa.crt/.key  the timestamp authority's signing certificate
# Both .pfx files have the password in PFX_PASSWORD (CONFIGURACOES.PWDCertPFX).
set -euo pipefail
cd "$(dirname "$0")"
PFX_PASSWORD=brirobex
days=3650
openssl req -x509 -newkey rsa:2048 -nodes -keyout ca.key -out ca.crt -days $days \
  -subj "/CN=Brirobex Local Services CA" -addext "basicConstraints=critical,CA:TRUE" \
  -addext "keyUsage=critical,keyCertSign,cRLSign"
issue() { # name subject extensions
  openssl req -newkey rsa:2048 -nodes -keyout "$1.key" -out "$1.csr" -subj "$2"
  openssl x509 -req -in "$1.csr" -CA ca.crt -CAkey ca.key -CAcreateserial -days $days -out "$1.crt" \
    -extfile <(printf '%s\n' "$3")
  rm -f "$1.csr"
}
issue server "/CN=servicos.portaldasfinancas.gov.pt" \
  "subjectAltName=DNS:servicos.portaldasfinancas.gov.pt,DNS:freetsa.org,DNS:www.googleapis.com,DNS:oauth2.googleapis.com,DNS:smtp.brisavio.example,DNS:updates.brisavio.example
extendedKeyUsage=serverAuth"
issue at "/CN=Autoridade Tributaria (stand-in)/O=AT" "keyUsage=critical,keyEncipherment"
openssl x509 -in at.crt -outform DER -out ChaveCifraPublicaAT2027.cer && rm at.crt
issue client "/CN=999999990/O=Brirobex" "extendedKeyUsage=clientAuth"
openssl pkcs12 -export -inkey client.key -in client.crt -certfile ca.crt -name 999999990 \
  -out 999999990.pfx -passout pass:$PFX_PASSWORD -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
rm client.key client.crt
issue seal "/CN=506122590/O=Brirobex" "keyUsage=critical,digitalSignature,nonRepudiation"
openssl pkcs12 -export -inkey seal.key -in seal.crt -certfile ca.crt -name 506122590 \
  -out 506122590.pfx -passout pass:$PFX_PASSWORD -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
rm seal.key seal.crt
issue ../../Tsa/tsa "/CN=Brirobex Local TSA" "keyUsage=critical,digitalSignature,nonRepudiation
extendedKeyUsage=critical,timeStamping"
rm -f ca.srl
