# Sourced by the scripts: the environment the programs and tests run in under Mono.
export MONO_IOMAP=all
export LANG=pt_BR.UTF-8
export DOTNET_CLI_TELEMETRY_OPTOUT=1
export DOTNET_NOLOGO=1
