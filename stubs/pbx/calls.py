# Stand-in for the PBX: the calls between the lines of a site, kept in memory. A call has one leg per
# line taking part; a leg knows its line (the user's login), its callRef, its state as the XmlPhone
# events name them, the party it talks to (the peer leg, or an outside number) and the cause of its
# last change. Each change of a leg is pushed as an e_callChange to the streams of that user's
# sessions. Making a call rings the called line (or its forward target, or nobody if it is on DND);
# answering connects both; hold, reconnect, transfer, conference, deflect, pickup and clear change
# both sides. A call left ringing to a line that forwards to voice mail ends in its mailbox.
import itertools
import threading
from datetime import datetime

import events
import messaging
from soap import Arr

_refs = itertools.count(1001)

# capability bits of XmlPhone: take 1, clear 2, hold 4, transfer 16, conference 64, deflect 512,
# DTMF 1024, record start 2048
CAPS = {"dialing": 2, "ringingOutgoing": 2, "ringingIncoming": 1 | 2 | 512, "active": 2 | 4 | 16 | 64 | 1024 | 2048,
        "held": 1 | 2 | 16 | 64, "conferenced": 2 | 65536, "releasing": 0}


class Leg:
    def __init__(self, site, login, state, number, name, origin, cause, peer=None):
        self.site, self.login, self.ref = site, login, next(_refs)
        self.state, self.number, self.name, self.origin, self.cause = state, number, name, origin, cause
        self.peer, self.initial_number, self.initial_name = peer, number, name
        self.held_by_peer = False
        self.dtmf = ""
        self.voicemail = None      # the mailbox's owner when this leg talks to a mailbox
        self.began = datetime.now()
        site.legs.append(self)

    @property
    def user(self):
        return self.site.user(self.login)

    def caps(self):
        if self.state == "held" and self.held_by_peer:
            return 2
        return CAPS.get(self.state, 0)


def sessions_of(state, site, login):
    return [(sid, s) for sid, s in state.sessions.items()
            if s["site"] is site and s["kind"] == "user" and s["login"] == login]


def send(state, leg, present=True):
    """Pushes the leg's state to every subscribed session of its user."""
    for sid, s in sessions_of(state, leg.site, leg.login):
        if "subscribeId" not in s:
            continue
        event = {"sessionId": sid, "callRef": leg.ref, "callIsPresent": present, "name": leg.name,
                 "callIsRedirect": leg.cause in ("redirected", "forwardAlways", "forwardBusy", "forwardNoAnswer"),
                 "state": leg.state, "cause": leg.cause, "number": leg.number,
                 "initialCalledNumber": leg.initial_number, "initialCalledName": leg.initial_name,
                 "origin": leg.origin, "correlator": "", "isCurrentCall": leg is current(leg.site, leg.login),
                 "capabilities": leg.caps() if present else 0, "changeFlag": 4095}
        events.push(s["subscribeId"], "phone", "e_callChangeResponse", [("e_callChange", event)])
    import supervision
    supervision.changed(state, leg.site, leg.login)


def snapshot(state, site, sid, login):
    """The e_callState of a line: all its calls."""
    s = state.sessions[sid]
    items = [{"callRef": l.ref, "number": l.number, "name": l.name, "state": l.state} for l in legs_of(site, login)]
    events.push(s["subscribeId"], "phone", "e_callStateResponse",
                [("e_callState", {"sessionId": sid, "content": Arr("item", items) if items else None})])


def legs_of(site, login):
    return [l for l in site.legs if l.login == login]


def current(site, login):
    """The line's current call: an active one, else a ringing one, else the newest."""
    mine = legs_of(site, login)
    for wanted in ("active", "conferenced", "ringingIncoming", "ringingOutgoing", "dialing", "held"):
        for l in reversed(mine):
            if l.state == wanted:
                return l
    return None


def leg(site, login, ref):
    for l in legs_of(site, login):
        if l.ref == ref:
            return l
    return None


def change(state, l, st, cause=None, number=None, name=None):
    l.state = st
    if cause is not None:
        l.cause = cause
    if number is not None:
        l.number, l.name = number, name or ""
    send(state, l)


