# Stand-in for the PBX: the structures of its answers, member by member, as the client proxies
# declare them (GallaRen.OxoService / OxoServiceOXO400, JalteVio's PhoneService, AdminService,
# AppService and MgtSrvService). shape() fills one from the state's plain values, in this order,
# with empty defaults for what the state doesn't hold.
from datetime import datetime, timezone

from soap import Arr

S, L, I, B, DT = "s", "l", "i", "b", "dt"

TYPES = {
    "RallarexStatus": [("code", I), ("label", S)],
    "NotifyVoiceMailOptions": [("notify", B), ("url", B), ("attachment", B), ("autodelete", B)],
    "NotifyCallLogOptions": [("notify", B), ("incoming", B), ("outgoing", B), ("internal", B),
                             ("external", B), ("unanswered", B)],
    "ShortOXOUser": [("name", S), ("name2", S), ("firstName", S), ("firstName2", S), ("loginName", S),
                     ("mainNumber", S), ("site", S), ("pwdStatus", L), ("extension1", S),
                     ("extension2", S), ("extension3", S)],
    "OXONode": [("guid", S), ("name", S), ("ipAddress", S), ("httpPort", L), ("httpsPort", L),
                ("siteType", L), ("lastSyncDate", DT), ("syncInfo", S), ("localPbkState", L),
                ("modemNumber", S), ("v24port", L), ("api_version", S)],
    "RallarexForwardState": [("type", S), ("targetNumber", S), ("duration", I), ("firstName", S),
                             ("name", S), ("targetType", S)],
    "NomadicState": [("nomadicMode", S), ("homeNumber", S)],
    "RejectedLine": [("dirNumber", S), ("license", S)],
    # XmlPhone
    "ItemId": [("timeId", L), ("diffId", L)],
    "TypedNumber": [("number", S), ("type", S)],
    "CallType": [("incoming", B), ("external", B), ("redirected", B), ("answered", B)],
    "PhoneBookElt": [("dirNumber", S), ("firstName", S), ("lastName", S)],
    # XmlApp
    "User": [("name", S), ("firstName", S), ("loginName", S), ("mainNumber", S)],
}
TYPES["RallarexStaticState"] = [("campOnActivated", B), ("doNotDisturbActivated", B),
                                ("forwardState", "RallarexForwardState"), ("locked", B),
                                ("overflowType", S), ("associate", S)]
TYPES["CallLogElt"] = [("itemId", "ItemId"), ("dirNumber", S), ("corrNumber", "TypedNumber"),
                       ("corrName", S), ("corrFirstName", S), ("initialNumber", "TypedNumber"),
                       ("newDestNumber", S), ("calltype", "CallType"), ("dateOfBegin", S),
                       ("dateOfConvers", S), ("dateOfEnd", S), ("cause", S), ("acknowledged", B)]

_PROFILE_HEAD = [("name", S), ("name2", S), ("firstName", S), ("firstName2", S), ("loginName", S),
                 ("mainNumber", S), ("site", S), ("pwdStatus", L)]
_PROFILE_V1_NAMES = {"name", "firstName", "loginName", "mainNumber", "setType", "tandemNumber",
                     "vmailNumber", "vmailType", "emailAddress", "emailNotificationAddress",
                     "vmailNotificationOptions", "pimphony_type", "pimphony_profil", "pimphony_topology",
                     "pimphony_macAddress", "onlineUpdate_enabled", "onlineUpdate_byUser",
                     "onlineUpdate_check", "onlineUpdate_auto", "onlineUpdate_toBeUpdated",
                     "pimphony_installedVersion", "pimphony_currentVersion", "pimphony_state", "nomadic",
                     "callNotificationOptions", "user_state", "extension1", "extension2", "extension3"}
