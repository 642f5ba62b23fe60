#!/bin/bash
# Stand-in for the PDF converter (run as pdfutilities.exe FILE.pdf ### FOLDER): writes each page of the
# PDF as a JPEG, NAME_<page>.jpg, into the folder with Ghostscript and says so as the converter does.
pdf=${1//\\//}
out=${3//\\//}
name=${pdf##*/}
gs -q -dNOPAUSE -dBATCH -sDEVICE=jpeg -r150 -o "$out/${name%.*}_%d.jpg" "$pdf" && echo "Successfully converted $pdf"
