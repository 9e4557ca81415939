# Stand-in for the PBX: the XmlPhone service (rpc/encoded) - a user's session (login, logout,
# password change), the call log kept per user and the site's phone book searched by name.
# Call control and the line's events are for a later module to add to HANDLERS.
import fnmatch
from datetime import datetime, timezone

from soap import Arr
from state import OK, UNKNOWN_USER, BAD_PASSWORD, BAD_SESSION, status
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


HANDLERS = {fn.__name__: fn for fn in (login, logout, changePassword, getCallLog, getPhoneBook)}