def release(state, l, cause=None):
    if l not in l.site.legs:
        return
    l.site.legs.remove(l)
    if cause:
        l.cause = cause
    l.state = "releasing"
    send(state, l, present=False)


def origin(internal, outgoing):
    return (9 if internal else 10) if outgoing else (5 if internal else 6)


# ---- making a call -------------------------------------------------------------------------------
def make_call(state, site, login, callee):
    """The caller's line dials `callee`; a call it holds active is put on hold first (consultation)."""
    u = site.user(login)
    for l in legs_of(site, login):
        if l.state == "active":
            hold(state, l)
    target = site.user_by_number(callee)
    name = full_name(target) if target else ""
    out = Leg(site, login, "dialing", callee, name, origin(target is not None, True), "makecall")
    send(state, out)
    if target is None:
        change(state, out, "ringingOutgoing")     # an outside number: it rings out there
        return out
    ring(state, out, u, target, "none")
    return out


def full_name(u):
    return ("%s %s" % (u.get("firstName", ""), u.get("name", ""))).strip()


def ring(state, out, caller, target, cause, hops=0):
    """Offers the call of the leg `out` (line of `caller`) to the line of `target`."""
    site = out.site
    fwd = target.get("forward") or {}
    busy = any(l.state in ("active", "held", "conferenced") for l in legs_of(site, target["login"]))
    kind = fwd.get("type", "NO_FORWARD")
    if target.get("dnd"):
        out.cause = "dnd"
        release(state, out)
        return
    if kind == "IMMEDIATE" or (kind == "ON_BUSY" and busy):
        if redirect(state, out, caller, target, fwd, "forwardAlways" if kind == "IMMEDIATE" else "forwardBusy", hops):
            return
    out.peer = Leg(site, target["login"], "ringingIncoming", caller.get("number", ""), full_name(caller),
                   5, cause, peer=out)
    out.peer.initial_number, out.peer.initial_name = target.get("number", ""), full_name(target)
    change(state, out, "ringingOutgoing", number=target.get("number", ""), name=full_name(target))
    send(state, out.peer)
    if kind == "ON_NO_ANSWER":
        timer = threading.Timer(max(int(fwd.get("duration") or 0), 1), no_answer, (state, out.peer, caller, target, fwd, hops))
        timer.daemon = True
        timer.start()


def redirect(state, out, caller, target, fwd, cause, hops):
    """Sends the call on to the forward's target: a line of the site, or the target's mailbox."""
    if fwd.get("targetType") == "VOICE_MAIL":
        out.voicemail = target["login"]
        change(state, out, "active", cause, target.get("profile", {}).get("vmailNumber") or target.get("number", ""),
               "Voice mail " + full_name(target))
        return True
    nxt = out.site.user_by_number(fwd.get("targetNumber", ""))
    if nxt is None or hops > 3:
        return False
    out.cause = cause
    ring(state, out, caller, nxt, cause, hops + 1)
    return True


def no_answer(state, ringing, caller, target, fwd, hops):
    with state.lock:
        if ringing in ringing.site.legs and ringing.state == "ringingIncoming":
            out = ringing.peer
            missed(state, ringing)
            release(state, ringing, "forwardNoAnswer")
            out.peer = None
            if not redirect(state, out, caller, target, fwd, "forwardNoAnswer", hops):
                release(state, out, "notAnswered")


def missed(state, ringing):
    """A call not answered: logged for the called line, which is told of it."""
    u = ringing.user
    u.setdefault("calllog", []).append({"number": ringing.number, "name": ringing.name, "incoming": True,
                                        "answered": False, "begin": ringing.began.isoformat(timespec="seconds"),
                                        "end": datetime.now().isoformat(timespec="seconds"), "cause": "notAnswered"})
    for sid, s in sessions_of(state, ringing.site, ringing.login):
        if "subscribeId" in s:
            events.push(s["subscribeId"], "phone", "e_unanswdCallNotifResponse", [("e_unanswdCallNotif", {"sessionId": sid})])


