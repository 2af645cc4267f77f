#!/usr/bin/env python3
# Stand-in for the vendor site: a small HTTP server on this machine that answers the program's
# first-start notice (GET /files/post1.php?w=<user name>) and logs the name each notice carries.
# Usage: vendor_site.py [port] [log file]   (defaults: 8088, vendor-site.log)
import sys
from datetime import datetime
from http.server import BaseHTTPRequestHandler, HTTPServer
from urllib.parse import urlsplit, parse_qs

PORT = int(sys.argv[1]) if len(sys.argv) > 1 else 8088
LOG = sys.argv[2] if len(sys.argv) > 2 else "vendor-site.log"


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        url = urlsplit(self.path)
        if url.path != "/files/post1.php":
            self.send_error(404)
            return
        name = parse_qs(url.query).get("w", [""])[0].strip()
        with open(LOG, "a") as log:
            log.write(f"{datetime.now().isoformat(timespec='seconds')} new install: {name}\n")
        body = b"OK"
        self.send_response(200)
        self.send_header("Content-Type", "text/plain")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)


HTTPServer(("127.0.0.1", PORT), Handler).serve_forever()
