# Starts the stand-ins that autotyper needs on this machine, each unless it runs already (README.md).
# Source it (". stubs/start.sh"), so that DISPLAY stays set where it starts a desktop.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)

# The Windows desktop: where there is no display, Xvfb with the openbox window manager and a
# system tray (trayer).
if [ -z "$DISPLAY" ]; then
    export DISPLAY=:99
    xdotool getdisplaygeometry >/dev/null 2>&1 || {
        rm -f /tmp/.X99-lock /tmp/.X11-unix/X99
        Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 2
    }
    pgrep -x openbox >/dev/null || { openbox >/dev/null 2>&1 & sleep 1; }
    pgrep -x trayer >/dev/null || { trayer --edge top --align right --widthtype request --height 24 >/dev/null 2>&1 & sleep 1; }
fi

# The vendor site, which takes the first-start notice (My.Settings.vendor_site).
pgrep -f vendor_site.py >/dev/null || { python3 "$stubs/vendor_site.py" 8088 /tmp/autotyper-vendor-site.log >/dev/null 2>&1 & sleep 1; }

# The licence server (My.Settings.licence_server): MariaDB with licence_server.sql.
mysqladmin ping >/dev/null 2>&1 || service mariadb start >/dev/null
mysql < "$stubs/licence_server.sql"
