# Stand-in for the PBX: the event stream of XmlApp. startSubscribeApp opens a stream: the HTTP answer
# stays open (chunked) and carries one SOAP envelope per event, first the startSubscribeAppResponse
# with the stream's subscribeId, then each event that the services push to it, and an e_ping when
# nothing was sent for PING seconds (the client gives up after 120 s of silence). Sessions are bound
# to a stream by the services' subscribe operation. Each event is written in document/literal form
# under a "tns" prefix, the member elements unqualified as the client's event parser reads them.
import itertools
import queue

from soap import ENV, literal

PING = 30
_ids = itertools.count(1)
STREAMS = {}          # subscribeId -> Stream


class Stream:
    def __init__(self, base):
        self.id = next(_ids)
        self.base = base          # the services' namespace root, from the request's namespace
        self.queue = queue.Queue()
        STREAMS[self.id] = self

    def push(self, service, op, payload):
        """An event `op` of `service` ("phone", "messaging", ...): payload = [(name, value)]."""
        self.queue.put((service, op, payload))

    def close(self):
        STREAMS.pop(self.id, None)
        self.queue.put(None)

    def envelope(self, service, op, payload):
        out = ['<soap:Envelope xmlns:soap="%s"><soap:Body><tns:%s xmlns:tns="%s/%s">' % (ENV, op, self.base, service)]
        for name, v in payload:
            literal(name, v, out)
        out.append("</tns:%s></soap:Body></soap:Envelope>" % op)
        return "".join(out)

    def stream(self, http):
        http.close_connection = True
        http.send_response(200)
        http.send_header("Content-Type", "text/xml; charset=utf-8")
        http.send_header("Transfer-Encoding", "chunked")
        http.end_headers()
        first = ("app", "startSubscribeAppResponse",
                 [("result", {"status": {"code": 0, "label": "OK"}, "subscribeId": self.id})])
        item = first
        try:
            while item is not None:
                data = self.envelope(*item).encode("utf-8")
                http.wfile.write(b"%x\r\n%s\r\n" % (len(data), data))
                http.wfile.flush()
                try:
                    item = self.queue.get(timeout=PING)
                except queue.Empty:
                    item = ("app", "e_ping", [])
            http.wfile.write(b"0\r\n\r\n")
        except OSError:
            pass
        finally:
            STREAMS.pop(self.id, None)


def push(subscribe_id, service, op, payload):
    s = STREAMS.get(subscribe_id)
    if s is not None:
        s.push(service, op, payload)
