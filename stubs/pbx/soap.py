# Stand-in for the PBX's web services: the SOAP 1.1 envelope on both styles the client proxies use.
# rpc/encoded (XmlOxo, XmlPhone, XmlApp, XmlAdmin): the body's first element is the operation, its
# children the parameters, structures sent by reference (href/id) are followed. document/literal
# (SessionManager.asmx, IcsUda): the operation element holds the parameters; headers are read by
# their local name. Answers are written from plain values: dict = structure, Arr = array, None = nil.
# No namespace is written here: each answer uses the namespace the request came in.
import xml.etree.ElementTree as ET
from datetime import datetime, timezone
from xml.sax.saxutils import escape

ENV = "http://schemas.xmlsoap.org/soap/envelope/"
ENC = "http://schemas.xmlsoap.org/soap/encoding/"
XSI = "http://www.w3.org/2001/XMLSchema-instance"
XSD = "http://www.w3.org/2001/XMLSchema"


def local(tag):
    return tag.rsplit("}", 1)[-1]


def ns_of(tag):
    return tag[1:].split("}", 1)[0] if tag.startswith("{") else ""


class Node:
    """A request element, with href references resolved against the body's ids."""

    def __init__(self, elem, ids):
        while elem is not None and elem.get("href"):
            elem = ids.get(elem.get("href").lstrip("#"))
        self.elem, self.ids = elem, ids

    @property
    def name(self):
        return local(self.elem.tag)

    @property
    def ns(self):
        return ns_of(self.elem.tag)

    def nil(self):
        return self.elem is None or self.elem.get("{%s}nil" % XSI) in ("true", "1")

    def child(self, name):
        if self.elem is not None:
            for c in self.elem:
                if local(c.tag).lower() == name.lower():
                    return Node(c, self.ids)
        return Node(None, self.ids)

    def items(self, name=None):
        """The children (of the child `name`): the items of an array."""
        node = self.child(name) if name else self
        return [Node(c, self.ids) for c in node.elem] if node.elem is not None else []

    def text(self, name=None, default=""):
        node = self.child(name) if name else self
        if node.nil():
            return default
        return node.elem.text or ""

    def int(self, name=None, default=0):
        t = self.text(name, None)
        try:
            return int(t)
        except (TypeError, ValueError):
            return default

    def bool(self, name=None, default=False):
        t = self.text(name, None)
        return default if t in (None, "") else t.strip().lower() in ("true", "1")

    def has(self, name):
        return self.child(name).elem is not None

    def value(self, schema=None):
        """The element as a plain value: a dict of its children (by `schema`: name -> kind), else text."""
        if self.nil():
            return None
        if schema is None:
            return self.text()
        out = {}
        for fname, kind in schema:
            c = self.child(fname)
            if c.elem is None or c.nil():
                continue
            if isinstance(kind, list):
                out[fname] = c.value(kind)
            elif isinstance(kind, tuple):
                out[fname] = [i.value(kind[1]) for i in c.items()]
            elif kind == "[string":
                out[fname] = [i.text() for i in c.items()]
            elif kind in ("l", "i"):
                out[fname] = c.int()
            elif kind == "b":
                out[fname] = c.bool()
            else:
                out[fname] = c.text()
        return out


class Request:
    def __init__(self, body_bytes):
        root = ET.fromstring(body_bytes)
        self.header = root.find("{%s}Header" % ENV)
        body = root.find("{%s}Body" % ENV)
        ids = {e.get("id"): e for e in body.iter() if e.get("id")}
        self.op = Node(body[0], ids)

    def header_value(self, name):
        if self.header is not None:
            for e in self.header.iter():
                if local(e.tag) == name:
                    return e.text or ""
        return ""


class Arr:
    """An array in an answer: its item type's name (for soapenc:arrayType / literal items) and items."""

    def __init__(self, item_type, items, type_ns=None):
        self.item_type, self.items, self.type_ns = item_type, list(items), type_ns


def fmt(v):
    if isinstance(v, bool):
        return "true" if v else "false"
    if isinstance(v, datetime):
        return v.astimezone(timezone.utc).strftime("%Y-%m-%dT%H:%M:%S.%fZ")
    return escape(str(v))


def encoded(name, v, types_ns, out):
    """One rpc/encoded element; arrays carry soapenc:arrayType in the service's type namespace."""
    if v is None:
        out.append('<%s xsi:nil="true"/>' % name)
    elif isinstance(v, Arr):
        if v.item_type == "string":
            at = "xsd:string"
        else:
            at = "t:%s" % v.item_type
        out.append('<%s xsi:type="soapenc:Array" soapenc:arrayType="%s[%d]" xmlns:t="%s">'
                   % (name, at, len(v.items), escape(v.type_ns or types_ns)))
        for i in v.items:
            encoded("item", i, types_ns, out)
        out.append("</%s>" % name)
    elif isinstance(v, dict):
        out.append("<%s>" % name)
        for k, x in v.items():
            encoded(k, x, types_ns, out)
        out.append("</%s>" % name)
    else:
        out.append("<%s>%s</%s>" % (name, fmt(v), name))


def literal(name, v, out, ns=None):
    """One document/literal element (declaring `ns` when given); array items are named after their type."""
    if v is None:
        return
    tag = '%s xmlns="%s"' % (name, escape(ns)) if ns else name
    if isinstance(v, Arr):
        out.append("<%s>" % tag)
        for i in v.items:
            literal(v.item_type, i, out)
        out.append("</%s>" % name)
    elif isinstance(v, dict):
        out.append("<%s>" % tag)
        for k, x in v.items():
            literal(k, x, out)
        out.append("</%s>" % name)
    else:
        out.append("<%s>%s</%s>" % (tag, fmt(v), name))


HEAD = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s" xmlns:soapenc="%s" '
        'xmlns:xsi="%s" xmlns:xsd="%s">' % (ENV, ENC, XSI, XSD))


def rpc_envelope(op, method_ns, types_ns, parts):
    """`parts`: (name, value) of the answer, e.g. [("result", {...})]."""
    out = [HEAD, '<soap:Body soap:encodingStyle="%s"><m:%sResponse xmlns:m="%s">' % (ENC, op, escape(method_ns))]
    for name, v in parts:
        encoded(name, v, types_ns, out)
    out.append("</m:%sResponse></soap:Body></soap:Envelope>" % op)
    return "".join(out)


def literal_envelope(op, ns, parts):
    out = [HEAD, '<soap:Body><%sResponse xmlns="%s">' % (op, escape(ns))]
    for name, v in parts:
        literal(name, v, out)
    out.append("</%sResponse></soap:Body></soap:Envelope>" % op)
    return "".join(out)


def bare_envelope(ns, parts):
    """document/literal, bare parameters: each part is a whole body element."""
    out = [HEAD, "<soap:Body>"]
    for name, v in parts:
        literal(name, v, out, ns)
    out.append("</soap:Body></soap:Envelope>")
    return "".join(out)


def fault(code, text):
    return (HEAD + "<soap:Body><soap:Fault><faultcode>soap:%s</faultcode><faultstring>%s</faultstring>"
            "</soap:Fault></soap:Body></soap:Envelope>" % (code, escape(text)))
