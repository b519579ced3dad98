#!/usr/bin/python3
"""Stand-in for the media host that MediaSync syncs from: an FTP server on 127.0.0.1 serving
ROOT (which holds public_html/Music/...) to the user and password that Form1 sends, and an HTTP
proxy side that answers any GET with 200, for Form1's internet connection check.

Usage: /usr/bin/python3 stubs/ftp_server.py ROOT [FTP_PORT=2121] [HTTP_PORT=8021]
Needs Debian's python3-pyftpdlib."""
import sys
import threading
from http.server import BaseHTTPRequestHandler, HTTPServer

from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer


class Handler(FTPHandler):
    def ftp_SIZE(self, path):
        # Mono asks SIZE before TYPE I; answer it in ASCII mode too, as common servers do.
        mode, self._current_type = self._current_type, "i"
        try:
            return super().ftp_SIZE(path)
        finally:
            self._current_type = mode


class Online(BaseHTTPRequestHandler):
    def do_GET(self):
        self.send_response(200)
        self.send_header("Content-Length", "2")
        self.end_headers()
        self.wfile.write(b"ok")


def main():
    root = sys.argv[1]
    ftp_port = int(sys.argv[2]) if len(sys.argv) > 2 else 2121
    http_port = int(sys.argv[3]) if len(sys.argv) > 3 else 8021
    http = HTTPServer(("127.0.0.1", http_port), Online)
    threading.Thread(target=http.serve_forever, daemon=True).start()
    authorizer = DummyAuthorizer()
    authorizer.add_user("<FTP_USER>", "<FTP_PASSWORD>", root, perm="elr")
    Handler.authorizer = authorizer
    FTPServer(("127.0.0.1", ftp_port), Handler).serve_forever()


if __name__ == "__main__":
    main()
