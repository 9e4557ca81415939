# Stand-in for the PBX: the XmlApp service (rpc/encoded) - the list of the site's users for an
# application, and the event stream: startSubscribeApp answers with a stream held open (events.py),
# stopSubscribeApp ends it.
import events
import supervision
from soap import Arr
from state import OK, BAD_PARAMETER, BAD_SESSION, status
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


def startSubscribeApp(ctx, op):
    return events.Stream(op.ns.rsplit("/", 1)[0])


def stopSubscribeApp(ctx, op):
    s = events.STREAMS.get(op.child("invoke").int("subscribeId"))
    if s is not None:
        for sess in ctx.state.sessions.values():
            if sess.get("subscribeId") == s.id:
                sess.pop("subscribeId")
        s.close()
    return [("status", status(OK if s else BAD_SESSION))]


HANDLERS = {"getUsersApp": getUsersApp, "startSubscribeApp": startSubscribeApp, "stopSubscribeApp": stopSubscribeApp}
HANDLERS.update(supervision.APP_HANDLERS)