# ---- changes of a call ----------------------------------------------------------------------------
def take(state, l):
    """Answers a ringing leg or takes back a held one; the line's other active call is put on hold."""
    if l.state == "ringingIncoming":
        for other in legs_of(l.site, l.login):
            if other is not l and other.state == "active":
                hold(state, other)
        change(state, l, "active", "none")
        if l.peer is not None:
            change(state, l.peer, "active", "none")
        return True
    if l.state == "held" and not l.held_by_peer:
        for other in legs_of(l.site, l.login):
            if other is not l and other.state == "active":
                hold(state, other)
        change(state, l, "active")
        if l.peer is not None and l.peer.held_by_peer:
            l.peer.held_by_peer = False
            change(state, l.peer, "active")
        return True
    return False


def hold(state, l):
    if l.state != "active":
        return False
    change(state, l, "held")
    if l.peer is not None:
        l.peer.held_by_peer = True
        change(state, l.peer, "held")
    return True


def clear(state, l, cause="none"):
    """Ends the leg and its peer; a line leaving a conference ends all the conference's legs."""
    if l.state == "conferenced":
        for other in legs_of(l.site, l.login):
            if other is not l and other.state == "conferenced":
                _clear(state, other, cause)
    _clear(state, l, cause)


def _clear(state, l, cause):
    peer = l.peer
    if l.state == "ringingOutgoing" and peer is not None and peer.state == "ringingIncoming":
        missed(state, peer)
    if l.voicemail and l.state == "active":
        leave_message(state, l)
    release(state, l, cause)
    if peer is not None:
        peer.peer = None
        release(state, peer, cause)


def leave_message(state, l):
    """The caller talked to a mailbox: a message from the caller is left there."""
    owner = l.site.user(l.voicemail)
    caller = l.user
    box = owner.setdefault("mailbox", {}).setdefault("messages", [])
    seconds = max(int((datetime.now() - l.began).total_seconds()), 1)
    box.append({"id": "m%d" % l.ref, "from": caller.get("number", ""), "name": full_name(caller),
                "subject": "Message from " + full_name(caller), "length": seconds, "unRead": True,
                "type": "VOICE", "callType": "internal"})
    messaging.notify(owner, state)


def connect(state, a, b, cause):
    """Joins the peers `a` and `b` (legs of two lines) into one call, as a transfer does."""
    a.peer, b.peer = b, a
    for x, y in ((a, b), (b, a)):
        x.held_by_peer = False
        st = x.state
        if y.state == "ringingIncoming":
            st = "ringingOutgoing"
        elif y.state in ("ringingOutgoing", "dialing"):
            st = "ringingIncoming"
        else:
            st = "active"
        change(state, x, st, cause, y.user.get("number", ""), full_name(y.user))


def transfer(state, active, held):
    """The line's two calls are joined to each other; the line leaves both."""
    p1, p2 = held.peer, active.peer
    release(state, active, "transfer")
    release(state, held, "transfer")
    if p1 is not None and p2 is not None:
        connect(state, p1, p2, "transfer")
    else:
        for p in (p1, p2):
            if p is not None:
                p.peer = None
                release(state, p, "transfer")
    return True


def conference(state, active, held):
    for l in (active, held, active.peer, held.peer):
        if l is not None:
            l.held_by_peer = False
            change(state, l, "conferenced", "none")
    return True


def deflect(state, ringing, number):
    """A ringing call is sent on to another number before it is answered."""
    out = ringing.peer
    target = ringing.site.user_by_number(number)
    if out is None or target is None:
        return False
    release(state, ringing, "redirected")
    out.cause = "redirected"
    ring(state, out, out.user, target, "redirected")
    return True


def blind_transfer(state, l, number):
    """The call's other party is offered to `number`; the line leaves the call."""
    peer = l.peer
    target = l.site.user_by_number(number)
    if peer is None or target is None:
        return False
    release(state, l, "transfer")
    peer.peer = None
    peer.held_by_peer = False
    ring(state, peer, peer.user, target, "transfer")
    return True


def pickup(state, site, login, victim):
    """The line takes a call ringing at another line (`victim` leg)."""
    out = victim.peer
    release(state, victim, "pickupVictim")
    u = site.user(login)
    mine = Leg(site, login, "active", out.user.get("number", ""), full_name(out.user), 5, "pickupIncoming", peer=out)
    out.peer = mine
    send(state, mine)
    change(state, out, "active", "pickupOutgoing", u.get("number", ""), full_name(u))
    return True
