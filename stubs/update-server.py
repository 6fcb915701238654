#!/usr/bin/env python3
"""Stand-in for the maker's update page, which can't be had here.

The program asks for its update page through the proxy that http_proxy names; this server
answers every request with a page carrying the version number given on the command line.
    python3 stubs/update-server.py [PORT] [VERSION]     (default: 8079 1.0.0)
"""
import http.server
import sys

PORT = int(sys.argv[1]) if len(sys.argv) > 1 else 8079
VERSION = sys.argv[2] if len(sys.argv) > 2 else "1.0.0"


class Page(http.server.BaseHTTPRequestHandler):
    def do_GET(self):
        body = f"<html><body><p>最新バージョン {VERSION}</p></body></html>".encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "text/html; charset=utf-8")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)


http.server.HTTPServer(("127.0.0.1", PORT), Page).serve_forever()
