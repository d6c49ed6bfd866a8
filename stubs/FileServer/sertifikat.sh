#!/usr/bin/env bash
# Stand-in's certificate: one self-signed certificate for files.example, made once in
# stubs/FileServer/bin, copied as files.example.pfx into the given folder for FileServer, and put in
# this user's Mono trust store (BTLS), named by its subject hash as Mono looks it up there.
set -e
out=$(realpath "$1")
cd "$(dirname "$0")" && mkdir -p bin && cd bin
[ -f files.example.pfx ] || {
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=files.example \
        -addext subjectAltName=DNS:files.example -keyout files.example.key -out files.example.crt 2>/dev/null
    openssl pkcs12 -export -in files.example.crt -inkey files.example.key -passout pass: \
        -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1 -out files.example.pfx
}
cp files.example.pfx "$out"
trust=~/.config/.mono/new-certs/Trust
mkdir -p "$trust" && cp files.example.crt "$trust/$(openssl x509 -subject_hash -noout -in files.example.crt).0"
