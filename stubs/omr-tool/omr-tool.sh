#!/bin/bash
# Stand-in for the external OMR tool (run as <ExPath>runtime\bin\java.exe): writes its ';' CSV from marks files.
# It reads no bubbles. A page image NAME.ext is read when marks/NAME.txt beside it holds, on one line,
# what the tool would read off the page: control no.;form no.;one field per answer;barcode.
# -import DIR reads the images in DIR and writes their paths; -scan reads the images the device put
# in <folder of -s>/<-f>_files and writes their names. -o names the CSV; the device number comes on stdin.
read -r device
while [ $# -gt 0 ]; do
  case $1 in
    -import) dir=${2//\\//} ;;
    -scan) scan=1 ;;
    -s) scanfile=${2//\\//} ;;
    -f) form=$2 ;;
    -o) out=${2//\\//} ;;
  esac
  shift
done
[ "$scan" ] && dir=${scanfile%/*}/${form}_files
header="Image;ControlNo;FormNo;answers;Barcode"
rows=""
for image in "$dir"/*; do
  name=${image##*/}
  [ -f "$image" ] && [ -f "$dir/marks/${name%.*}.txt" ] || continue
  IFS= read -r marks < "$dir/marks/${name%.*}.txt"
  marks=${marks%$'\r'}
  if [ -z "$rows" ]; then
    semicolons=${marks//[^;]/}
    header="Image;ControlNo;FormNo"
    for ((i = 2; i < ${#semicolons}; i++)); do header+=";answers"; done
    header+=";Barcode"
  fi
  [ "$scan" ] && rows+="$name;$marks"$'\n' || rows+="$image;$marks"$'\n'
  echo "$name"
done
mkdir -p "${out%/*}"
printf '%s\n%s' "$header" "$rows" > "$out"
