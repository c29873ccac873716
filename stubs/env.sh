# Builds the stand-ins (native libraries for the Windows DLLs the gadget calls) and sets up the
# environment that runs the gadget under Mono with them. Use: . stubs/env.sh
stubs_dir=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
gcc -shared -fPIC -O2 -o "$stubs_dir/libkernel32.so" "$stubs_dir/kernel32.c" &&
gcc -shared -fPIC -O2 -o "$stubs_dir/libiphlpapi.so" "$stubs_dir/iphlpapi.c" || return 1
export MONO_IOMAP=all
export LD_PRELOAD="$stubs_dir/libkernel32.so"
export LD_LIBRARY_PATH="$stubs_dir${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export PATH="$stubs_dir/bin:$PATH"
