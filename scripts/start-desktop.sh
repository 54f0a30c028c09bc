#!/usr/bin/env bash
# Starts the desktop program (006) as a user starts it: installs, builds, starts MariaDB and loads database/ when it
# is not loaded (the data entered stays from start to start), makes the folders the settings name, starts the
# loopback stand-ins it needs when they are not running, writes the registry values it reads into Mono's registry
# and runs it under Mono (on Xvfb when there is no display).
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
cd "$root"
bash scripts/install.sh
. scripts/env.sh
dotnet build dalmera.sln -nologo -v q -clp:ErrorsOnly
bash scripts/db.sh --keep

# The stand-ins, each when nothing listens on its port yet; their output goes to /tmp/dalmera/<name>.log. The folder
# for the return files of Arrecadação's Retorno screens, named by no setting: frmRecArq moves each processed file to
# the baixados folder beside it.
mkdir -p /tmp/dalmera/update/dalmera.ui.desktop /tmp/dalmera/retorno/baixados
livre() { ! (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
inicia() { local porta="$1" nome="$2"; shift 2
  if livre "$porta"; then
    setsid nohup mono "$@" >"/tmp/dalmera/$nome.log" 2>&1 &
    for i in $(seq 1 30); do livre "$porta" || break; sleep 0.5; done
  fi; }
# The update source (009's check reads it as a folder, frmLogin fetches AutoUpdateBatch.dll from it over HTTP):
# a release that lists no files until one is published there.
[ -e /tmp/dalmera/update/dalmera.ui.desktop/update.dat ] || printf '\r\n' > /tmp/dalmera/update/dalmera.ui.desktop/update.dat
inicia 18083 update stubs/UpdateServer/bin/Debug/UpdateServer.exe 18083 /tmp/dalmera/update
inicia 18081 bancos stubs/BancoStandIn/bin/Debug/BancoStandIn.exe
inicia 2525 smtp stubs/SmtpSink/bin/Debug/SmtpSink.exe 2525 "$root/mailsink"
inicia 18082 nf3e stubs/NF3eAutorizador/bin/Debug/NF3eAutorizador.exe

# The registry values frmLogin reads (Mono keeps them under ~/.mono/registry and /etc/mono/registry): the
# .NET 3.5 check, and the MySQL server of this machine, its password as Crypt stores it ("dalmera", each
# character's code plus 128).
csharp -e '
Microsoft.Win32.Registry.SetValue(@"HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v3.5", "Install", 1, Microsoft.Win32.RegistryValueKind.DWord);
var chave = @"HKEY_CURRENT_USER\Software\CalvaBex\Fatf.net";
Microsoft.Win32.Registry.SetValue(chave, "MySqlHostName", "127.0.0.1");
Microsoft.Win32.Registry.SetValue(chave, "MySqlPort", "3306");
Microsoft.Win32.Registry.SetValue(chave, "MySqlUserName", "dalmera");
Microsoft.Win32.Registry.SetValue(chave, "MySqlPassWord", "\u00e4\u00e1\u00ec\u00ed\u00e5\u00f2\u00e1");'

programa=006_dalmeraUIDesktop/src/bin/Debug/dalmera.UI.Desktop.exe
if [ -n "$DISPLAY" ]; then exec mono "$programa" "$@"; else exec xvfb-run -a mono "$programa" "$@"; fi
