# Stand-in for the PBX: the XmlOxo service (rpc/encoded) - the site's global properties, its clock,
# user profiles and states, its network view and the application licence, which it always refuses.
# API version 1 sites know only the operations in V1 (and send the time as text).
from state import LOCAL_SITE, OK, UNAUTHORIZED, UNKNOWN_USER, BAD_SESSION, BAD_PARAMETER, status
from soap import Arr
from wire import shape, schema, parse_time
import supervision

PATH = "XmlOxo"
STYLE = "rpc"
V1 = {"getOXOGlobalProperties", "setOXOGlobalProperties", "getOXOTime", "getOXOUserProfile",
      "setOXOUserProfile"}
PROFILES = ["BASIC", "PRO", "TEAM", "OPERATOR"]


def types_ns(method_ns, site):
    return method_ns if site.v1 else method_ns.split("://", 1)[-1] + "/types"


def session(ctx, sid, kinds=("user", "admin")):
    return ctx.state.session(ctx.site, sid, kinds)


def refused(ctx, sid, admin=False):
    """The status for a call that needs a (user or admin) session, or None when it may go on."""
    s = session(ctx, sid)
    if s is None:
        return status(BAD_SESSION)
    if admin and s["kind"] != "admin":
        return status(UNAUTHORIZED, "NotAdministrator")
    return None


# ---- global properties -------------------------------------------------------------------------
def global_properties(site):
    g = dict(site.node(local=True))
    g.update({k: v for k, v in site.glob.items() if k not in g})
    g["oxo_release"] = site.d.get("release", "")
    g["oxo_cpuid"] = site.d.get("cpuid", "")
    g["shortOXOUser"] = [short_user(site, u) for u in site.users]
    return g


def short_user(site, u):
    return {"name": u.get("name", ""), "firstName": u.get("firstName", ""), "loginName": u["login"],
            "mainNumber": u.get("number", ""), "site": site.name, "pwdStatus": u.get("pwdStatus", 0)}


def getOXOGlobalProperties(ctx, op):
    bad = refused(ctx, op.text("sessionId"))
    return [("result", {"status": bad or status(OK),
                        "oxoGlobalProperties": None if bad else shape("OXOGlobalProperties", global_properties(ctx.site))})]


def getOXOGlobalPropertiesFromApp(ctx, op):
    return [("result", {"status": status(OK),
                        "oxoGlobalProperties": shape("OXOGlobalProperties", global_properties(ctx.site))})]


FIXED = {"guid", "ipAddress", "httpPort", "httpsPort", "api_version", "oxo_release", "oxo_cpuid", "shortOXOUser",
         "lastSyncDate"}


def setOXOGlobalProperties(ctx, op):
    inv = op.child("invoke")
    bad = refused(ctx, inv.text("sessionId"), admin=True)
    if bad is None:
        new = inv.child("oxoGlobalProperties").value(schema("OXOGlobalProperties"))
        for k, v in (new or {}).items():
            if k == "name":
                ctx.site.name = v
            elif k == "siteType":
                ctx.site.d["siteType"] = v & ~LOCAL_SITE
            elif k not in FIXED:
                ctx.site.glob[k] = v
    return [("status", bad or status(OK))]


# ---- time ----------------------------------------------------------------------------------------
def getOXOTime(ctx, op):
    now = ctx.site.now().replace(microsecond=0)
    remote = op.text("remoteTime").strip()
    try:
        diff = int((now - parse_time(remote)).total_seconds()) if remote else 0
    except ValueError:
        diff = 0
    when = now.strftime("%Y-%m-%dT%H:%M:%SZ") if ctx.site.v1 else now
    return [("result", {"status": status(OK), "OXOTime": when, "OXODiffTime": str(diff)})]


def setOXOTime(ctx, op):
    inv = op.child("invoke")
    bad = refused(ctx, inv.text("sessionId"), admin=True)
    if bad is None:
        try:
            ctx.site.clock_offset = parse_time(inv.text("OXOTime")) - ctx.site.now() + ctx.site.clock_offset
        except ValueError:
            bad = status(BAD_PARAMETER)
    return [("result", bad or status(OK))]


