#!/bin/sh
# Builds and starts the stand-in servers (stubs/Server), then the program. The stand-in keeps this
# terminal: lines typed here go to the clients as the drivers' program would send them.
set -e
cd "$(dirname "$0")"
dotnet build src >/dev/null && dotnet build stubs/Server >/dev/null
sh stubs/Server/setup.sh
# Mono saves a setting that still holds its default as empty: keep serverurl's default in the settings file
exe="$PWD/src/bin/Debug/net48/ELROREXSRLeitstelleClient.exe"
cfg="$HOME/.local/share/ELROREXSRLeitstelleClient/ELROREXSRLeitstelleClient.exe_Url_$(printf 'file://%s' "$exe" | sha1sum | cut -c1-40)/user.config"
if [ ! -f "$cfg" ]; then
  mkdir -p "$(dirname "$cfg")"
  cat > "$cfg" <<'CFG'
<?xml version="1.0" encoding="utf-8"?>
<configuration>
  <configSections>
    <sectionGroup name="userSettings" type="System.Configuration.UserSettingsGroup, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089">
      <section name="ELROREX.SR_Leitstelle.Client.My.MySettings" type="System.Configuration.ClientSettingsSection, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089" requirePermission="false" />
    </sectionGroup>
  </configSections>
  <userSettings><ELROREX.SR_Leitstelle.Client.My.MySettings>
</ELROREX.SR_Leitstelle.Client.My.MySettings></userSettings>
</configuration>
CFG
fi
perl -0pi -e 's#\s*<setting name="serverurl" serializeAs="String">\s*<value>\s*</value>\s*</setting>##; s#(<ELROREX.SR_Leitstelle.Client.My.MySettings>)#$1\n  <setting name="serverurl" serializeAs="String">\n    <value>server.example</value>\n  </setting>#s unless /name="serverurl"/' "$cfg"
(sleep 2; cd src/bin/Debug/net48 && MONO_IOMAP=all LANG=de_DE.UTF-8 exec mono ELROREXSRLeitstelleClient.exe) &
cd stubs/Server && exec mono bin/Debug/net48/Server.exe
