#!/usr/bin/env python3
"""Stand-in for the update and registration web service that 009_OnlineUpdate and
016_Registration call (AppUpdater.UpdateServices): a SOAP 1.1 endpoint on loopback with the
operations CheckForUpdate, DownloadCompleted and RegisterUser, each taking and returning an XML
document as text, and the packages it offers under /files/.

    python3 updateservices.py --data DATA.json [--port N] [--log FILE]

The data file (JSON, read at each request) says what is offered:
    {"version": "2.0.0.0", "package": "setup.msi", "info": "http://..."}
"package" is a file beside the data file; "info" (optional) is sent as InfoPath. With "error"
set, the check answers UPDATE_ERROR with that code. The check answers UPDATE_NEW_VERSION when
"version" is newer than the Version the client sends, else UPDATE_ISUPTODATE. Every request
received is logged, one JSON line each, to --log (and standard output).
"""
import argparse
import base64
import hashlib
import json
import os
import sys
import xml.etree.ElementTree as ET
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from xml.sax.saxutils import escape

SOAP = "http://schemas.xmlsoap.org/soap/envelope/"
NS = "urn:OnlineUpdate"
REQUIRED = ("GUID", "CompanyName", "CompanyAddress", "CompanyZipCode", "CompanyCity",
            "CompanyCountry", "CompanyPhone")


def version_tuple(text):
    return tuple(int(part) for part in text.split("."))


def reply(name, **fields):
    out = ET.Element(name, version="1.0")
    for key, value in fields.items():
        ET.SubElement(out, key).text = value
    return ET.tostring(out, encoding="unicode")


class Handler(BaseHTTPRequestHandler):
    def data(self):
        with open(self.server.data_file) as f:
            return json.load(f)

    def package(self, data):
        return os.path.join(os.path.dirname(os.path.abspath(self.server.data_file)), data["package"])

    def log(self, entry):
        line = json.dumps(entry)
        print(line, flush=True)
        if self.server.log_file:
            with open(self.server.log_file, "a") as f:
                f.write(line + "\n")

    def send(self, status, body, content_type="text/xml; charset=utf-8"):
        self.send_response(status)
        self.send_header("Content-Type", content_type)
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        if self.command != "HEAD":
            self.wfile.write(body)

    def do_GET(self):
        data = self.data()
        name = os.path.basename(data["package"])
        if self.path != "/files/" + name:
            self.send(404, b"not found", "text/plain")
            return
        with open(self.package(data), "rb") as f:
            self.send(200, f.read(), "application/octet-stream")

    do_HEAD = do_GET

    def do_POST(self):
        envelope = ET.fromstring(self.rfile.read(int(self.headers["Content-Length"])))
        operation = envelope.find("{%s}Body" % SOAP)[0]
        name = operation.tag.split("}")[-1]
        request = ET.fromstring(operation.findtext("{%s}request" % NS))
        handler = getattr(self, "op_" + name, None)
        if handler is None:
            fault = ('<soap:Envelope xmlns:soap="%s"><soap:Body><soap:Fault><faultcode>soap:Client</faultcode>'
                     '<faultstring>unknown operation %s</faultstring></soap:Fault></soap:Body></soap:Envelope>'
                     % (SOAP, escape(name)))
            self.send(500, fault.encode())
            return
        result = handler(request)
        body = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s"><soap:Body>'
                '<%sResponse xmlns="%s"><%sResult>%s</%sResult></%sResponse></soap:Body></soap:Envelope>'
                % (SOAP, name, NS, name, escape(result), name, name))
        self.send(200, body.encode())

    def op_CheckForUpdate(self, request):
        application = request.find("Application")
        installed = application.get("Version")
        self.log({"op": "CheckForUpdate", "Product": application.get("Product"), "Version": installed})
        data = self.data()
        info = data.get("info", "")
        if data.get("error"):
            return reply("CheckForUpdate_Out", Result="UPDATE_ERROR", Error=data["error"])
        if version_tuple(data["version"]) <= version_tuple(installed):
            return reply("CheckForUpdate_Out", Result="UPDATE_ISUPTODATE", InfoPath=info)
        with open(self.package(data), "rb") as f:
            md5 = base64.b64encode(hashlib.md5(f.read()).digest()).decode()
        name = os.path.basename(data["package"])
        return reply("CheckForUpdate_Out", Result="UPDATE_NEW_VERSION", AvailableVersion=data["version"],
                     FileName=name, UpdatePath="http://%s/files/%s" % (self.headers["Host"], name),
                     MD5Key=md5, InfoPath=info)

    def op_DownloadCompleted(self, request):
        self.log({"op": "DownloadCompleted", "UpdatePath": request.findtext("UpdatePath")})
        return reply("DownloadCompleted_Out", Result="DOWNLOAD_COMPLETE_OK")

    def op_RegisterUser(self, request):
        fields = {child.tag: child.text or "" for child in request if child.tag != "Application"}
        fields["Product"] = request.find("Application").get("Product")
        self.log(dict(op="RegisterUser", **fields))
        missing = [name for name in REQUIRED if not fields.get(name)]
        if missing:
            return reply("RegisterUser_Out", Result="REGISTER_USER_ERROR", Error="MISSING " + " ".join(missing))
        return reply("RegisterUser_Out", Result="REGISTER_USER_OK")

    def log_message(self, format, *args):
        pass


def main():
    parser = argparse.ArgumentParser()
    parser.add_argument("--data", required=True)
    parser.add_argument("--port", type=int, default=0)
    parser.add_argument("--log")
    args = parser.parse_args()
    server = ThreadingHTTPServer(("127.0.0.1", args.port), Handler)
    server.data_file = args.data
    server.log_file = args.log
    print("listening on http://127.0.0.1:%d/" % server.server_address[1], flush=True)
    server.serve_forever()


if __name__ == "__main__":
    sys.exit(main())
