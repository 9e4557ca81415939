# Stand-in for the PBX: the IcsUda directory search (document/literal, bare: the body holds the
# request element, the answer its response element) - a search by full name in the site's
# PHONEBOOK directory (its users and its phone book); LDAP is not served here. The framework
# session is "<application>_<login>": it is valid while that user is logged in on the site.
from soap import Arr

PATH = "IcsUda"
STYLE = "bare"
SUCCESS, BAD_FRAMEWORK_SESSION, BAD_PARAMETER_VALUE = "SUCCESS", "BAD_FRAMEWORK_SESSION_IDENTIFIER", "BAD_PARAMETER_VALUE"


def logged_in(ctx, fw_session):
    login = fw_session.rsplit("_", 1)[-1]
    return any(s["site"] is ctx.site and s["kind"] == "user" and s["login"] == login
               for s in ctx.state.sessions.values())


def contacts(site):
    for u in site.users:
        yield {"SN": u.get("name", ""), "GIVENNAME": u.get("firstName", ""), "TELEPHONENUMBER": u.get("number", ""),
               "MAIL": u.get("profile", {}).get("emailAddress", ""), "LOGIN": u["login"]}
    for e in site.phonebook:
        yield {"SN": e.get("name", ""), "GIVENNAME": e.get("firstName", ""), "TELEPHONENUMBER": e.get("number", "")}


def found(contact, words):
    """Each word of the full name starts the last or the first name, in any case."""
    names = [contact["SN"].lower(), contact["GIVENNAME"].lower()]
    return all(any(n.startswith(w) for n in names) for w in words)


def answer(element, code, comment="", **more):
    return [(element, dict({"resultCode": code, "comment": comment}, **more))]


def searchByFullNameRequest(ctx, rq):
    fw = rq.text("fwSessionId")
    if not logged_in(ctx, fw):
        return answer("searchByFullNameResponse", BAD_FRAMEWORK_SESSION, "unknown framework session " + fw)
    words = rq.text("fullName").lower().replace(",", " ").split()
    if not words:
        return answer("searchByFullNameResponse", BAD_PARAMETER_VALUE, "empty name")
    dirs = [d.text() for d in rq.items("directories")] or ["PHONEBOOK"]
    wanted = [a.text() for a in rq.items("attributes")]
    hits = [c for c in contacts(ctx.site) if found(c, words)] if "PHONEBOOK" in dirs else []
    ctx.state.searches[fw] = [
        {"directorySource": "PHONEBOOK",
         "values": Arr("value", [{"attribute": k, "values": Arr("value", [v])}
                                 for k, v in c.items() if v and (not wanted or k in wanted)])} for c in hits]
    return answer("searchByFullNameResponse", SUCCESS)


def getNextResultsRequest(ctx, rq):
    fw = rq.text("fwSessionId")
    if not logged_in(ctx, fw):
        return answer("getNextResultsResponse", BAD_FRAMEWORK_SESSION, "unknown framework session " + fw,
                      status="COMPLETED", results=Arr("result", []))
    pending = ctx.state.searches.pop(fw, [])
    return answer("getNextResultsResponse", SUCCESS, status="COMPLETED", results=Arr("result", pending))


def stopSearchRequest(ctx, rq):
    fw = rq.text("fwSessionId")
    if not logged_in(ctx, fw):
        return answer("stopSearchResponse", BAD_FRAMEWORK_SESSION, "unknown framework session " + fw, stopped=False)
    ctx.state.searches.pop(fw, None)
    return answer("stopSearchResponse", SUCCESS, stopped=True)


HANDLERS = {fn.__name__: fn for fn in (searchByFullNameRequest, getNextResultsRequest, stopSearchRequest)}
