# Stand-in for the PBX: the XmlPhone service (rpc/encoded) - a user's session (login, logout,
# password change), the call log kept per user, the site's phone book searched by name, the line's
# events (subscribe to a stream of XmlApp, events.py), its calls (calls.py), its forward,
# do-not-disturb and nomadic state, and the recording of a call.
import fnmatch
from datetime import datetime, timezone

import calls
import events
import supervision
from soap import Arr
from state import OK, UNKNOWN_USER, BAD_PASSWORD, BAD_PARAMETER, BAD_SESSION, status
from wire import shape

PATH = "XmlPhone"
STYLE = "rpc"


def types_ns(method_ns, site):
    return method_ns if site.v1 else method_ns + "/types"


def login(ctx, op):
    inv = op.child("invoke")
    site, name = ctx.site, inv.text("loginName")
    u = site.user(name)
    if u is None:
        st = status(UNKNOWN_USER)
    elif u.get("password", "") != inv.text("password"):
        st = status(BAD_PASSWORD)
    else:
        st = status(OK)
    res = {"status": st, "sessionId": "", "userName": "", "name": "", "firstName": "", "lineNumber": "",
           "newAddress": "http://%s:%d/" % (site.address, site.port), "newPort": site.port}
    if st["code"] == OK:
        res.update(sessionId=ctx.state.open_session(site, "user", name), userName=name, name=u.get("name", ""),
                   firstName=u.get("firstName", ""), lineNumber=u.get("number", ""))
    return [("loginResult", res)]


def logout(ctx, op):
    ok = ctx.state.session(ctx.site, op.text("sessionId"), ("user",)) and ctx.state.close_session(op.text("sessionId"))
    return [("logoutResult", status(OK if ok else BAD_SESSION))]


def user_of(ctx, sid):
    s = ctx.state.session(ctx.site, sid, ("user",))
    return ctx.site.user(s["login"]) if s else None


def changePassword(ctx, op):
    inv = op.child("invoke")
    u = user_of(ctx, inv.text("sessionId"))
    if u is None:
        st = status(BAD_SESSION)
    elif u.get("password", "") != inv.text("oldPassword"):
        st = status(BAD_PASSWORD)
    else:
        u["password"] = inv.text("newPassword")
        st = status(OK)
    return [("status", st)]


def call_entry(u, i, c):
    begin = c.get("begin", "")
    try:
        time_id = int(datetime.fromisoformat(begin).replace(tzinfo=timezone.utc).timestamp())
    except ValueError:
        time_id = 0
    number = {"number": c.get("number", ""), "type": c.get("numberType", "none")}
    return shape("CallLogElt", {
        "itemId": {"timeId": time_id, "diffId": i}, "dirNumber": u.get("number", ""), "corrNumber": number,
        "corrName": c.get("name", ""), "corrFirstName": c.get("firstName", ""), "initialNumber": number,
        "newDestNumber": c.get("newDestNumber", ""),
        "calltype": {k: bool(c.get(k, False)) for k in ("incoming", "external", "redirected", "answered")},
        "dateOfBegin": begin, "dateOfConvers": c.get("convers", ""), "dateOfEnd": c.get("end", ""),
        "cause": c.get("cause", "none"), "acknowledged": bool(c.get("acknowledged", False))})


def getCallLog(ctx, op):
    inv = op.child("invoke")
    u = user_of(ctx, inv.text("sessionId"))
    sel = inv.child("selector")
    log = (u or {}).get("calllog", [])
    first, count = max(sel.int("index"), 0), max(sel.int("nbItems"), 0)
    content = [call_entry(u, i, c) for i, c in enumerate(log)][first:first + count]
    return [("result", {"status": status(OK if u else BAD_SESSION), "total": len(log),
                        "content": Arr("CallLogElt", content)})]


def matches(entry, pattern):
    """A phone-book name pattern: a prefix of the last name, '*' and '?' as wildcards, any case."""
    if "*" not in pattern and "?" not in pattern:
        pattern += "*"
    return fnmatch.fnmatchcase(entry.get("name", "").lower(), pattern.lower())


