#!/usr/bin/env bash
# Builds the site, lays it out and serves it on 127.0.0.1:$PORT (8080 by default) with
# mono-fastcgi-server4 behind nginx, until Ctrl-C. MAILSERVER_DIR names the mail server
# stand-in's folder (stubs/sample by default); SITE_DIR where the site is laid out; NO_BUILD=1
# skips the build.
set -euo pipefail
repo=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-8080}
site=${SITE_DIR:-$repo/.site}
mailserver=$(realpath "${MAILSERVER_DIR:-$repo/stubs/sample}")
export MONO_IOMAP=all

[ -n "${NO_BUILD:-}" ] || dotnet build "$repo/src/App.vbproj" -nologo -v q
rm -rf "$site" && mkdir -p "$site/run" && cp -r "$repo/site/." "$site/"
cp "$repo/src/bin/Debug/net48/App.dll" "$site/bin/"
mkdir -p "$site/Mondo/Scripts"
cp /usr/share/javascript/jquery/jquery.min.js "$repo/stubs/WebMail.js" "$repo/stubs/FacebookSDK.js" "$site/Mondo/Scripts/"
sed -i "s#key=\"MailServerFolder\" value=\"[^\"]*\"#key=\"MailServerFolder\" value=\"$mailserver\"#" "$site/web.config"

cat > "$site/run/nginx.conf" <<CONF
daemon off;
user root;
worker_processes 1;
pid $site/run/nginx.pid;
error_log $site/run/nginx-error.log;
events { worker_connections 64; }
http {
    access_log off;
    client_body_temp_path $site/run;
    fastcgi_temp_path $site/run;
    proxy_temp_path $site/run;
    server {
        listen 127.0.0.1:$port;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME $site\$fastcgi_script_name;
            fastcgi_pass unix:$site/run/fastcgi.sock;
        }
    }
}
CONF

trap 'kill $(jobs -p) 2>/dev/null; wait' INT TERM EXIT
fastcgi-mono-server4 /applications=/:"$site" /socket=unix:"$site/run/fastcgi.sock" /printlog=False &
nginx -c "$site/run/nginx.conf" &
echo "Serving on http://127.0.0.1:$port/SignIn.ashx?user=USER&postoffice=POSTOFFICE"
wait
