#!/usr/bin/env python3
"""Stand-in for a web shop's upload and request scripts (profile's web sink, DS_WEB), on 127.0.0.1.

- A multipart POST (solviLia's script upload) stores the file sent in the form field --field under
  <dir>/uploads/ and answers with the address of the stored file, as a shop script answers with the
  page to open; the profile's OK string is the start of that address (e.g. "http://127.0.0.1").
  Without that field it answers "ERROR: ...".
- Any other request (form, JSON or free request, an add-on's main/item parameters, a browser
  opening a page) is appended as one JSON line to <dir>/requests.jsonl and answered "OK".
- GET /uploads/<name> returns a stored file.

Usage: webshop.py [--port N] [--dir DIR] [--field NAME]
(or WEBSHOP_PORT, WEBSHOP_DIR, WEBSHOP_FIELD). Port 0 takes a free port; the first line printed
names the address.
"""
import argparse
import json
import os
from http.server import HTTPServer, BaseHTTPRequestHandler
from urllib.parse import urlsplit, parse_qs, unquote


def multipart_parts(body, content_type):
    """Yields (name, filename, data) of each part; lines end in CRLF as RFC 2046 says."""
    boundary = content_type.split("boundary=", 1)[1].strip().strip('"').encode()
    for chunk in (b"\r\n" + body).split(b"\r\n--" + boundary)[1:]:
        if chunk.startswith(b"--"):
            break
        head, sep, data = chunk.partition(b"\r\n\r\n")
        if not sep:
            continue
        disp = {}
        for line in head.decode("utf-8", "replace").split("\r\n"):
            if line.lower().startswith("content-disposition:"):
                for item in line.split(";")[1:]:
                    key, _, value = item.strip().partition("=")
                    disp[key] = value.strip('"')
        yield disp.get("name"), disp.get("filename"), data


class Handler(BaseHTTPRequestHandler):
    def answer(self, text, status=200, ctype="text/plain; charset=utf-8"):
        data = text if isinstance(text, bytes) else text.encode("utf-8")
        self.send_response(status)
        self.send_header("Content-Type", ctype)
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def record(self, body):
        url = urlsplit(self.path)
        ctype = self.headers.get("Content-Type", "")
        text = body.decode("utf-8", "replace")
        entry = {"method": self.command, "path": url.path, "query": parse_qs(url.query, keep_blank_values=True),
                 "content_type": ctype, "body": text}
        if "x-www-form-urlencoded" in ctype:
            entry["form"] = parse_qs(text, keep_blank_values=True)
        elif "json" in ctype:
            try:
                entry["json"] = json.loads(text)
            except ValueError:
                pass
        with open(os.path.join(self.server.folder, "requests.jsonl"), "a", encoding="utf-8") as f:
            f.write(json.dumps(entry) + "\n")
        self.answer("OK")

    def do_GET(self):
        path = unquote(urlsplit(self.path).path)
        if path.startswith("/uploads/"):
            name = os.path.join(self.server.folder, "uploads", os.path.basename(path))
            if os.path.isfile(name):
                with open(name, "rb") as f:
                    return self.answer(f.read(), ctype="application/octet-stream")
            return self.answer("not found", 404)
        self.record(b"")

    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length", 0)))
        ctype = self.headers.get("Content-Type", "")
        if not ctype.startswith("multipart/form-data"):
            return self.record(body)
        for name, filename, data in multipart_parts(body, ctype):
            if name == self.server.field and filename:
                filename = os.path.basename(filename.replace("\\", "/"))
                with open(os.path.join(self.server.folder, "uploads", filename), "wb") as f:
                    f.write(data)
                host, port = self.server.server_address[:2]
                return self.answer("http://%s:%d/uploads/%s" % (host, port, filename))
        self.answer("ERROR: no file in form field '%s'" % self.server.field)


def main():
    p = argparse.ArgumentParser()
    p.add_argument("--port", type=int, default=int(os.environ.get("WEBSHOP_PORT", "8080")))
    p.add_argument("--dir", default=os.environ.get("WEBSHOP_DIR", "webshop-data"))
    p.add_argument("--field", default=os.environ.get("WEBSHOP_FIELD", "file"))
    a = p.parse_args()
    os.makedirs(os.path.join(a.dir, "uploads"), exist_ok=True)
    server = HTTPServer(("127.0.0.1", a.port), Handler)
    server.folder, server.field = a.dir, a.field
    print("WebShop listening on http://127.0.0.1:%d/" % server.server_address[1], flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
