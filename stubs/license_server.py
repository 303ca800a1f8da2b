# Stand-in for the licence service (REST) that 003's RestClientHelper calls: sign-in gives a token, every licence answer refuses.
"""Usage: python3 stubs/license_server.py PORT  (binds 127.0.0.1; logs each request to stderr)."""
import hashlib
import json
import re
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer

issued = set()  # tokens given out by sign-in
LICENSE = re.compile(r"^/api/LicenseValidator/(PermissaoUso|LiberarMaquina|ObterQLM)/Familia/([^/]+)(?:/Produto/([^/]+))?$")


class Handler(BaseHTTPRequestHandler):
    def log_message(self, fmt, *args):
        pass  # requests are logged by log() instead

    def log(self, note=""):
        sys.stderr.write("licence stand-in: %s %s api-version=%s Authorization=%r %s\n" % (
            self.command, self.path, self.headers.get("api-version"), self.headers.get("Authorization"), note))

    def body(self):
        raw = self.rfile.read(int(self.headers.get("Content-Length") or 0))
        return json.loads(raw) if raw.strip() else {}

    def answer(self, value, status=200):
        data = json.dumps(value).encode()
        self.send_response(status)
        self.send_header("Content-Type", "application/json")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def signed_in(self):
        return (self.headers.get("Authorization") or "").startswith("Bearer ") and \
            self.headers["Authorization"][len("Bearer "):] in issued

    def do_POST(self):
        body = self.body()
        if self.path == "/api/Auth/unidade":
            cnpj, key = body.get("Cnpj") or "", body.get("ChaveAcesso") or ""
            if cnpj and key:
                token = hashlib.sha256((cnpj + ":" + key).encode()).hexdigest()[:32]
                issued.add(token)
                self.log("-> token %s for CNPJ %s" % (token, cnpj))
                return self.answer({"Status": "Authorized", "User": cnpj, "Token": token})
            self.log("-> no token (CNPJ or access key empty)")
            return self.answer({"Status": "Unauthorized", "User": cnpj, "Token": None})
        m = LICENSE.match(self.path)
        if not m or m.group(1) != "PermissaoUso":
            return self.not_found()
        _, familia, produto = m.groups()
        if not self.signed_in():
            why = "no token: sign in first"
        else:
            why = "no licence for family %s%s with key %r" % (
                familia, " product %s" % produto if produto else "", body.get("keyLicense"))
        self.log("-> refused: " + why)
        self.answer({"Success": False, "DataValidade": "0001-01-01T00:00:00", "Descricao": why,
                     "NumeroAcessosSimultaneos": 0, "OfflineDays": 0, "EmergencyDays": 0})

    def do_DELETE(self):
        m = LICENSE.match(self.path)
        if not m or m.group(1) != "LiberarMaquina":
            return self.not_found()
        self.log("-> false (nothing to release)")
        self.answer(False)

    def do_GET(self):
        m = LICENSE.match(self.path)
        if not m or m.group(1) != "ObterQLM":
            return self.not_found()
        _, familia, produto = m.groups()
        self.log("-> refused")
        self.answer({"Success": False, "Familia": familia, "Produto": produto, "QLM": 0,
                     "Message": "no licence held" if self.signed_in() else "no token: sign in first"})

    def not_found(self):
        self.log("-> 404")
        self.answer({"Message": "no such resource"}, 404)


if __name__ == "__main__":
    HTTPServer(("127.0.0.1", int(sys.argv[1])), Handler).serve_forever()
