#!/usr/bin/env bash
# Writes a Win32 .res file holding one resource of type 0xEBB, id 101: the bytes of file $1.
# ASP.NET's ReadStringResource reads the page's static markup from it. Usage: mkres.sh IN OUT
set -euo pipefail
size=$(stat -c %s "$1")
le32() { printf "\\x$(printf %02x $(($1 & 255)))\\x$(printf %02x $(($1 >> 8 & 255)))\\x$(printf %02x $(($1 >> 16 & 255)))\\x$(printf %02x $(($1 >> 24 & 255)))"; }
mkdir -p "$(dirname "$2")"
{
    # The empty entry that starts every .res file.
    le32 0; le32 32; printf '\xff\xff\x00\x00\xff\xff\x00\x00'; le32 0; le32 0; le32 0; le32 0
    # Data size, header size, type 0xEBB, name 101, data version, memory flags 0x30 and language 0, version, characteristics.
    le32 "$size"; le32 32; printf '\xff\xff\xbb\x0e\xff\xff\x65\x00'; le32 0; printf '\x30\x00\x00\x00'; le32 0; le32 0
    cat "$1"
    head -c $(((4 - size % 4) % 4)) /dev/zero
} > "$2"