TYPES["OXOuserProfile"] = _PROFILE_HEAD + [
    ("setType", S), ("tandemNumber", S), ("vmailNumber", S), ("vmailType", S), ("emailAddress", S),
    ("emailNotificationAddress", S), ("vmailNotificationOptions", "NotifyVoiceMailOptions"),
    ("pimphony_type", L), ("pimphony_profil", L), ("pimphony_topology", L), ("pimphony_macAddress", S),
    ("pimphony_ipAddress", S), ("onlineUpdate_enabled", L), ("onlineUpdate_byUser", L),
    ("onlineUpdate_check", L), ("onlineUpdate_auto", L), ("onlineUpdate_toBeUpdated", L),
    ("pimphony_installedVersion", S), ("pimphony_currentVersion", S), ("pimphony_state", L), ("nomadic", L),
    ("callNotificationOptions", "NotifyCallLogOptions"), ("user_state", L), ("mobilePhoneNumber", S),
    ("homePhoneNumber", S), ("otherPhoneNumber", S), ("rights", L), ("extension1", S), ("extension2", S),
    ("extension3", S)]
TYPES["OXOuserProfile/1"] = [f for f in TYPES["OXOuserProfile"] if f[0] in _PROFILE_V1_NAMES]
TYPES["OXOUserState"] = _PROFILE_HEAD[:6] + [
    ("pwdStatus", L), ("pimphony_state", L), ("pimphony_runningProfil", L), ("onlineUpdate_toBeUpdated", L),
    ("pimphony_installedVersion", S), ("pimphony_currentVersion", S), ("setLanguage", S), ("barring", L),
    ("staticState", "RallarexStaticState"), ("nomadicState", "NomadicState"), ("extension1", S),
    ("extension2", S), ("extension3", S)]
TYPES["OXOGlobalProperties"] = TYPES["OXONode"] + [
    ("oxo_release", S), ("oxo_cpuid", S), ("onlineUpdate_url", S), ("defaultOnlineUpdate_enabled", L),
    ("defaultOnlineUpdate_byUser", L), ("defaultOnlineUpdate_check", L), ("defaultOnlineUpdate_auto", L),
    ("onlineUpdate_oneTouchUpdate", L), ("onlineUpdate_path", S), ("onlineUpdate_lan", L),
    ("pimphony_lastVersion", S), ("defaultVmailNotificationOptions", L), ("defaultCallNotificationOptions", L),
    ("defaultPimphony_profil", L), ("defaultPimphony_topology", L), ("oxo_customerIDName", S),
    ("oxo_customerIDAddress", S), ("oxo_customerIDPerson", S), ("oxo_customerPhone", S),
    ("oxo_customerFax", S), ("vmailNotification_server", S), ("vmailNotification_inService", L),
    ("voIpBoardAddress", S), ("availableLanguages", "[string"), ("extension1", S), ("extension2", S),
    ("extension3", S), ("shortOXOUser", "[ShortOXOUser")]
TYPES["NetworkGlobalProperties"] = [("topology", L), ("api_version", S), ("oxoNodes", "[OXONode")]

DEFAULTS = {S: "", L: 0, I: 0, B: False}


def shape(tname, data, types_ns=None):
    """The structure `tname` filled from the dict `data` (missing members get empty defaults)."""
    data = data or {}
    out = {}
    for name, kind in TYPES[tname]:
        v = data.get(name)
        if kind.startswith("["):
            item = kind[1:]
            items = v or []
            out[name] = Arr(item, items if item == "string" else [shape(item, i) for i in items], types_ns)
        elif kind in TYPES:
            out[name] = shape(kind, v)
        elif kind == DT:
            out[name] = v if isinstance(v, datetime) else (parse_time(v) if v else datetime.now(timezone.utc))
        else:
            out[name] = DEFAULTS[kind] if v is None else v
    return out


def schema(tname):
    """The member list of `tname` for Node.value(): nested structures and arrays expanded."""
    out = []
    for name, kind in TYPES[tname]:
        if kind.startswith("[") and kind != "[string":
            out.append((name, ("[", schema(kind[1:]))))
        elif kind in TYPES:
            out.append((name, schema(kind)))
        else:
            out.append((name, kind))
    return out


def parse_time(text):
    """An xsd:dateTime as the client writes it (with or without fraction and zone)."""
    t = text.strip().replace("Z", "+00:00")
    if "." in t:
        head, rest = t.split(".", 1)
        digits = "".join(c for c in rest if c.isdigit())
        zone = rest[len(digits):]
        t = head + "." + (digits + "000000")[:6] + zone
    d = datetime.fromisoformat(t)
    return d if d.tzinfo else d.replace(tzinfo=timezone.utc)
