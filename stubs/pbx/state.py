# Stand-in for the PBX: its state, read from the data file (see README, "PBX stand-in") and kept in
# memory: sites with their users, phone book, collective speed dial, properties and network view,
# the sessions the requests open, and the PBX clock of each site. Requests change it; nothing is
# written back to the file.
import json
import secrets
import threading
from datetime import datetime, timedelta, timezone

# Status codes of the PBX's answers (the ones the client's error table knows).
OK = 0
BAD_FRAMEWORK_SESSION = 1
UNKNOWN_USER = 4
UNAUTHORIZED = 6
BAD_PASSWORD = 8
BAD_PARAMETER = 22
BAD_SESSION = 55

LABELS = {OK: "OK", BAD_FRAMEWORK_SESSION: "BadFrameworkSessionIdentifier", UNKNOWN_USER: "UnknownUser",
          UNAUTHORIZED: "Unauthorized", BAD_PASSWORD: "BadPassword", BAD_PARAMETER: "IncorrectParameter",
          BAD_SESSION: "BadSessionId"}

# siteType bits of the node a site answers for: the client's network code reads 8 as "local"
# (adding a site), its profile code 16; the node of the answering site carries both, roles are 2 and 4.
LOCAL_SITE = 8 | 16


def status(code, label=None):
    return {"code": code, "label": label or LABELS.get(code, "Error")}


class Site:
    def __init__(self, d):
        self.d = d
        self.guid = d["guid"]
        self.name = d.get("name", self.guid)
        self.address = d.get("address", "127.0.0.1")
        self.port = int(d.get("port", 80))
        self.api = str(d.get("api", "2.0"))
        self.users = d.setdefault("users", [])
        self.phonebook = d.setdefault("phonebook", [])
        self.speeddial = d.setdefault("speeddial", [])
        self.glob = d.setdefault("global", {})
        self.admin = d.get("admin", {"login": "admin", "password": "admin"})
        self.clock_offset = timedelta(0)
        self.network = None      # set from the data file once all sites are known
        self.topology = 0
        self.legs = []           # the legs of the calls of its lines (calls.py)

    @property
    def v1(self):
        return self.api.split(".")[0] == "1"

    def now(self):
        return datetime.now(timezone.utc) + self.clock_offset

    def user(self, login):
        for u in self.users:
            if u["login"] == login:
                return u
        return None

    def user_by_number(self, number):
        for u in self.users:
            if number and u.get("number") == number:
                return u
        return None

    def node(self, local=False):
        """This site as a node of a network view (OXONode)."""
        return {"guid": self.guid, "name": self.name, "ipAddress": self.address, "httpPort": self.port,
                "httpsPort": int(self.d.get("httpsPort", -1)),
                "siteType": int(self.d.get("siteType", 2)) | (LOCAL_SITE if local else 0),
                "lastSyncDate": self.now(), "syncInfo": self.glob.get("syncInfo", ""),
                "localPbkState": self.glob.get("localPbkState", 0), "modemNumber": self.glob.get("modemNumber", ""),
                "v24port": self.glob.get("v24port", 0), "api_version": self.api}


class State:
    def __init__(self, path, host=None, port=None):
        with open(path, encoding="utf-8") as f:
            data = json.load(f)
        self.lock = threading.RLock()
        self.sites = [Site(s) for s in data["sites"]]
        if host:
            self.sites[0].address = host
        if port:
            self.sites[0].port = port
        by_guid = {s.guid: s for s in self.sites}
        for s in self.sites:
            guids = s.d.get("network", [])
            s.network = [by_guid[g].node(local=(g == s.guid)) for g in guids]
            s.topology = 1 if len(guids) > 1 else 0
        self.sessions = {}     # id -> {"site", "kind": user|admin|mgt|uda, "login"}
        self.searches = {}     # IcsUda search id -> remaining results

    def open_session(self, site, kind, login):
        sid = secrets.token_hex(8)
        self.sessions[sid] = {"site": site, "kind": kind, "login": login}
        return sid

    def session(self, site, sid, kinds=("user", "admin")):
        s = self.sessions.get(sid or "")
        if s and s["site"] is site and s["kind"] in kinds:
            return s
        return None

    def close_session(self, sid):
        return self.sessions.pop(sid or "", None) is not None
