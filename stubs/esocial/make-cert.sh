#!/bin/bash
# make-cert.sh: test certificates for the eSocial stand-in (stubs/esocial), made at run time.
#  1. The employer's digital certificate (stand-in for its e-CNPJ): self-signed, with its private
#     key, added to the user's "My" store (CurrentUser\My), where Lannelor's SR_eS_Transmissao
#     looks it up by serial number.
#  2. The stand-in server's HTTPS certificate for 127.0.0.1:PORT, put where mono's HttpListener
#     reads it (~/.config/.mono/httplistener/PORT.cer and .pvk) and made trusted for the user's
#     mono programs (cert-sync --user), so the client accepts the server.
# It prints the serial number and the Certificado_Digital text (name in 1-100, serial in 101-148).
# With a company base (the SQLite file F<client>_<company>.ACCDB) as third argument it also records
# that text in TABREG registro 0, op1 101, op2 2, where eSocial_Leitura_Tabreg_op1_101 reads it.
# Usage: make-cert.sh [folder] [port] [company base]      (CNPJ from ESOCIAL_CNPJ, default 11222333000181)
set -e
DIR=${1:-$PWD/esocial-cert}
PORT=${2:-8443}
BASE=$3
CNPJ=${ESOCIAL_CNPJ:-11222333000181}
PASS=lannelor
mkdir -p "$DIR"
cd "$DIR"

# Run again with the same folder, it reuses the certificates made there (while valid for a day
# more) and only puts them back in the stores, so the stores don't gather new ones.
# 1. Employer certificate, into CurrentUser\My (with its key).
# Mono's X509Store (through BTLS) fails to give the certificate its private key (HasPrivateKey False,
# about one key in thirty) when d, dp, dq or qinv, padded to full length (256 bytes for d, 128 for the
# others), starts with 0x00 and a byte below 0x80; so such a key is drawn again (one found here is
# remade). openssl -text puts 00 before a first byte of 0x80 or more, so such a value is printed in
# fewer bytes than its full length. A serial whose first byte is 0x80 or more is drawn again too: Mono
# gives it with a 00 before it, so the serial recorded below (openssl's) would not find it.
key_ok() {
    openssl rsa -in empregador.key -noout -text 2>/dev/null | awk '/^[a-zA-Z]/ { f = $1 }
        /^ / { n[f] += gsub(/[0-9a-f][0-9a-f]/, "") }
        END { exit n["privateExponent:"] < 256 || n["exponent1:"] < 128 || n["exponent2:"] < 128 || n["coefficient:"] < 128 }' &&
    [[ $(openssl x509 -in empregador.crt -noout -serial 2>/dev/null) != serial=[89A-F]* ]]
}
if ! openssl x509 -in empregador.crt -noout -checkend 86400 >/dev/null 2>&1 || [ ! -f empregador.pfx ] || ! key_ok; then
while :; do
    openssl req -x509 -newkey rsa:2048 -sha256 -days 730 -nodes -keyout empregador.key -out empregador.crt \
        -subj "/C=BR/O=ICP-Brasil/OU=Teste/CN=EMPRESA TESTE LTDA:$CNPJ" 2>/dev/null
    key_ok && break
done
openssl pkcs12 -export -in empregador.crt -inkey empregador.key -out empregador.pfx -passout pass:$PASS \
    -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1   # the algorithms mono reads
fi
certmgr -add -c -p $PASS My empregador.pfx >/dev/null
SERIAL=$(openssl x509 -in empregador.crt -noout -serial | cut -d= -f2)
NOME=$(openssl x509 -in empregador.crt -noout -subject -nameopt RFC2253 | sed 's/^subject=//')

# 2. Server certificate for the HttpListener of the stand-in, trusted by the client.
if ! openssl x509 -in servidor.crt -noout -checkend 86400 >/dev/null 2>&1 || [ ! -f servidor.key ]; then
openssl req -x509 -newkey rsa:2048 -sha256 -days 730 -nodes -keyout servidor.key -out servidor.crt \
    -subj "/CN=127.0.0.1" -addext "subjectAltName=IP:127.0.0.1,DNS:localhost" 2>/dev/null
fi
LISTENER="$HOME/.config/.mono/httplistener"
mkdir -p "$LISTENER"
openssl x509 -in servidor.crt -outform DER -out "$LISTENER/$PORT.cer"
openssl rsa -in servidor.key -outform PVK -pvk-none -out "$LISTENER/$PORT.pvk" 2>/dev/null
# cert-sync makes the user's trust the given list; for a changed certificate its BTLS store adds the
# new file and then removes the old one of the same name (the subject hash): remove it first.
rm -f "$HOME/.config/.mono/new-certs/Trust/$(openssl x509 -in servidor.crt -noout -subject_hash).0"
cert-sync --quiet --user servidor.crt

CERTIFICADO=$(printf "%-100.100s%-48s" "$NOME" "$SERIAL")
echo "serial: $SERIAL"
echo "Certificado_Digital: $CERTIFICADO"
if [ -n "$BASE" ]; then
    sqlite3 "$BASE" "DELETE FROM tabreg WHERE registro = 0 AND op1 = 101 AND op2 = 2;
      INSERT INTO tabreg (registro, op1, op2, comentario, datagravacao) VALUES (0, 101, 2, '$(echo "$CERTIFICADO" | sed "s/'/''/g")', '$(date +%Y%m%d)');"
    echo "recorded in $BASE (TABREG 0/101/2)"
fi
