# Stand-in for the PBX: the XmlSupervision service (document/literal, the parameters and members
# unqualified) - other users' phones watched by a session: supervise, unsupervise and synchronize
# (polling: synchronize answers the states changed since the last call), subscribe and unsubscribe
# (the states pushed as e_Supervisions events on a stream of XmlApp, a user renumbered or renamed as
# e_Devices), snapshot (every watched state). A device's state is read from the calls the site holds
# (calls.py) and the user's forward, do-not-disturb and nomadic state; changed() is called by calls.py,
# phone.py and oxo.py on each change, profile_changed() by oxo.py.
# Also XmlApp's loginFromApp and logout: an application's session on behalf of one of the site's
# lines, which a remote site's supervision opens.
from xml.sax.saxutils import escape

import calls
import events
import soap
from soap import HEAD, Arr, literal
from state import OK, BAD_PARAMETER, BAD_SESSION, status

PATH = "XmlSupervision"
STYLE = "unqualified"
UNKNOWN_LINE = 5       # loginFromApp: no line of the site has that number
KINDS = ("user", "app")
ANSWERED = ("active", "held", "conferenced")


def envelope(op, ns, parts):
    """The answer element in the request's namespace under a prefix, its parts unqualified."""
    out = [HEAD, '<soap:Body><tns:%sResponse xmlns:tns="%s">' % (op, escape(ns))]
    for name, v in parts:
        literal(name, v, out)
    out.append("</tns:%sResponse></soap:Body></soap:Envelope>" % op)
    return "".join(out)


def record(site, u):
    """The Supervision of the user's device: its current call, static state and nomadic mode. An
    optional flag (do-not-disturb, out of service) is sent only when set, as the client reads its
    presence; no dynamic state means no call."""
    rec = {"number": u.get("number", "")}
    leg = calls.current(site, u["login"])
    if leg is not None:
        kind = {"answered": True} if leg.state in ANSWERED else {}
        kind.update(external=leg.origin in (6, 10), incoming=leg.origin in (5, 6))
        rec["dynamicState"] = {"callState": leg.state, "callType": kind}
    static, f = {}, u.get("forward") or {}
    if u.get("associate"):
        static["associate"] = u["associate"]
    if u.get("dnd"):
        static["doNotDisturbActivated"] = True
    if u.get("outOfService"):
        static["outOfServiceLogic"] = True
    if f.get("type", "NO_FORWARD") != "NO_FORWARD" and not u.get("dnd"):
        fwd = {"type": f["type"], "targetType": f.get("targetType") or ("NUMBER" if f.get("targetNumber") else "NONE")}
        if f["type"] == "ON_NO_ANSWER":
            fwd["duration"] = int(f.get("duration") or 0)
        fwd["targetNumber"] = f.get("targetNumber", "")
        static["forwardState"] = fwd
    if static:
        rec["staticState"] = static
    nomad = u.get("nomad") or {}
    if nomad.get("mode", "local") != "local":
        rec["nomadMode"] = "CONNECTED"
        rec["Ext1"] = nomad.get("homeNumber", "")
    return rec


def watched(site, s):
    """The users whose devices the session watches."""
    numbers = s.get("supervised") or set()
    return [u for u in site.users if u.get("number") in numbers]


def records(site, users):
    return Arr("Supervisions", [record(site, u) for u in users])


def changed(state, site, login):
    """The device of `login` changed: pushed to the sessions subscribed, kept for those polling."""
    u = site.user(login)
    number = (u or {}).get("number")
    for sid, s in list(state.sessions.items()):
        if s["site"] is not site or number not in (s.get("supervised") or ()):
            continue
        if s.get("supervisionStream") in events.STREAMS:
            events.push(s["supervisionStream"], "supervision", "e_SupervisionsResponse",
                        [("e_Supervisions", records(site, [u]))])
        else:
            s.setdefault("changed", set()).add(number)


def devices_changed(state, site, changes):
    """Devices of the site added, modified or deleted, [(number, status)]: pushed as e_Devices to the
    sessions subscribed, kept for the next synchronize of those polling that ask for devices."""
    for sid, s in list(state.sessions.items()):
        if s["site"] is not site or s.get("supervised") is None:
            continue
        for number, st in changes:
            if st == "DELETED":
                s["supervised"].discard(number)
            elif st == "ADDED" and s.get("allLines"):
                s["supervised"].add(number)
        if s.get("supervisionStream") in events.STREAMS:
            events.push(s["supervisionStream"], "supervision", "e_DevicesResponse",
                        [("e_Devices", Arr("Device", [{"number": n, "status": st} for n, st in changes]))])
        else:
            s.setdefault("devices", []).extend(changes)


def profile_changed(state, site, before, u):
    """A user's number or names written (before: number, name, first name): the device is modified,
    or deleted and added under its new number."""
    if before[0] != u.get("number"):
        devices_changed(state, site, [(before[0], "DELETED"), (u.get("number"), "ADDED")])
    elif before[1:] != (u.get("name"), u.get("firstName")):
        devices_changed(state, site, [(before[0], "MODIFIED")])