def getPhoneBook(ctx, op):
    inv = op.child("invoke")
    ok = ctx.state.session(ctx.site, inv.text("sessionId"), ("user",))
    sel = inv.child("selector")
    found = [e for e in ctx.site.phonebook if matches(e, sel.text("name"))] if ok else []
    first = max(sel.int("index"), 0)
    count = sel.int("nbItems") if sel.has("nbItems") else len(found)
    page = found[first:first + max(count, 0)]
    content = [shape("PhoneBookElt", {"dirNumber": e.get("number", ""), "firstName": e.get("firstName", ""),
                                      "lastName": e.get("name", "")}) for e in page]
    return [("result", {"status": status(OK if ok else BAD_SESSION), "total": len(content),
                        "content": Arr("PhoneBookElt", content)})]


# ---- the line's events ---------------------------------------------------------------------------
NO_CALL = 22   # the call named is not one of the line's, or not in a state for it (incorrect parameter)


def line(ctx, sid):
    s = ctx.state.session(ctx.site, sid, ("user",))
    return (s, ctx.site.user(s["login"])) if s else (None, None)


def getDeviceStatus(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    return [("result", {"status": status(OK if s else BAD_SESSION), "deviceState": 1 if s else 0,
                        "deviceCapabilities": 0})]


def static_state(u):
    f = u.get("forward") or {}
    return {"campOnActivated": bool(u.get("campOn")), "doNotDisturbActivated": bool(u.get("dnd")),
            "forwardState": {"type": f.get("type", "NO_FORWARD"), "targetNumber": f.get("targetNumber", ""),
                             "duration": int(f.get("duration") or 0), "firstName": "", "name": "",
                             "targetType": f.get("targetType") or ("NUMBER" if f.get("targetNumber") else "NONE")},
            "locked": bool(u.get("locked")), "overflowType": "NO_OVERFLOW", "associate": u.get("associate", "")}


def push_line(ctx, login, op, build):
    """Pushes the event `op` built by build(sid) to each subscribed session of the line."""
    for sid, s in calls.sessions_of(ctx.state, ctx.site, login):
        if "subscribeId" in s:
            events.push(s["subscribeId"], "phone", op + "Response", [(op, build(sid))])
    supervision.changed(ctx.state, ctx.site, login)


def send_static(ctx, login):
    u = ctx.site.user(login)
    push_line(ctx, login, "e_phoneStaticState", lambda sid: {"sessionId": sid, "content": static_state(u)})


def nomad_state(u):
    n = u.get("nomad") or {}
    return {"state": n.get("mode", "local"), "homeNumber": n.get("homeNumber", u.get("number", ""))}


def send_nomad(ctx, login):
    u = ctx.site.user(login)
    push_line(ctx, login, "e_nomadeState", lambda sid: dict(nomad_state(u), sessionId=sid))


def subscribe(ctx, op):
    inv = op.child("invoke")
    sid = inv.text("sessionId")
    s, u = line(ctx, sid)
    if s is None:
        return [("status", status(BAD_SESSION))]
    stream = events.STREAMS.get(inv.int("subscribeId"))
    if stream is None:
        return [("status", status(BAD_PARAMETER))]
    s["subscribeId"] = stream.id
    calls.snapshot(ctx.state, ctx.site, sid, s["login"])
    stream.push("phone", "e_phoneStaticState2Response", [("e_phoneStaticState2", {
        "sessionId": sid, "content": {"outOfServicePhysic": False, "outOfServiceLogic": False}})])
    send_static(ctx, s["login"])
    return [("status", status(OK))]


def unsubscribe(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    if s is not None:
        s.pop("subscribeId", None)
    return [("status", status(OK if s else BAD_SESSION))]


# ---- calls ---------------------------------------------------------------------------------------
def with_line(fn):
    """A call operation: fn(ctx, session, invoke) runs when the session is a line's; its truth is the status."""
    def handler(ctx, op):
        inv = op.child("invoke") if op.has("invoke") else op
        s, u = line(ctx, inv.text("sessionId"))
        if s is None:
            return [("status", status(BAD_SESSION))]
        return [("status", status(OK if fn(ctx, s, inv) else NO_CALL))]
    handler.__name__ = fn.__name__
    return handler


def the_leg(ctx, s, ref):
    return calls.leg(ctx.site, s["login"], ref)


@with_line
def makeCall(ctx, s, inv):
    callee = inv.text("callee").strip()
    return bool(callee) and calls.make_call(ctx.state, ctx.site, s["login"], callee) is not None


@with_line
def takeCall(ctx, s, inv):
    l = the_leg(ctx, s, inv.int("callRef"))
    return l is not None and calls.take(ctx.state, l)


@with_line
def takeCurrentCall(ctx, s, inv):
    l = next((x for x in calls.legs_of(ctx.site, s["login"]) if x.state in ("ringingIncoming", "held")), None)
    return l is not None and calls.take(ctx.state, l)


@with_line
def clearCall(ctx, s, inv):
    l = the_leg(ctx, s, inv.int("callRef"))
    return l is not None and calls.clear(ctx.state, l) is None


@with_line
def clearCurrentCall(ctx, s, inv):
    l = calls.current(ctx.site, s["login"])
    return l is not None and calls.clear(ctx.state, l) is None


@with_line
def holdCall(ctx, s, inv):
    l = the_leg(ctx, s, inv.int("callRef"))
    return l is not None and calls.hold(ctx.state, l)


@with_line
def holdCurrentCall(ctx, s, inv):
    l = calls.current(ctx.site, s["login"])
    return l is not None and calls.hold(ctx.state, l)


@with_line
def reconnectCall(ctx, s, inv):
    active, held = the_leg(ctx, s, inv.int("activeCall")), the_leg(ctx, s, inv.int("heldCall"))
    if held is None:
        return False
    if active is not None:
        calls.clear(ctx.state, active)
    return calls.take(ctx.state, held)


def two_calls(ctx, s, inv):
    """The active and the held call an operation names, or the line's two calls when it names none."""
    active, held = the_leg(ctx, s, inv.int("activeCall")), the_leg(ctx, s, inv.int("heldCall"))
    if active is None or held is None:
        mine = calls.legs_of(ctx.site, s["login"])
        held = next((x for x in mine if x.state == "held" and not x.held_by_peer), None)
        active = next((x for x in mine if x is not held and x.state in ("active", "ringingOutgoing")), None)
    return active, held


@with_line
def transferCall(ctx, s, inv):
    active, held = two_calls(ctx, s, inv)
    return active is not None and held is not None and calls.transfer(ctx.state, active, held)


@with_line
def conferenceCall(ctx, s, inv):
    active, held = two_calls(ctx, s, inv)
    return active is not None and held is not None and calls.conference(ctx.state, active, held)


@with_line
def blindTransferCurrentCall(ctx, s, inv):
    l = calls.current(ctx.site, s["login"])
    return l is not None and calls.blind_transfer(ctx.state, l, inv.text("number"))


@with_line
def deflectCall(ctx, s, inv):
    l = the_leg(ctx, s, inv.int("callRef"))
    return l is not None and l.state == "ringingIncoming" and calls.deflect(ctx.state, l, inv.text("number"))


@with_line
def pickupCall(ctx, s, inv):
    target = ctx.site.user_by_number(inv.text("number"))
    victim = next((l for l in calls.legs_of(ctx.site, target["login"]) if l.state == "ringingIncoming"
                   and l.peer is not None), None) if target else None
    return victim is not None and calls.pickup(ctx.state, ctx.site, s["login"], victim)


@with_line
def groupPickup(ctx, s, inv):
    victim = next((l for l in ctx.site.legs if l.login != s["login"] and l.state == "ringingIncoming"
                   and l.peer is not None), None)
    return victim is not None and calls.pickup(ctx.state, ctx.site, s["login"], victim)


@with_line
def sendDTMF(ctx, s, inv):
    """The digits go to the call the line talks in (kept on its leg)."""
    l = next((x for x in calls.legs_of(ctx.site, s["login"]) if x.state in ("active", "conferenced")), None)
    if l is None or not inv.text("number"):
        return False
    l.dtmf += inv.text("number")
    return True


def getCallState(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    mine = calls.legs_of(ctx.site, s["login"]) if s else []
    cur = calls.current(ctx.site, s["login"]) if s else None
    res = {"status": status(OK if s else BAD_SESSION), "total": len(mine)}
    if cur is not None:
        res["currentCallRef"] = cur.ref
    return [("result", res)]


# ---- forward, do-not-disturb, nomadic -------------------------------------------------------------
def setForwardState(ctx, op):
    f = op.child("pForwardState")
    s, u = line(ctx, f.text("sessionId"))
    if s is not None:
        u["forward"] = {"type": f.text("type") or "NO_FORWARD", "targetNumber": f.text("targetNumber"),
                        "duration": f.int("duration"), "targetType": f.text("targetType") or "NONE"}
        send_static(ctx, s["login"])
    return []


def setDoNotDisturbState(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    if s is not None:
        u["dnd"] = op.bool("pDoNotDisturbActivated")
        send_static(ctx, s["login"])
    return []


def getStaticState(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    return [("getStaticStateReturn", static_state(u) if u else None)]


def nomadLogin(ctx, op):
    inv = op.child("invoke")
    s, u = line(ctx, inv.text("sessionId"))
    if s is not None:
        u["nomad"] = {"mode": inv.text("mode") or "privatePhone", "homeNumber": inv.text("homeNumber")}
        send_nomad(ctx, s["login"])
    return [("status", status(OK if s else BAD_SESSION))]


def nomadLogout(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    if s is not None:
        u["nomad"] = {"mode": "local", "homeNumber": u.get("number", "")}
        send_nomad(ctx, s["login"])
    return [("status", status(OK if s else BAD_SESSION))]


def getNomadicState(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    return [("result", dict(nomad_state(u) if u else {"state": "local", "homeNumber": ""},
                            status=status(OK if s else BAD_SESSION)))]


# ---- recording a call: a stopped recording is left in the line's own mailbox ----------------------
RECORD = {"startRecord": ("enable", "inProgress"), "pauseRecord": ("inProgress", "inProgressPause"),
          "continueRecord": ("inProgressPause", "inProgress"), "stopRecord": (None, "enable"),
          "cancelRecord": (None, "enable")}


def record(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    if s is None:
        return [("status", status(BAD_SESSION))]
    talking = calls.current(ctx.site, s["login"])
    was = s.get("record", "enable")
    need, new = RECORD[op.name]
    if talking is None or talking.state not in ("active", "conferenced") or (need and was != need) \
            or (need is None and was == "enable"):
        return [("status", status(NO_CALL))]
    s["record"] = new
    if op.name == "stopRecord":
        box = u.setdefault("mailbox", {}).setdefault("messages", [])
        box.append({"id": "r%d" % talking.ref, "from": talking.number, "name": talking.name,
                    "subject": "Recorded call", "length": 1, "unRead": True, "type": "RECORDONLINE"})
        calls.messaging.notify(u, ctx.state)
    return [("status", status(OK))]


def getRecordState(ctx, op):
    s, u = line(ctx, op.text("sessionId"))
    return [("result", {"status": status(OK if s else BAD_SESSION), "state": (s or {}).get("record", "enable")})]


def set_dnd(value):
    def handler(ctx, op):
        s, u = line(ctx, op.text("sessionId"))
        if s is not None:
            u["dnd"] = value
            send_static(ctx, s["login"])
        return [("status", status(OK if s else BAD_SESSION))]
    return handler


HANDLERS = {fn.__name__: fn for fn in (
    login, logout, changePassword, getCallLog, getPhoneBook, getDeviceStatus, subscribe, unsubscribe,
    makeCall, takeCall, takeCurrentCall, clearCall, clearCurrentCall, holdCall, holdCurrentCall, reconnectCall,
    transferCall, conferenceCall, blindTransferCurrentCall, deflectCall, pickupCall, groupPickup, sendDTMF,
    getCallState, setForwardState, setDoNotDisturbState, getStaticState, nomadLogin, nomadLogout,
    getNomadicState, getRecordState)}
HANDLERS.update(transferCurrentCall=transferCall, conferenceCurrentCall=conferenceCall,
                activateDoNotDisturb=set_dnd(True), cancelDoNotDisturb=set_dnd(False))
HANDLERS.update((name, record) for name in RECORD)
