#!/usr/bin/env python3
"""Stand-in for the maker's update web site, on loopback. AD Info reaches it as the HTTP proxy set in
Tools -> Options: it answers the latest-version file with the version given on its command line, and
the installer with a small zip file naming that version.
    python3 server.py PORT VERSION"""
import http.server
import io
import sys
import zipfile

PORT, VERSION = int(sys.argv[1]), sys.argv[2]


class Handler(http.server.BaseHTTPRequestHandler):
    def do_GET(self):
        if self.path.endswith('/LatestVersion.txt'):
            body = VERSION.encode()
        elif self.path.endswith('/ADInfoInstaller.zip'):
            buffer = io.BytesIO()
            with zipfile.ZipFile(buffer, 'w') as installer:
                installer.writestr('README.txt', 'AD Info ' + VERSION)
            body = buffer.getvalue()
        else:
            self.send_error(404)
            return
        self.send_response(200)
        self.send_header('Content-Length', str(len(body)))
        self.end_headers()
        self.wfile.write(body)


http.server.HTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