# ---- user profile and state ---------------------------------------------------------------------
def profile(site, u):
    p = dict(u.get("profile", {}))
    p.update(short_user(site, u))
    return p


def user_state(site, u):
    fwd = u.get("forward") or {}
    target = site.user_by_number(fwd.get("targetNumber", ""))
    s = short_user(site, u)
    s.update(u.get("state", {}))
    s["staticState"] = {
        "campOnActivated": u.get("campOn", False), "doNotDisturbActivated": u.get("dnd", False),
        "forwardState": {"type": fwd.get("type", "NO_FORWARD"), "targetNumber": fwd.get("targetNumber", ""),
                         "targetType": fwd.get("targetType", "NUMBER" if fwd.get("targetNumber") else "NONE"),
                         "name": (target or {}).get("name", ""), "firstName": (target or {}).get("firstName", "")},
        "locked": u.get("locked", False), "overflowType": "NO_OVERFLOW", "associate": u.get("associate", "")}
    s["nomadicState"] = {"nomadicMode": u.get("nomadicMode", "PRIVATE_PHONE"), "homeNumber": u.get("number", "")}
    return s


def _user_answer(ctx, sid, login, typ, build, app=False):
    bad = None if app else refused(ctx, sid)
    u = ctx.site.user(login) if bad is None else None
    if bad is None and u is None:
        bad = status(UNKNOWN_USER)
    member = "oxoUserProfile" if typ.startswith("OXOuserProfile") else "oxoUserState"
    return [("result", {"status": bad or status(OK), member: None if bad else shape(typ, build(ctx.site, u))})]


def _profile_type(ctx):
    return "OXOuserProfile/1" if ctx.site.v1 else "OXOuserProfile"


def getOXOUserProfile(ctx, op):
    inv = op.child("invoke")
    return _user_answer(ctx, inv.text("sessionId"), inv.text("loginName"), _profile_type(ctx), profile)


def getOXOUserProfileFromApp(ctx, op):
    inv = op.child("app")
    return _user_answer(ctx, None, inv.text("loginName"), "OXOuserProfile", profile, app=True)


def getOXOUserState(ctx, op):
    inv = op.child("invoke")
    return _user_answer(ctx, inv.text("sessionId"), inv.text("loginName"), "OXOUserState", user_state)


def getOXOUserStateFromApp(ctx, op):
    inv = op.child("app")
    return _user_answer(ctx, None, inv.text("loginName"), "OXOUserState", user_state, app=True)


def _may_write_user(ctx, sid, login):
    s = session(ctx, sid)
    if s is None:
        return None, status(BAD_SESSION)
    if s["kind"] != "admin" and s["login"] != login:
        return None, status(UNAUTHORIZED)
    u = ctx.site.user(login)
    return u, (None if u else status(UNKNOWN_USER))


NAMES = {"name": "name", "firstName": "firstName", "mainNumber": "number"}


def setOXOUserProfile(ctx, op):
    inv = op.child("invoke")
    u, bad = _may_write_user(ctx, inv.text("sessionId"), inv.text("loginName"))
    if bad is None:
        new = inv.child("oxoUserProfile").value(schema(_profile_type(ctx))) or {}
        before = (u.get("number"), u.get("name"), u.get("firstName"))
        for k, v in new.items():
            if k in NAMES:
                u[NAMES[k]] = v
            elif k not in ("loginName", "site", "pwdStatus"):
                u.setdefault("profile", {})[k] = v
        supervision.profile_changed(ctx.state, ctx.site, before, u)
    return [("status", {"status": bad or status(OK), "content": shape_rejected([])})]


def shape_rejected(lines):
    return Arr("RejectedLine", [shape("RejectedLine", x) for x in lines])


