# Shared by the stand-ins for tesseract.exe and gswin32c.exe: turns the Windows paths in the
# arguments back into Unix paths. Inside double quotes Mono makes "\t", "\n" and the like into
# control characters, so each of those is turned back first, then every "\" becomes "/".
args=()
for arg in "$@"; do
  for pair in $'\a'a $'\b'b $'\e'e $'\f'f $'\n'n $'\r'r $'\t't $'\v'v $'\1'1 $'\2'2 $'\3'3 $'\4'4 $'\5'5 $'\6'6 $'\7'7; do
    arg=${arg//"${pair:0:1}"/"/${pair:1}"}
  done
  args+=("${arg//\\//}")
done
