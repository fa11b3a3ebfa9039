# Sets up, here on Linux, the stand-ins the program needs (see README) and exports their settings.
# Sourced by start.sh and tests/run.sh. FE2_WWW: the web content the stand-in server serves.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
root=$(dirname "$stubs")
state=$root/.state                      # drive folder, mail, certificate, path library (git-ignored)
export FE2_WWW=${FE2_WWW:-$stubs/www}
export FE2_DRIVES=$state/drives FE2_MAIL=$state/mail
export MONO_REGISTRY_PATH=$stubs/registry
export FONTCONFIG_FILE=$stubs/fonts.conf
mkdir -p "$FE2_DRIVES/c/Windows" "$FE2_MAIL"

dotnet build "$root/src/FE2.vbproj" -nologo -v q -clp:ErrorsOnly
dotnet build "$stubs/StandIn/StandIn.vbproj" -nologo -v q -clp:ErrorsOnly
gcc -shared -fPIC -O2 -o "$state/winpath.so" "$stubs/winpath/winpath.c" -ldl
FE2_PRELOAD=$state/winpath.so
# The program reaches the vendor's servers through the stand-in; set after the builds, whose
# package restore goes to the registry itself.
export http_proxy=http://127.0.0.1:18080

# smtp.gmail.com is this machine, with a certificate that Mono trusts.
grep -q ' smtp.gmail.com' /etc/hosts || echo '127.0.0.1 smtp.gmail.com' >> /etc/hosts
if [ ! -f "$state/smtp.pfx" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=smtp.gmail.com \
    -addext subjectAltName=DNS:smtp.gmail.com -keyout "$state/smtp.key" -out "$state/smtp.pem" 2>/dev/null
  openssl pkcs12 -export -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -passout pass:fe2 \
    -inkey "$state/smtp.key" -in "$state/smtp.pem" -out "$state/smtp.pfx"
fi
# An earlier certificate of the same name (another checkout's) would shadow this one in Mono's stores.
rm -f ~/.config/.mono/new-certs/Trust/"$(openssl x509 -noout -subject_hash -in "$state/smtp.pem")".*
grep -l smtp.gmail.com ~/.config/.mono/certs/Trust/* 2>/dev/null | xargs -r rm -f || true
cert-sync --quiet --user "$state/smtp.pem"

if [ -z "${DISPLAY:-}" ]; then
  Xvfb :77 -screen 0 1280x1024x24 -noreset >/dev/null 2>&1 &
  export DISPLAY=:77
  for i in $(seq 50); do [ -e /tmp/.X11-unix/X77 ] && break; sleep 0.1; done
fi

# The printer: a PDF printer of cups-pdf, printing into ~/PDF.
pgrep -x cupsd >/dev/null || cupsd
lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpoptions -d PDF >/dev/null

pkill -f StandIn.exe || true
mono "$stubs/StandIn/bin/Debug/net48/StandIn.exe" 18080 "$FE2_WWW" "$FE2_MAIL" "$state/smtp.pfx" fe2 > "$state/standin.log" 2>&1 &
for i in $(seq 50); do grep -q 'stand-in:' "$state/standin.log" && break; sleep 0.2; done
