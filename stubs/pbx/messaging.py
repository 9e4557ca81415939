# Stand-in for the PBX: the XmlMessaging service (rpc/encoded) - a line's voice mailbox. A mailbox
# session logs in with the mailbox password (the data file's "mailbox": {"password", "mode",
# "messages"}, else the user's password) and the user's login or number; it lists, plays, pauses,
# stops, forwards and deletes the messages, records one and sends it to other mailboxes, and reads or
# sets the mailbox mode. Messages come from the data file or are left by calls the line's forward
# sent to its mailbox (calls.py). Each change of the counters is pushed as an e_MailNotif, each
# change of the session's state as an e_MailBoxState, to the streams the session subscribed to.
import itertools

import events
from soap import Arr
from state import OK, BAD_SESSION, BAD_PARAMETER, status

PATH = "XmlMessaging"
STYLE = "rpc"
COMMANDS = ("append", "callback", "cancel", "dial", "forward", "getDraft", "hangup", "login", "logout",
            "pause", "play", "record", "send")
_ids = itertools.count(1)


def types_ns(method_ns, site):
    return method_ns + "/types"


def box(u):
    b = u.setdefault("mailbox", {})
    b.setdefault("messages", [])
    return b


def owner(ctx, sid):
    s = ctx.state.session(ctx.site, sid, ("vm",))
    return (s, ctx.site.user(s["login"])) if s else (None, None)


def result(s, state=None, **extra):
    """An IMResult: the commands the session's state allows and that state."""
    if s is not None and state:
        s["vmState"] = state
    st = (s or {}).get("vmState", "UNLOGGED")
    allowed = {"LOGGED": {"logout", "play", "record", "forward", "callback"},
               "PLAY": {"pause", "hangup", "logout", "forward", "callback"},
               "PLAY_PAUSED": {"play", "hangup", "logout"},
               "RECORD": {"hangup", "send", "cancel", "append"},
               "RECORD_IDLE": {"send", "cancel", "append", "play"}}.get(st, {"login"})
    res = {"commands": {c: c in allowed for c in COMMANDS}, "state": st}
    res.update(extra)
    return res


def counters(u):
    msgs = box(u)["messages"]
    voice = [m for m in msgs if m.get("type", "VOICE") in ("VOICE", "RECORDONLINE")]
    return {"newEmail": 0, "newFax": 0, "newVoice": sum(1 for m in voice if m.get("unRead", True)),
            "totalEmail": 0, "totalFax": 0, "totalVoice": len(voice)}


def push(ctx_state, site, login, op, build):
    for sid, s in ctx_state.sessions.items():
        if s["site"] is site and s["kind"] == "vm" and s["login"] == login and "subscribeId" in s:
            events.push(s["subscribeId"], "messaging", op + "Response", [(op, build(sid))])


def notify(u, state):
    """Tells the mailbox's subscribed sessions of its counters (after a message came or went)."""
    c = counters(u)
    for site in state.sites:
        if u in site.users:
            push(state, site, u["login"], "e_MailNotif",
                 lambda sid: {"sessionId": sid, "nbVmail": c["newVoice"], "nbFax": 0, "nbText": 0})


def state_changed(ctx, s, sid):
    push(ctx.state, ctx.site, s["login"], "e_MailBoxState", lambda x: {"sessionId": x, "mailboxState": s["vmState"]})


def login(ctx, op):
    number = op.text("number")
    u = ctx.site.user(number) or ctx.site.user_by_number(number)
    if u is None or box(u).get("password", u.get("password", "")) != op.text("password"):
        return [("result", dict(result(None), sessionId=""))]
    sid = ctx.state.open_session(ctx.site, "vm", u["login"])
    s = ctx.state.sessions[sid]
    return [("result", dict(result(s, "LOGGED"), sessionId=sid))]


