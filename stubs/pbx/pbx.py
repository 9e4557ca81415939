#!/usr/bin/env python3
# Stand-in for the PBX and its web services, for the central services (JalteVio, GallaRen) and the
# parts that later drive it. One process serves every site of the data file, each at its own
# address and port, and also on port 80 of that address, where the client looks for the management
# SessionManager.asmx. A request goes to the service named by the last part of its path, then to
# the operation named by the SOAP body's first element (the SOAPAction is not unique). Each service
# is one module with one handler table; a site that speaks API version 1 answers only the
# operations that version had, anything else gets an HTML error page, as an old server would.
#     python3 pbx.py --port N --data FILE [--host ADDRESS]
import argparse
import os
import sys
import threading
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

sys.path.insert(0, os.path.dirname(os.path.abspath(__file__)))
import soap  # noqa: E402
from state import State  # noqa: E402
import oxo, phone, app, admin, mgtsrv, uda, messaging, supervision  # noqa: E402,E401

SERVICES = {}
for module in (oxo, phone, app, admin, mgtsrv, uda, messaging, supervision):
    SERVICES[module.PATH.lower()] = module


class Context:
    def __init__(self, state, site, request, http):
        self.state, self.site, self.request, self.http = state, site, request, http


class Handler(BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"

    def log_message(self, fmt, *args):
        if self.server.verbose:
            sys.stderr.write("%s %s\n" % (self.server.site.guid, fmt % args))

    def send(self, code, body, ctype="text/xml; charset=utf-8"):
        data = body.encode("utf-8")
        self.send_response(code)
        self.send_header("Content-Type", ctype)
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def html_error(self, code, text):
        self.send(code, "<html><body><h1>%d</h1><p>%s</p></body></html>" % (code, text), "text/html")

    def do_GET(self):
        self.html_error(404, "SOAP services answer POST only")

    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length") or 0))
        service = SERVICES.get(self.path.rstrip("/").rsplit("/", 1)[-1].lower())
        if service is None:
            return self.html_error(404, "no service at " + self.path)
        try:
            request = soap.Request(body)
        except Exception as e:  # not a SOAP envelope
            return self.send(500, soap.fault("Client", "unreadable request: %s" % e))
        state, site, op = self.server.state, self.server.site, request.op
        fn = service.HANDLERS.get(op.name)
        if fn is None or (site.v1 and op.name not in getattr(service, "V1", service.HANDLERS)):
            return self.html_error(500, "%s: no operation %s (API %s)" % (self.path, op.name, site.api))
        ctx = Context(state, site, request, self)
        try:
            with state.lock:
                parts = fn(ctx, op)
        except Exception as e:
            return self.send(500, soap.fault("Server", "%s: %s" % (op.name, e)))
        if hasattr(parts, "stream"):   # an answer kept open (event streams)
            return parts.stream(self)
        if service.STYLE == "rpc":
            text = soap.rpc_envelope(op.name, op.ns, service.types_ns(op.ns, site), parts)
        elif service.STYLE == "unqualified":
            text = service.envelope(op.name, op.ns, parts)
        elif service.STYLE == "bare":
            text = soap.bare_envelope(op.ns, parts)
        else:
            text = soap.literal_envelope(op.name, op.ns, parts)
        self.send(200, text)


def serve(state, site, address, port, verbose, required):
    try:
        server = ThreadingHTTPServer((address, port), Handler)
    except OSError as e:
        if required:
            raise
        sys.stderr.write("pbx: %s not served on %s:%d (%s)\n" % (site.name, address, port, e))
        return None
    server.daemon_threads = True
    server.state, server.site, server.verbose = state, site, verbose
    threading.Thread(target=server.serve_forever, daemon=True).start()
    return server


def main():
    p = argparse.ArgumentParser(description="PBX stand-in")
    p.add_argument("--data", required=True, help="data file (JSON)")
    p.add_argument("--port", type=int, help="port of the first site (default: the data file's)")
    p.add_argument("--host", help="address of the first site (default: the data file's)")
    p.add_argument("--verbose", action="store_true", help="log each request to stderr")
    a = p.parse_args()
    state = State(a.data, a.host, a.port)
    for i, site in enumerate(state.sites):
        serve(state, site, site.address, site.port, a.verbose, required=(i == 0))
        if site.port != 80:
            serve(state, site, site.address, 80, a.verbose, required=False)
        print("pbx: %s (%s, API %s) on %s:%d" % (site.name, site.guid, site.api, site.address, site.port), flush=True)
    print("pbx: ready", flush=True)
    try:
        threading.Event().wait()
    except KeyboardInterrupt:
        pass


if __name__ == "__main__":
    main()
