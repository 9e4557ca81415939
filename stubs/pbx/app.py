# Stand-in for the PBX: the XmlApp service (rpc/encoded) - the list of the site's users for an
# application. The event stream (startSubscribeApp and the e_* events) is for a later module to add
# to HANDLERS: a handler may return an object whose stream(http) writes the held-open answer.
from soap import Arr
from state import OK, BAD_PARAMETER, status
from wire import shape

PATH = "XmlApp"
STYLE = "rpc"


def types_ns(method_ns, site):
    return method_ns.split("://", 1)[-1] + "/types"


def getUsersApp(ctx, op):
    if not op.text("applicationId"):
        return [("result", {"status": status(BAD_PARAMETER), "total": 0, "users": Arr("User", [])})]
    users = [shape("User", {"name": u.get("name", ""), "firstName": u.get("firstName", ""),
                            "loginName": u["login"], "mainNumber": u.get("number", "")}) for u in ctx.site.users]
    return [("result", {"status": status(OK), "total": len(users), "users": Arr("User", users)})]


HANDLERS = {"getUsersApp": getUsersApp}