def logout(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    if s is not None:
        ctx.state.close_session(op.text("sessionId"))
    return []


def subscribe(ctx, op):
    inv = op.child("invoke")
    s, u = owner(ctx, inv.text("sessionId"))
    stream = events.STREAMS.get(inv.int("subscribeId"))
    if s is None or stream is None:
        return [("result", status(BAD_SESSION if s is None else BAD_PARAMETER))]
    s["subscribeId"] = stream.id
    notify(u, ctx.state)
    return [("result", status(OK))]


def unsubscribe(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    if s is not None:
        s.pop("subscribeId", None)
    return [("result", status(OK if s else BAD_SESSION))]


def header(m):
    return {"callable": True, "forwardable": True, "from": m.get("from", ""), "length": int(m.get("length", 0)),
            "msgId": m["id"], "name": m.get("name", ""), "priority": m.get("priority", "NORMAL"),
            "replyAllowed": True, "subject": m.get("subject", ""), "type": m.get("type", "VOICE"),
            "unRead": bool(m.get("unRead", True)), "callType": m.get("callType", "internal")}


def getMessages(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    msgs = box(u)["messages"] if u else []
    first, count = max(op.int("index"), 0), max(op.int("nbItems"), 0)
    return [("result", Arr("IMMsgHeader", [header(m) for m in msgs[first:first + count]]) if u else None)]


def message(u, mid):
    return next((m for m in box(u)["messages"] if m["id"] == mid), None)


def in_session(fn):
    """A mailbox operation: fn(ctx, session, user, op) gives the answer's state or None (refused)."""
    def handler(ctx, op):
        s, u = owner(ctx, op.text("sessionId"))
        st = fn(ctx, s, u, op) if s else None
        if st:
            result(s, st)
            state_changed(ctx, s, op.text("sessionId"))
        return [("result", dict(result(s), **({"position": s.get("position", 0)} if s and op.name in POSITION else {})))]
    handler.__name__ = fn.__name__
    return handler


POSITION = {"play", "pause", "fastforward", "fastbackward"}


@in_session
def play(ctx, s, u, op):
    m = message(u, op.text("messageId")) if op.text("messageId") else s.get("recording")
    if m is None:
        return None
    if m is not s.get("recording"):
        s["playing"] = m
        if m.get("unRead", True):
            m["unRead"] = False
            notify(u, ctx.state)
    s["position"] = 0 if s.get("vmState") != "PLAY_PAUSED" else s.get("position", 0)
    return "PLAY"


@in_session
def pause(ctx, s, u, op):
    if s.get("vmState") != "PLAY":
        return None
    s["position"] = s.get("position", 0) + 1
    return "PLAY_PAUSED"


def seek(step):
    def fn(ctx, s, u, op):
        if s.get("vmState") not in ("PLAY", "PLAY_PAUSED"):
            return None
        s["position"] = max(s.get("position", 0) + step, 0)
        return s["vmState"]
    fn.__name__ = "fastforward" if step > 0 else "fastbackward"
    return in_session(fn)


@in_session
def stop(ctx, s, u, op):
    return "LOGGED" if s.get("vmState") in ("PLAY", "PLAY_PAUSED") else ("RECORD_IDLE" if s.get("vmState") == "RECORD" else None)


@in_session
def hangup(ctx, s, u, op):
    return "LOGGED"


@in_session
def record(ctx, s, u, op):
    s["recording"] = {"id": "m%d" % next(_ids), "from": u.get("number", ""), "name": (u.get("firstName", "") + " " + u.get("name", "")).strip(),
                      "subject": "Message from " + u.get("number", ""), "length": 0, "unRead": True, "type": "VOICE"}
    return "RECORD"


@in_session
def append(ctx, s, u, op):
    if not s.get("recording"):
        return None
    s["recording"]["length"] += 1
    return "RECORD"


@in_session
def cancel(ctx, s, u, op):
    return "LOGGED" if s.pop("recording", None) else None


def deliver(ctx, m, number):
    target = ctx.site.user_by_number(number) or ctx.site.user(number)
    if target is None:
        return False
    copy = dict(m, id="m%d" % next(_ids), unRead=True)
    copy["length"] = max(copy.get("length", 0), 1)
    box(target)["messages"].append(copy)
    notify(target, ctx.state)
    return True


@in_session
def forward(ctx, s, u, op):
    """To a number: delivered at once; with none: the message waits, as a recording, for send."""
    m = message(u, op.text("messageId"))
    if m is None:
        return None
    if not op.text("phoneNumber"):
        s["recording"] = dict(m, subject="Fwd: " + m.get("subject", ""))
        return "RECORD"
    return "LOGGED" if deliver(ctx, m, op.text("phoneNumber")) else None


def send(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    items = []
    m = s.get("recording") if s else None
    for d in op.items("destinations"):
        number = d.text("mailboxNumber")
        if d.nil() or not number:
            continue
        ok = m is not None and deliver(ctx, dict(m, subject=op.child("headers").text("subject") or m["subject"]), number)
        item = {"key": d.text("key") or number}
        if not ok:
            item["cause"] = "UNKNOWN"
        items.append(item)
    if s is not None and m is not None:
        s.pop("recording", None)
        result(s, "LOGGED")
        state_changed(ctx, s, op.text("sessionId"))
    return [("result", dict(result(s), destinations=Arr("IMSendResultItem", items)))]


def deleteMessages(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    if u is not None:
        ids = {i.text() for i in op.items("messageIds")}
        box(u)["messages"] = [m for m in box(u)["messages"] if m["id"] not in ids]
        notify(u, ctx.state)
    return []


def deleteAllMessages(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    if u is not None:
        box(u)["messages"] = []
        notify(u, ctx.state)
    return []


def getCounters(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    return [("result", counters(u) if u else None)]


def getStatus(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    return [("result", result(s))]


def getMailBox(ctx, op):
    s, u = owner(ctx, op.text("sessionId"))
    return [("result", {"status": status(OK if s else BAD_SESSION), "mbxNumber": int((u or {}).get("number") or 0),
                        "mode": box(u).get("mode", "simple") if u else "none"})]


def setMailBox(ctx, op):
    inv = op.child("invoke")
    s, u = owner(ctx, inv.text("sessionId"))
    if s is not None:
        box(u)["mode"] = inv.text("mode") or "simple"
    return [("result", status(OK if s else BAD_SESSION))]


def modifyVoiceMail(ctx, op):
    inv = op.child("invoke")
    s, u = owner(ctx, inv.text("sessionId"))
    m = message(u, inv.text("itemId")) if u else None
    if m is not None:
        m["unRead"] = inv.text("newState") != "read"
        notify(u, ctx.state)
    return [("result", status(OK if m else (BAD_SESSION if s is None else BAD_PARAMETER)))]


def getCapabilities(ctx, op):
    names = ("play", "pause", "record", "hangup", "forward", "append", "list", "delete", "callBack", "events",
             "sendByMailboxNumber", "msgVoice", "msgNotifications")
    return [("result", {n: True for n in names})]


HANDLERS = {fn.__name__: fn for fn in (
    login, logout, subscribe, unsubscribe, getMessages, play, pause, stop, hangup, record, append, cancel,
    forward, send, deleteMessages, deleteAllMessages, getCounters, getStatus, getMailBox, setMailBox,
    modifyVoiceMail, getCapabilities, seek(1), seek(-1))}
