#!/usr/bin/env bash
# Starts the stand-in for the support desk's mail server (SupportDesk/) in the background, as root;
# safe to run twice. It points smtp.1and1.com at this machine, makes Mono trust the stand-in's
# certificate, and waits until port 587 answers. Mail lands in stubs/SupportDesk/mailbox.
set -eu
desk="$(cd "$(dirname "$0")/SupportDesk" && pwd)"
answers() { (exec 3<>/dev/tcp/127.0.0.1/587) 2>/dev/null; }

grep -Eq '^127\.0\.0\.1[[:space:]]+smtp\.1and1\.com' /etc/hosts || echo '127.0.0.1 smtp.1and1.com' >> /etc/hosts
if ! answers; then
  dotnet build -c Release -v q -nologo "$desk/SupportDesk.vbproj" > /dev/null
  OPENSSL_CONF="$desk/openssl.cnf" nohup dotnet "$desk/bin/Release/net10.0/SupportDesk.dll" "$desk/mailbox" \
    > "$desk/mailbox.log" 2>&1 &
  for _ in $(seq 1 60); do answers && break; sleep 1; done
  answers || { cat "$desk/mailbox.log" >&2; exit 1; }
fi
cert-sync --quiet --user "$desk/mailbox/smtp.1and1.com.crt"
