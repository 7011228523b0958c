#!/usr/bin/env bash
# Lays the master's string resource out of its slices and compiles it into OUT/view.res (Win32 resource 101).
# A slice's file name is OFFSET_ROOM.htm: its markup starts at OFFSET and may take at most ROOM bytes.
set -euo pipefail
shopt -s nullglob
cd "$(dirname "$0")"
out=$(realpath -m "../$1")
mkdir -p "$out"
head -c 78722 /dev/zero | tr '\0' ' ' > "$out/view.bin"
for f in *.htm; do
  n=${f%.htm}; offset=$((10#${n%_*})); room=$((10#${n#*_})); size=$(stat -c %s "$f")
  if [ "$size" -gt "$room" ]; then echo "View/$f: $size bytes, room for $room" >&2; exit 1; fi
  dd if="$f" of="$out/view.bin" bs=1 seek="$offset" conv=notrunc status=none
done
echo '101 RCDATA "view.bin"' > "$out/view.rc"
# Relative names: llvm-rc reads an absolute path such as /check/... as its /c option.
cd "$out"
llvm-rc -no-preprocess -fo view.res view.rc
