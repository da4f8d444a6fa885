#!/bin/sh
# Stand-in for the game program, which is not rebuilt here: it records in game.log beside it that
# it was started and the mod folder that gameSettings.xml beside it names. Copy this folder, then
# point Settings at the copy: the game program is game.sh, the settings folder is the folder.
dir=$(dirname "$0")
mods=$(sed -n 's/.*<modsDirectoryOverride[^>]* directory="\([^"]*\)".*/\1/p' "$dir/gameSettings.xml")
echo "started mods=$mods" >> "$dir/game.log"
