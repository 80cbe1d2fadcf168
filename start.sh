#!/bin/sh
# Starts the built program on this machine: ./start.sh [working folder], default $HOME/svbender.
# The working folder gets an exchange directory, a parts directory and a folder named "C:", which
# stands in for the Windows drive C: (under MONO_IOMAP=all, C:\DeleteMe.txt lands there).
stTop=$(cd "$(dirname "$0")" && pwd)                                  # where this checkout is
stWork=${1:-$HOME/svbender}                                           # the working folder
mkdir -p "$stWork/exchange" "$stWork/parts" "$stWork/C:"
stWork=$(cd "$stWork" && pwd)
# Settings saved by SaveSetting live in Mono's registry store; save the two directories only when none are saved yet
stReg="$HOME/.mono/registry/CurrentUser/software/vb and vba program settings/frmmain/settings"
if [ ! -f "$stReg/values.xml" ]; then
   mkdir -p "$stReg"
   printf '<values>\n<value name="Exchange Directory"\ntype="string">%s</value>\n<value name="Parts Directory"\ntype="string">%s</value>\n</values>\n' \
      "$stWork/exchange" "$stWork/parts" > "$stReg/values.xml"
fi
cd "$stWork" && PATH="$stTop/stubs:$PATH" MONO_IOMAP=all exec mono "$stTop/src/bin/Release/net48/NetworkSVVirtualBender.exe"
