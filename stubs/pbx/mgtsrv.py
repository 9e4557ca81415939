# Stand-in for the PBX: the management server's SessionManager.asmx (document/literal, the session
# in the "Session" SOAP header) - the administrator's management session, and the site's phone
# book and collective speed dial, read and written whole.
from soap import Arr

PATH = "SessionManager.asmx"
STYLE = "literal"
SUBSCRIBER_TYPE_ALL = 0x0F
EXTERNAL = 0x04


def status(name="OK"):
    return {"Status": name}


def Login(ctx, op):
    args = op.items()      # login, password, session info, timeout
    login = args[0].text() if args else ""
    password = args[1].text() if len(args) > 1 else ""
    adm = ctx.site.admin
    if login != adm.get("login") or password != adm.get("password"):
        return [("LoginResult", {"status": "BadPassword", "sessionID": ""})]
    return [("LoginResult", {"status": "OK", "sessionID": ctx.state.open_session(ctx.site, "mgt", login)})]


def Logout(ctx, op):
    sid = op.items()[0].text() if op.items() else ctx.request.header_value("SessionId")
    ok = ctx.state.session(ctx.site, sid, ("mgt",)) and ctx.state.close_session(sid)
    return [("LogoutResult", status("OK" if ok else "UnknowSessionOrSessionClosed"))]


def checked(fn):
    """A call in the management session of the Session header, else UnknowSessionOrSessionClosed."""
    def call(ctx, op):
        if not ctx.state.session(ctx.site, ctx.request.header_value("SessionId"), ("mgt",)):
            return [(fn.__name__ + "Result", status("UnknowSessionOrSessionClosed"))]
        return fn(ctx, op)
    call.__name__ = fn.__name__
    return call


def book_entry(e):
    return {"Name": e.get("name", ""), "FirstName": e.get("firstName", ""), "Number": e.get("number", ""),
            "Domain": int(e.get("domain", EXTERNAL))}


@checked
def GetPhoneBook(ctx, op):
    mask = op.int("SubscriberMask", SUBSCRIBER_TYPE_ALL) if op.has("SubscriberMask") else SUBSCRIBER_TYPE_ALL
    found = [book_entry(e) for e in ctx.site.phonebook if int(e.get("domain", EXTERNAL)) & mask]
    return [("GetPhoneBookResult", status("OK" if found else "EmptyResult")),
            ("PhoneBookDescription", Arr("RallarexPhoneBookDescription", found))]


@checked
def SetPhoneBook(ctx, op):
    book = ctx.site.phonebook
    if op.bool("ErasePhoneBook"):
        del book[:]
    for item in op.items("PhoneBookDescription"):
        e = {"name": item.text("Name"), "firstName": item.text("FirstName"), "number": item.text("Number"),
             "domain": item.int("Domain", EXTERNAL)}
        book[:] = [x for x in book if (x.get("name"), x.get("firstName"), x.get("number")) !=
                   (e["name"], e["firstName"], e["number"])]
        book.append(e)
    return [("SetPhoneBookResult", status())]


@checked
def RemoveAllEntriesInPhoneBook(ctx, op):
    del ctx.site.phonebook[:]
    return [("RemoveAllEntriesInPhoneBookResult", status())]


def speed_entry(e):
    return {"Name": e.get("name", ""), "FirstName": e.get("firstName", ""), "ShortNumber": int(e["shortNumber"]),
            "InternalNumber": e.get("internalNumber", ""), "DestinationNumber": e.get("destinationNumber", "")}


@checked
def GetCollectiveSpeedDial(ctx, op):
    found = [speed_entry(e) for e in ctx.site.speeddial]
    return [("GetCollectiveSpeedDialResult", status("OK" if found else "EmptyResult")),
            ("CollectiveSpeedDialDescription", Arr("RallarexCollectiveSpeedDialDescription", found))]


@checked
def SetCollectiveSpeedDial(ctx, op):
    dial = ctx.site.speeddial
    for item in op.items("CollectiveSpeedDialDescription"):
        e = {"shortNumber": item.int("ShortNumber"), "name": item.text("Name"), "firstName": item.text("FirstName"),
             "internalNumber": item.text("InternalNumber"), "destinationNumber": item.text("DestinationNumber")}
        dial[:] = [x for x in dial if int(x["shortNumber"]) != e["shortNumber"]] + [e]
    dial.sort(key=lambda x: int(x["shortNumber"]))
    return [("SetCollectiveSpeedDialResult", status())]


@checked
def RemoveAllEntriesInCollectiveSpeedDial(ctx, op):
    del ctx.site.speeddial[:]
    return [("RemoveAllEntriesInCollectiveSpeedDialResult", status())]


HANDLERS = {fn.__name__: fn for fn in (Login, Logout, GetPhoneBook, SetPhoneBook, RemoveAllEntriesInPhoneBook,
                                       GetCollectiveSpeedDial, SetCollectiveSpeedDial,
                                       RemoveAllEntriesInCollectiveSpeedDial)}