def invoke_lines(site, inv):
    """The lines an Invoke names; none named means every line of the site."""
    named = [i.text() for i in inv.items("lines") if i.text()]
    return set(named) if named else {u.get("number") for u in site.users if u.get("number")}


def session_of(ctx, sid):
    return ctx.state.session(ctx.site, sid, KINDS)


def supervise(ctx, op):
    inv = op.child("invoke")
    s = session_of(ctx, inv.text("sessionId"))
    if s is None:
        return [("superviseResult", {"status": status(BAD_SESSION)})]
    lines = invoke_lines(ctx.site, inv)
    s["allLines"] = not any(i.text() for i in inv.items("lines"))
    s["supervised"] = (s.get("supervised") or set()) | lines
    s.setdefault("changed", set()).update(lines)      # the first synchronize gives their states
    return [("superviseResult", {"status": status(OK)})]


def unsupervise(ctx, op):
    inv = op.child("invoke")
    s = session_of(ctx, inv.text("sessionId"))
    if s is None:
        return [("unsuperviseResult", {"status": status(BAD_SESSION)})]
    s["supervised"] = (s.get("supervised") or set()) - invoke_lines(ctx.site, inv)
    s["changed"] = s.get("changed", set()) & s["supervised"]
    return [("unsuperviseResult", {"status": status(OK)})]


def synchronize(ctx, op):
    s = session_of(ctx, op.child("invoke").text("sessionId"))
    if s is None:
        return [("synchronizeResult", {"status": status(BAD_SESSION)})]
    if not s.get("supervised"):
        return [("synchronizeResult", {"status": status(BAD_PARAMETER)})]
    numbers, devices = s.pop("changed", set()), s.pop("devices", [])
    users = [u for u in watched(ctx.site, s) if u.get("number") in numbers]
    res = {"status": status(OK), "supervisions": records(ctx.site, users)}
    if op.child("invoke").bool("devStatus"):
        res["Devices"] = Arr("Device", [{"number": n, "status": st} for n, st in devices])
    return [("synchronizeResult", res)]


class ServerFault:
    """The answer of a site that has no event supervision ("supervisionEvents": false in its data) to
    subscribe and snapshot: a SOAP server fault, after which the client polls the site."""

    def stream(self, http):
        http.send(500, soap.fault("Server", "Server fault"))


def events_offered(ctx):
    return ctx.site.d.get("supervisionEvents", True) is not False


def subscribe(ctx, op):
    if not events_offered(ctx):
        return ServerFault()
    inv = op.child("SubscribeInvoke")
    s = session_of(ctx, inv.text("sessionId"))
    if s is None:
        return [("status", status(BAD_SESSION))]
    if inv.int("subscribeId", -1) not in events.STREAMS:
        return [("status", status(BAD_PARAMETER))]
    s["supervisionStream"], s["allLines"] = inv.int("subscribeId"), True
    s["supervised"] = {u.get("number") for u in ctx.site.users if u.get("number")}
    return [("status", status(OK))]


def unsubscribe(ctx, op):
    s = session_of(ctx, op.text("sessionId"))
    if s is not None:
        s.pop("supervisionStream", None)
        s.pop("supervised", None)
    return [("status", status(OK if s else BAD_SESSION))]


def snapshot(ctx, op):
    if not events_offered(ctx):
        return ServerFault()
    s = session_of(ctx, op.text("sessionId"))
    if s is None:
        return [("snapshotResult", {"status": status(BAD_SESSION)})]
    return [("snapshotResult", {"status": status(OK), "supervisions": records(ctx.site, watched(ctx.site, s))})]


HANDLERS = {fn.__name__: fn for fn in (supervise, unsupervise, synchronize, subscribe, unsubscribe, snapshot)}


# ---- XmlApp: an application's session on behalf of a line ----------------------------------------
def loginFromApp(ctx, op):
    inv = op.child("invoke")
    u = ctx.site.user_by_number(inv.text("lineNumber"))
    res = {"status": status(OK), "sessionId": "", "userName": "", "name": "", "firstName": "", "lineNumber": "",
           "newAddress": "http://%s:%d/" % (ctx.site.address, ctx.site.port), "newPort": ctx.site.port}
    if not inv.text("applicationId"):
        res["status"] = status(BAD_PARAMETER)
    elif u is None:
        res["status"] = status(UNKNOWN_LINE, "UnknownLine")
    else:
        res.update(sessionId=ctx.state.open_session(ctx.site, "app", u["login"]), userName=u["login"],
                   name=u.get("name", ""), firstName=u.get("firstName", ""), lineNumber=u.get("number", ""))
    return [("loginResult", res)]


def logout(ctx, op):
    ok = ctx.state.session(ctx.site, op.text("sessionId"), ("app",)) and ctx.state.close_session(op.text("sessionId"))
    return [("status", status(OK if ok else BAD_SESSION))]


APP_HANDLERS = {"loginFromApp": loginFromApp, "logout": logout}
