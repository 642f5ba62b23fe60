#!/bin/bash
# Stand-in for the Windows command interpreter (run as cmd.exe /c BATCH): runs the batch's lines.
# A drive line (C:) does nothing, cd changes folder, and any other line runs its program, found in the
# current folder first (as NAME.exe) as cmd does. Arguments split at blanks; quotes around one are dropped.
[ "$1" = /c ] && shift
batch=${1//\\//}
batch=${batch#\"}; batch=${batch%\"}
while IFS= read -r line || [ -n "$line" ]; do
  read -r -a words <<< "${line%$'\r'}"
  [ ${#words[@]} -eq 0 ] && continue
  args=()
  for w in "${words[@]}"; do w=${w#\"}; args+=("${w%\"}"); done
  case ${args[0]} in
    [A-Za-z]:) ;;
    cd) cd "${args[1]//\\//}" ;;
    *) [ -x "./${args[0]}.exe" ] && args[0]=./${args[0]}.exe
       "${args[@]}" ;;
  esac
done < "$batch"