def setOXOUserState(ctx, op):
    inv = op.child("invoke")
    u, bad = _may_write_user(ctx, inv.text("sessionId"), inv.text("loginName"))
    if bad is None:
        new = inv.child("oxoUserState").value(schema("OXOUserState")) or {}
        st = new.pop("staticState", None) or {}
        nomad = new.pop("nomadicState", None) or {}
        for k in ("setLanguage", "barring", "pimphony_state", "pimphony_runningProfil"):
            if k in new:
                u.setdefault("state", {})[k] = new[k]
        if "doNotDisturbActivated" in st:
            u["dnd"] = st["doNotDisturbActivated"]
        if "campOnActivated" in st:
            u["campOn"] = st["campOnActivated"]
        if st.get("forwardState"):
            f = st["forwardState"]
            u["forward"] = {"type": f.get("type", "NO_FORWARD"), "targetNumber": f.get("targetNumber", ""),
                            "targetType": f.get("targetType", "NONE")}
        if "nomadicMode" in nomad:
            u["nomadicMode"] = nomad["nomadicMode"]
        supervision.changed(ctx.state, ctx.site, u["login"])
    return [("result", bad or status(OK))]


# ---- licence: always refused --------------------------------------------------------------------
def GetLicense(ctx, op):
    s = session(ctx, op.text("sessionId"))
    u = ctx.site.user(s["login"]) if s else None
    wanted = PROFILES[int((u or {}).get("profile", {}).get("pimphony_profil", 0)) % 4]
    return [("result", {"status": status(OK) if s else status(BAD_SESSION), "result": "NOLICENSEAVAILABLE",
                        "licType": "NORMAL", "licAppObtained": "BASIC", "licAppRequested": wanted,
                        "licSoftRelease": 0, "licAppValidity": 0})]


def FreeLicense(ctx, op):
    return [("result", status(OK) if session(ctx, op.text("sessionId")) else status(BAD_SESSION))]


def GetLicenseInfo(ctx, op):
    ok = session(ctx, op.text("sessionId"))
    return [("result", {"status": status(OK) if ok else status(BAD_SESSION), "licAppConsumed": 0,
                        "licAppTotal": 0, "licAppValidity": 0})]


# ---- API version, network -----------------------------------------------------------------------
def getAPIVersion(ctx, op):
    return [("result", ctx.site.api)]



def network(ctx):
    """The site's network view, with the sites' names as they are now; the local bit marks the
    node of the site that answers."""
    site = ctx.site
    names = {s.guid: s.name for s in ctx.state.sites}
    nodes = [dict(n, siteType=(int(n.get("siteType", 0)) & ~LOCAL_SITE) | (LOCAL_SITE if n.get("guid") == site.guid else 0),
                  name=names.get(n.get("guid"), n.get("name")))
             for n in site.network]
    return {"topology": site.topology, "api_version": site.api, "oxoNodes": nodes}


def getNetworkGlobalProperties(ctx, op):
    bad = refused(ctx, op.text("sessionId"))
    return [("result", {"status": bad or status(OK),
                        "networkGlobalProperties": None if bad else shape("NetworkGlobalProperties", network(ctx))})]


def getNetworkGlobalPropertiesFromApp(ctx, op):
    return [("result", {"status": status(OK), "networkGlobalProperties": shape("NetworkGlobalProperties", network(ctx))})]


def setNetworkGlobalProperties(ctx, op):
    inv = op.child("invoke")
    bad = refused(ctx, inv.text("sessionId"), admin=True)
    if bad is None:
        new = inv.child("networkGlobalProperties").value(schema("NetworkGlobalProperties")) or {}
        ctx.site.topology = new.get("topology", 0)
        ctx.site.network = new.get("oxoNodes", [])
    return [("result", {"status": bad or status(OK)})]


HANDLERS = {fn.__name__: fn for fn in (
    getOXOGlobalProperties, getOXOGlobalPropertiesFromApp, setOXOGlobalProperties, getOXOTime, setOXOTime,
    getOXOUserProfile, getOXOUserProfileFromApp, setOXOUserProfile, getOXOUserState, getOXOUserStateFromApp,
    setOXOUserState, GetLicense, FreeLicense, GetLicenseInfo, getNetworkGlobalProperties,
    getNetworkGlobalPropertiesFromApp, setNetworkGlobalProperties)}
HANDLERS["getAPIVersion"] = HANDLERS["getAPIVersionFromApp"] = getAPIVersion
