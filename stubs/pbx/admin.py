# Stand-in for the PBX: the XmlAdmin service (rpc/encoded) - the administrator's session, checked
# against the site's "admin" login and password of the data file.
from state import OK, UNKNOWN_USER, BAD_PASSWORD, BAD_SESSION, status

PATH = "XmlAdmin"
STYLE = "rpc"


def types_ns(method_ns, site):
    return method_ns + "/types"


def loginAdmin(ctx, op):
    inv = op.child("invoke")
    adm = ctx.site.admin
    if inv.text("loginName") != adm.get("login"):
        return [("loginResult", {"status": status(UNKNOWN_USER), "sessionId": ""})]
    if inv.text("password") != adm.get("password"):
        return [("loginResult", {"status": status(BAD_PASSWORD), "sessionId": ""})]
    sid = ctx.state.open_session(ctx.site, "admin", adm["login"])
    return [("loginResult", {"status": status(OK), "sessionId": sid})]


def logoutAdmin(ctx, op):
    sid = op.text("sessionId")
    ok = ctx.state.session(ctx.site, sid, ("admin",)) and ctx.state.close_session(sid)
    return [("status", status(OK if ok else BAD_SESSION))]


HANDLERS = {"loginAdmin": loginAdmin, "logoutAdmin": logoutAdmin}
