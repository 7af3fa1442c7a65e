#!/bin/sh
# Stand-in export plugin: turns the FreeScribe export file (.fsx) it is given into plain text
# beside it (same name, .txt), without the Chr(27)/Chr(28) style codes that Form6.ReparseStyleData
# writes: a marker and two code letters, and for CF, CB and FT a length character (value
# length plus 29) and the value.
exec perl -0777 -ne '
  while (length) {
    if (s/^[\x1b\x1c](CF|CB|FT)(.)//s) { substr($_, 0, ord($2) - 29) = "" }
    elsif (s/^[\x1b\x1c]..//s) {}
    else { s/^([^\x1b\x1c]*)//s; print $1 }
  }' "$1" > "${1%.*}.txt"
