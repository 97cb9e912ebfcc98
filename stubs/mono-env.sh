# Sourced by start.sh and tests/run: what Windows gives the program and Mono lacks, for one run.
# - the framework's registry key: InstallRoot = stubs/framework (read by DotNetFrameCheckClass)
# - backslash paths in managed file calls (MONO_IOMAP)
# - a display: XVFB holds "xvfb-run -a" when there is none
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
export MONO_IOMAP=all MONO_REGISTRY_PATH="$root/obj/registry"
key="$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/.netframework"
mkdir -p "$key"
echo "<values><value name=\"InstallRoot\" type=\"string\">$root/stubs/framework</value></values>" > "$key/values.xml"
XVFB=""
[ -n "${DISPLAY:-}" ] || XVFB="xvfb-run -a"
