#!/bin/sh
# Wrapper of Ghostscript for the PDF printer (CUPS-PDF), not part of the program. Mono prints through
# cairo, whose PostScript gives every subset of one font the same FontName (a Korean report holds at
# least two subsets of its font: Latin and Hangul). Ghostscript's pdfwrite (10.0) takes same-named fonts
# for one and draws the clashing glyphs of the others as bitmaps (Type 3, "Bad bounding box in Type 3
# glyph"), which carry no text. This names each font of the job apart, then runs Ghostscript unchanged.
for job; do :; done
if [ -f "$job" ]; then
  awk '/^\/FontName \/[^ ]+ def$/ { n++; sub(/ def$/, "-" n " def") } { print }' "$job" > "$job.fontnames" &&
    mv "$job.fontnames" "$job"
fi
exec /usr/bin/gs "$@"
