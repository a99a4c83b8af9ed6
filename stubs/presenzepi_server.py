#!/usr/bin/env python3
"""Stand-in for the "Presenze PI" clock device, for local runs and tests; not the real device.

It keeps the device's badge list in one text file (records "code;name;;badge*") and serves it over
HTTP as RiPre expects:
  GET  /elencobadge   answers "Elenco81=" followed by the records in the file
  POST /elencobadge   (form field Elenco81) replaces the records in the file with the ones sent
Edit the file by hand to change the device's data (for example a badge) between an upload and a
download.

usage: python3 stubs/presenzepi_server.py [--port 8082] [--file presenzepi.txt]
"""
import argparse
import os
import urllib.parse
from http.server import BaseHTTPRequestHandler, HTTPServer

PREFISSO = "Elenco81="


def main():
    parser = argparse.ArgumentParser(description=__doc__.splitlines()[0])
    parser.add_argument("--port", type=int, default=8082)
    parser.add_argument("--file", default="presenzepi.txt")
    args = parser.parse_args()

    class Dispositivo(BaseHTTPRequestHandler):
        def do_GET(self):
            if self.path != "/elencobadge":
                self.send_error(404)
                return
            elenco = ""
            if os.path.exists(args.file):
                with open(args.file, encoding="utf-8") as f:
                    elenco = f.read()
            self.rispondi(PREFISSO + elenco)

        def do_POST(self):
            if self.path != "/elencobadge":
                self.send_error(404)
                return
            corpo = self.rfile.read(int(self.headers.get("Content-Length", 0))).decode("utf-8")
            elenco = urllib.parse.parse_qs(corpo, keep_blank_values=True).get("Elenco81", [""])[0]
            with open(args.file, "w", encoding="utf-8") as f:
                f.write(elenco)
            self.rispondi("OK")

        def rispondi(self, testo):
            dati = testo.encode("utf-8")
            self.send_response(200)
            self.send_header("Content-Type", "text/plain; charset=utf-8")
            self.send_header("Content-Length", str(len(dati)))
            self.end_headers()
            self.wfile.write(dati)

    HTTPServer(("127.0.0.1", args.port), Dispositivo).serve_forever()


if __name__ == "__main__":
    main()
