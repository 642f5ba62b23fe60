#!/bin/bash
# Stand-in for the Windows file manager (run as explorer.exe FOLDER; an unquoted path may come in pieces):
# shows the folder, handed to xdg-open where the machine has it, else as its listing.
folder="$*"
folder=${folder//\\//}
command -v xdg-open > /dev/null && exec xdg-open "$folder"
ls -l "$folder"
