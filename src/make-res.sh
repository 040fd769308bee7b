#!/bin/sh
# Writes the precompiled page's string resource as a Win32 .res file: $1 holds the page's
# static markup in regions, each after a line "#LENGTH"; every region is padded with spaces
# after its first line break to the length that the page reads it at. $2 is the .res to write.
set -e
data="$2.data"
LC_ALL=C awk '
function flush() {
    if (length(text) > size) { print "region longer than " size > "/dev/stderr"; exit 1 }
    i = index(text, "\n")
    printf "%s%" (size - length(text)) "s%s", substr(text, 1, i), "", substr(text, i + 1)
}
/^#[0-9]+$/ { if (NR > 1) flush(); size = substr($0, 2) + 0; text = ""; first = 1; next }
{ text = text (first ? "" : "\n") $0; first = 0 }
END { flush() }' "$1" > "$data"
le32() { printf "\\$(printf %o $(($1 & 255)))\\$(printf %o $(($1 >> 8 & 255)))\\$(printf %o $(($1 >> 16 & 255)))\\$(printf %o $(($1 >> 24)))"; }
{
    # An empty entry, then the header of ASP.NET's string resource: type 3771, name 101.
    le32 0; le32 32; printf '\377\377\0\0\377\377\0\0'; le32 0; le32 0; le32 0; le32 0
    le32 "$(wc -c < "$data")"; le32 32; printf '\377\377\273\016\377\377\145\0'; le32 0; le32 0; le32 0; le32 0
    cat "$data"
} > "$2"
rm "$data"
