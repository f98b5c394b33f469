#!/usr/bin/env python3
# Stand-in for the vendor's web site (www.vendor.example), which cannot be reached from here.
# Serves the files under stubs/site/ at the request's path, whatever the host name: the program
# reaches it as its HTTP proxy (http_proxy), so the request line holds the full URL.
# Usage: python3 stubs/site_server.py PORT
import http.server
import os
import sys
import urllib.parse

SITE = os.path.join(os.path.dirname(os.path.abspath(__file__)), 'site')


class Handler(http.server.SimpleHTTPRequestHandler):
    def __init__(self, *args, **kwargs):
        super().__init__(*args, directory=SITE, **kwargs)

    def translate_path(self, path):
        return super().translate_path(urllib.parse.urlsplit(path).path)


http.server.ThreadingHTTPServer(('127.0.0.1', int(sys.argv[1])), Handler).serve_forever()
