#!/usr/bin/env python3
"""Stand-in for the producer's licence server: it refuses every licence request (HTTP 403), so
the program always runs as a demo. Listens on 127.0.0.1, port from --port (default 8766)."""
import argparse, http.server


class Odmowa(http.server.BaseHTTPRequestHandler):
    def do_GET(self):
        body = 'BRAK LICENCJI'.encode()
        self.send_response(403)
        self.send_header('Content-Type', 'text/plain; charset=utf-8')
        self.send_header('Content-Length', str(len(body)))
        self.end_headers()
        self.wfile.write(body)


if __name__ == '__main__':
    p = argparse.ArgumentParser(description=__doc__.splitlines()[0])
    p.add_argument('--port', type=int, default=8766)
    http.server.ThreadingHTTPServer(('127.0.0.1', p.parse_args().port), Odmowa).serve_forever()
