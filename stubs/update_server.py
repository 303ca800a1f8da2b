# A stand-in for the update web service (SOAP 1.1) that APUpdateRef.Service calls: CurrentFileList and FetchFiles, answered from a folder of update files.
"""Usage: python3 stubs/update_server.py FOLDER [PORT]  (binds 127.0.0.1, path /Service.asmx, port 8731 by default;
logs each call to stderr).

FOLDER holds the update files and manifest.txt, one line per file offered (# starts a comment):
    FileName  Destination  [BeginAction  EndAction]
Destination as the client reads it (APP\\PrimoPDF, SYS32, WIN); an action other than None needs administrator rights.
FileVersion is the file's own version resource (a PE file), else left out; CreationDate is the file's modification time.
"""
import base64
import datetime
import os
import re
import sys
import xml.etree.ElementTree as ET
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from xml.sax.saxutils import escape

NS = "http://www.synetix.com/"
SOAP = "http://schemas.xmlsoap.org/soap/envelope/"
FOLDER = sys.argv[1] if len(sys.argv) > 1 else "."
FIELDS = ("FileName", "FileVersion", "FileDestination", "FileByte", "BeginAction", "EndAction", "FileLocation", "CreationDate")


def file_version(path):
    """The FileVersion string of a PE file's version resource, as the client's FileVersionInfo reads it."""
    data = open(path, "rb").read()
    if not data.startswith(b"MZ"):
        return None
    at = data.find("FileVersion\0".encode("utf-16-le"))
    if at < 0:
        return None
    at += len("FileVersion\0") * 2
    at += (-at) % 4  # the value starts on a 32-bit boundary
    m = re.match(rb"((?:[^\0].|\0[^\0])*?)\0\0", data[at:at + 200], re.S)
    return m.group(1).decode("utf-16-le") if m else None


def offered():
    """The folder's files as FileObj dicts, from manifest.txt."""
    files = []
    manifest = os.path.join(FOLDER, "manifest.txt")
    for line in open(manifest) if os.path.exists(manifest) else []:
        parts = line.split("#")[0].split()
        if len(parts) < 2:
            continue
        path = os.path.join(FOLDER, parts[0])
        files.append({
            "FileName": parts[0], "FileVersion": file_version(path), "FileDestination": parts[1],
            "BeginAction": parts[2] if len(parts) > 2 else "None", "EndAction": parts[3] if len(parts) > 3 else "None",
            "CreationDate": datetime.datetime.fromtimestamp(os.path.getmtime(path)).isoformat(timespec="seconds")})
    return files


def file_objs(files):
    out = ""
    for f in files:
        out += "<FileObj>" + "".join("<%s>%s</%s>" % (k, escape(f[k]), k) for k in FIELDS if f.get(k) is not None) + "</FileObj>"
    return out


class Handler(BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"  # the client sends Expect: 100-continue and keeps the connection

    def log_message(self, fmt, *args):
        pass  # calls are logged by do_POST instead

    def answer(self, body, status=200):
        data = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s"><soap:Body>%s</soap:Body></soap:Envelope>'
                % (SOAP, body)).encode()
        self.send_response(status)
        self.send_header("Content-Type", "text/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_POST(self):
        raw = self.rfile.read(int(self.headers.get("Content-Length") or 0))
        action = (self.headers.get("SOAPAction") or "").strip('"')
        try:
            call = ET.fromstring(raw).find("{%s}Body" % SOAP)[0]
        except (ET.ParseError, IndexError, TypeError):
            call = None
        if self.path != "/Service.asmx" or call is None or action != NS + call.tag.split("}")[-1]:
            sys.stderr.write("update stand-in: refused %s %s SOAPAction=%r\n" % (self.command, self.path, action))
            return self.answer("<soap:Fault><faultcode>soap:Client</faultcode><faultstring>Unknown call %s</faultstring></soap:Fault>"
                               % escape(action), 500)
        arg = lambda name: call.findtext("{%s}%s" % (NS, name))
        if call.tag == "{%s}CurrentFileList" % NS:
            files = offered()
            sys.stderr.write("update stand-in: CurrentFileList ProductNumber=%s ProductVersion=%s MachineArch=%s -> %s\n" % (
                arg("ProductNumber"), arg("ProductVersion"), arg("MachineArch"),
                ", ".join("%s %s" % (f["FileName"], f["FileVersion"] or f["CreationDate"]) for f in files) or "no files"))
            url = "http://%s:%d/" % self.server.server_address
            self.answer('<CurrentFileListResponse xmlns="%s"><CurrentFileListResult>%d</CurrentFileListResult>%s<updateURL>%s</updateURL>'
                        '</CurrentFileListResponse>' % (NS, len(files), "<FileList>%s</FileList>" % file_objs(files) if files else "", url))
        elif call.tag == "{%s}FetchFiles" % NS:
            have = {f["FileName"]: f for f in offered()}
            needed, ok = [], True
            for obj in call.iter("{%s}FileObj" % NS):
                f = {k: obj.findtext("{%s}%s" % (NS, k)) for k in FIELDS}
                if f["FileName"] in have:
                    f = dict(f, **{k: v for k, v in have[f["FileName"]].items() if v is not None})
                    f["FileByte"] = base64.b64encode(open(os.path.join(FOLDER, f["FileName"]), "rb").read()).decode()
                else:
                    ok = False
                needed.append(f)
            sys.stderr.write("update stand-in: FetchFiles %s -> %s\n" % (", ".join(str(f["FileName"]) for f in needed), ok))
            self.answer('<FetchFilesResponse xmlns="%s"><FetchFilesResult>%s</FetchFilesResult><FilesNeeded>%s</FilesNeeded>'
                        '</FetchFilesResponse>' % (NS, str(ok).lower(), file_objs(needed)))
        else:
            self.answer("<soap:Fault><faultcode>soap:Client</faultcode><faultstring>Not offered here</faultstring></soap:Fault>", 500)


if __name__ == "__main__":
    port = int(sys.argv[2]) if len(sys.argv) > 2 else 8731
    sys.stderr.write("update stand-in: serving %s on http://127.0.0.1:%d/Service.asmx\n" % (os.path.abspath(FOLDER), port))
    ThreadingHTTPServer(("127.0.0.1", port), Handler).serve_forever()
