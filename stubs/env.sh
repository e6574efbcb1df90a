# Sourced by tests/run.sh and start.sh: points the program's outside parts at the stand-ins here.
stubs_dir="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
export MONO_IOMAP=all
export ODBCSYSINI="$stubs_dir/odbc"
export MYOB_API_STORE="${MYOB_API_STORE:-$stubs_dir/../.store/myob-api}"
