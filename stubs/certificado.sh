#!/usr/bin/env bash
# Creates the test certificates and imports them with their keys into Mono's CurrentUser "My"
# store: a self-signed A1 whose subject names ICP-Brasil, with digital signature usage, also put
# among the user's trusted roots (Mono's new-certs/Trust, named by subject hash) so that the
# checks in ClasseXML.SelecionarCertificado accept it; and an expired one, which only a caller
# that shows all certificates can pick and whose signatures the stand-in refuses.
# Prints the first one's Subject.
set -euo pipefail
dir=${1:-/tmp/pelsara-cert}
senha=pelsara
mkdir -p "$dir" ~/.config/.mono/new-certs/Trust ~/.config/.mono/certs/My
# ClasseXML.AssinaXML opens the store as "MY"; Mono's store folders are case-sensitive.
[ -e ~/.config/.mono/certs/MY ] || ln -s My ~/.config/.mono/certs/MY
importa() {
  openssl pkcs12 -export -legacy -inkey "$dir/$1.key" -in "$dir/$1.cer" -out "$dir/$1.pfx" -passout pass:$senha
  certmgr -add -c -p $senha My "$dir/$1.pfx" >/dev/null
  certmgr -importKey -c -p $senha My "$dir/$1.pfx" >/dev/null
}
if ! certmgr -list -c My 2>/dev/null | grep -q "PELSARA TESTE"; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -keyout "$dir/teste.key" -out "$dir/teste.cer" \
    -subj "/C=BR/O=ICP-Brasil/OU=Teste/CN=PELSARA TESTE:00000000000191" \
    -addext "keyUsage=critical,digitalSignature,nonRepudiation,keyCertSign" >/dev/null 2>&1
  importa teste
  cp "$dir/teste.cer" ~/.config/.mono/new-certs/Trust/"$(openssl x509 -in "$dir/teste.cer" -noout -hash)".0
fi
if ! certmgr -list -c My 2>/dev/null | grep -q "PELSARA VENCIDO"; then
  openssl req -new -newkey rsa:2048 -nodes -keyout "$dir/vencido.key" -out "$dir/vencido.csr" \
    -subj "/C=BR/O=ICP-Brasil/OU=Teste/CN=PELSARA VENCIDO" >/dev/null 2>&1
  openssl x509 -req -in "$dir/vencido.csr" -signkey "$dir/vencido.key" -days -1 -out "$dir/vencido.cer" >/dev/null 2>&1
  importa vencido
fi
echo "CN=PELSARA TESTE:00000000000191, OU=Teste, O=ICP-Brasil, C=BR"
