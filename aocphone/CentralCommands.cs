/*
 * Command handlers for the central services, each running one or more calls on a single lazily
 * created CaocCentralServices and printing every call's status code with its text through Show.
 * Show returns the code, so handlers compare it with 0 to decide whether to go on to read results.
 * Lists come from two kinds of loop. Some walk an index range whose count the fetching call
 * returns. Others reflect over the public string constants of a data class and print each property
 * that a read succeeds on. The connection the connect command sets is also read back by the line
 * command in the telephony file.
 */
using System;
using System.Reflection;
using JalteVio;

namespace aocphone
{
    internal static partial class Program
    {
        /// <summary>The central services (C1-C16), created by the first command that needs them.</summary>
        private static CaocCentralServices central;

        /// <summary>
        /// Creates the services on first read and hooks the site-added and site-deleted events only
        /// then, so each handler is attached once for the process's lifetime; every central
        /// command, error lookup and the line command reaches the services through this getter.
        /// </summary>
        private static CaocCentralServices Central
        {
            get
            {
                if (central == null)
                {
                    central = new CaocCentralServices();
                    central.nodeAddedEventHandler += (sender, e) => Console.WriteLine("event: site added " + e.m_nodeGuid);
                    central.nodeDeletedEventHandler += (sender, e) => Console.WriteLine("event: site deleted " + e.m_nodeGuid);
                }
                return central;
            }
        }

        /// <summary>Prints a call's status code and its text.</summary>
        private static int Show(string call, int code)
        {
            string text;
            // Going through Central means even a bare error lookup creates the services if no
            // command has done so yet.
            Central.GetErrorMessageFromCode(code, out text);
            Console.WriteLine(call + ": " + code + " (" + text + ")");
            // Returning the code lets callers write Show(...) != 0 to stop early while the status
            // is still printed.
            return code;
        }

        /// <summary>Prints the properties of <paramref name="names"/> (the public string constants of a data class) that <paramref name="read"/> reads.</summary>
        private static void ShowProperties(Type names, Func<string, string> read)
        {
            // Only public static fields are read; a constant that isn't a string becomes null
            // below and is skipped, as is any name for which read returns null, so unreadable or
            // filtered-out properties leave no line.
            foreach (FieldInfo field in names.GetFields(BindingFlags.Public | BindingFlags.Static))
            {
                string name = field.GetValue(null) as string;
                string value = name == null ? null : read(name);
                if (value != null)
                {
                    Console.WriteLine("  " + name + " = " + value);
                }
            }
        }

        /// <summary>A property of a CSPropertyAccessor as text, or null where it can't be read.</summary>
        private static string Read(CSPropertyAccessor data, string name)
        {
            string text;
            int number, rights;
            DateTime date;
            // Tries the string, int and date reads in that order and keeps the first that returns
            // 0; a property readable as none of them gives null, which ShowProperties skips and
            // string concatenation prints as nothing.
            if (data.ReadPropertyString(name, out text, out rights) == 0)
            {
                return text;
            }
            if (data.ReadPropertyInt(name, out number, out rights) == 0)
            {
                return number.ToString();
            }
            // The "s" format prints the date as yyyy-MM-ddTHH:mm:ss.
            return data.ReadPropertyDateTime(name, out date, out rights) == 0 ? date.ToString("s") : null;
        }

        /// <summary>C1-C16: the central services, each command a direct call on CaocCentralServices.</summary>
        private static void AddCentralCommands()
        {
            Commands["connect"] = words =>
            {
                // connect HOST PORT [https]: a missing fourth word, or any word other than https,
                // means plain HTTP.
                bool https = words.Length > 3 && words[3] == "https";
                int port = int.Parse(words[2]);
                Show("SetConnectionParameters2", Central.SetConnectionParameters2(words[1], port, https, 10000));
                string apiVersion;
                // The test runs even when setting the parameters failed, and the API version is
                // printed whatever its status.
                Show("TestConnectionParameters", Central.TestConnectionParameters(port, https, out apiVersion));
                Console.WriteLine("API version " + apiVersion);
            };
            Commands["login"] = words =>
            {
                int port;
                bool secure;
                // login USER PASSWORD: the password is every word from the third on, joined by
                // single spaces, so it may hold spaces but not runs of them or tabs. The suggested
                // port and scheme are printed whatever LoginUser2 returned.
                Show("LoginUser2", Central.LoginUser2(words[1], Rest(words, 2), out port, out secure));
                Console.WriteLine("suggested port " + port + (secure ? " https" : " http"));
            };
            Commands["asynclogin"] = words =>
            {
                CSAsyncLogin login = new CSAsyncLogin();
                login.Login(Central, words[1], Rest(words, 2));
                // Blocks the command loop, checking every 50 ms, until the login object is no
                // longer alive; only then is its result read.
                while (login.Alive())
                {
                    System.Threading.Thread.Sleep(50);
                }
                Show("CSAsyncLogin", login.getResult());
            };
            Commands["logout"] = words => Show("LogoutUser", Central.LogoutUser());
            Commands["password"] = words => Show("ChangePassword", Central.ChangePassword(words[1], words[2]));
            Commands["admin"] = words => Show("LoginAdmin", Central.LoginAdmin(words[1], words[2]));
            Commands["adminlogout"] = words => Show("LogoutAdmin", Central.LogoutAdmin());
            // With a second word the remote variants are called with it; without one, the local
            // ones.
            Commands["mgt"] = words => Show("LoginMgtSrv", words.Length > 1 ? Central.LoginMgtSrvRemote(words[1]) : Central.LoginMgtSrv());
            Commands["mgtlogout"] = words => Show("LogoutMgtSrv", words.Length > 1 ? Central.LogoutMgtSrvRemote(words[1]) : Central.LogoutMgtSrv());
            Commands["global"] = words =>
            {
                CSProperty old;
                if (words.Length > 2)
                {
                    // global NAME VALUE...: writes an int only when the current value reads with
                    // status 0 and isn't a string property; otherwise, including a name that can't
                    // be read, the rest of the line is written as a string. For an int property a
                    // non-numeric value makes int.Parse throw, which the command loop catches and
                    // prints.
                    Show("WriteGlobalProperty", Central.ReadGlobalProperty(words[1], out old) == 0 && !(old is CSPropertyString)
                        ? Central.WriteGlobalPropertyInt(words[1], int.Parse(words[2]))
                        : Central.WriteGlobalPropertyString(words[1], Rest(words, 2)));
                    return;
                }
                // Without a value the global properties are fetched first; if that fails nothing
                // is listed.
                if (Show("GetGlobalProperties", Central.GetGlobalProperties()) != 0)
                {
                    return;
                }
                ShowProperties(typeof(CSGlobalData), name =>
                {
                    CSProperty property;
                    // A lone "global" lists every CSGlobalData name; "global NAME" lists only that
                    // name, and only when it reads with status 0.
                    return (words.Length == 1 || words[1] == name) && Central.ReadGlobalProperty(name, out property) == 0 ? property.ToString() : null;
                });
            };
            Commands["commitglobal"] = words => Show("CommitGlobalProperties", Central.CommitGlobalProperties());
            Commands["profile"] = words =>
            {
                CSProperty old;
                if (words.Length > 2)
                {
                    // Same choice as for global: an int write only for a readable non-string
                    // property, else the rest of the line as a string.
                    Show("WriteUserProperty", Central.ReadUserProperty(words[1], out old) == 0 && !(old is CSPropertyString)
                        ? Central.WriteUserPropertyInt(words[1], int.Parse(words[2]))
                        : Central.WriteUserPropertyString(words[1], Rest(words, 2)));
                    return;
                }
                if (Show("GetUserProperties", Central.GetUserProperties()) != 0)
                {
                    return;
                }
                ShowProperties(typeof(CSUserData), name =>
                {
                    CSProperty property;
                    return (words.Length == 1 || words[1] == name) && Central.ReadUserProperty(name, out property) == 0 ? property.ToString() : null;
                });
            };
            Commands["commitprofile"] = words => Show("CommitUserProperties", Central.CommitUserProperties());
            Commands["users"] = words =>
            {
                int count;
                // The loop runs over whatever count GetUsers returned; entries that fail to read
                // are skipped without a message.
                Show("GetUsers", Central.GetUsers(out count));
                for (int i = 0; i < count; i++)
                {
                    CSUser user;
                    if (Central.ReadUserAt(i, out user) == 0)
                    {
                        Console.WriteLine("  " + user.EDN + " " + user.LastName + " " + user.FirstName);
                    }
                }
            };
            Commands["calllog"] = words =>
            {
                int count;
                Show("GetCallLog", Central.GetCallLog(out count));
                for (int i = 0; i < count; i++)
                {
                    CSCallLog call;
                    // Unlike users, each entry's read status is printed; the flags are compared
                    // with 1, so any other value prints as outgoing or not answered.
                    if (Show("ReadCallLogAt " + i, Central.ReadCallLogAt(i, out call)) == 0)
                    {
                        Console.WriteLine("  " + call.DateOfBegin + " " + (call.Calltype_incoming == 1 ? "from " : "to ") + call.CorrNumber + " "
                            + call.CorrName + " " + call.CorrFirstName + (call.Calltype_answered == 1 ? " answered" : " not answered") + " cause " + call.Cause);
                    }
                }
            };
            Commands["phonebook"] = words =>
            {
                int count;
                // phonebook [NAME...]: the whole rest of the line is passed as the name, or an
                // empty string when there is none.
                Show("GetPhoneBookByName", Central.GetPhoneBookByName(Rest(words, 1), out count));
                for (int i = 0; i < count; i++)
                {
                    CSPhoneBook entry;
                    if (Central.ReadPhoneBookAt(i, out entry) == 0)
                    {
                        Console.WriteLine("  " + entry.DirNumber + " " + entry.LastName + " " + entry.FirstName);
                    }
                }
            };
            Commands["search"] = words =>
            {
                if (Show("SearchByFullName", Central.SearchByFullName(Rest(words, 1))) != 0)
                {
                    return;
                }
                int status;
                CSUdaContact[] contacts;
                // Only one batch of results is fetched and printed.
                if (Show("GetNextResults", Central.GetNextResults(out status, out contacts)) == 0)
                {
                    Console.WriteLine("search status " + status + ", " + contacts.Length + " found");
                    foreach (CSUdaContact contact in contacts)
                    {
                        Console.WriteLine("  " + contact.FullName + " " + contact.MainTelNumber + " (" + contact.DirSource + ")");
                    }
                }
                bool stopped;
                // Reached whether or not the batch was read, so any search that started is
                // stopped.
                Show("StopSearch", Central.StopSearch(out stopped));
            };
            Commands["license"] = words =>
            {
                if (words.Length > 1)
                {
                    int consumed, total, validity;
                    // license A [B]: both numbers are passed to GetInfoAppLicense, the second as 0
                    // when absent; the counts are printed whatever the status.
                    Show("GetInfoAppLicense", Central.GetInfoAppLicense(int.Parse(words[1]), words.Length > 2 ? int.Parse(words[2]) : 0, out consumed, out total, out validity));
                    Console.WriteLine("consumed " + consumed + " of " + total + ", validity " + validity);
                    return;
                }
                int result, release, obtained, requested, type, expiration;
                Show("GetAppLicense", Central.GetAppLicense(out result, out release, out obtained, out requested, out type, out expiration));
                // A result of 1 shows as licensed and any other value as no licence; release and
                // expiration are read but not printed.
                Console.WriteLine("result " + result + (result == 1 ? " (licensed)" : " (no licence)") + ", obtained " + obtained + ", requested " + requested + ", type " + type);
            };
            Commands["freelicense"] = words => Show("FreeAppLicense", Central.FreeAppLicense());
            Commands["time"] = words =>
            {
                if (words.Length > 1)
                {
                    // Any second word switches to setting the time: a third word is parsed by
                    // DateTime.Parse, else the local current time is sent. Since words split on
                    // spaces, a date with a time must be a single token, such as the sortable form
                    // with a T between them.
                    Show("SetOXOTime", Central.SetOXOTime(words.Length > 2 ? DateTime.Parse(words[2]) : DateTime.Now));
                    return;
                }
                string time;
                int difference;
                // Reading passes an empty string as the first argument and prints the reported
                // difference in seconds.
                Show("GetOXOTime", Central.GetOXOTime("", out time, out difference));
                Console.WriteLine("PBX time " + time + ", difference " + difference + " s");
            };
            Commands["sites"] = words =>
            {
                CSNetwork network;
                CSNode[] nodes;
                // Nodes are listed only when both the network read and getNodes return 0; false is
                // passed as the first argument.
                if (Show("GetNetworkGlobalProperties", Central.GetNetworkGlobalProperties(false, out network)) == 0 && network.getNodes(out nodes) == 0)
                {
                    foreach (CSNode node in nodes)
                    {
                        // Each node property goes through Read, so one the node lacks prints as
                        // empty text.
                        Console.WriteLine("  " + Read(node, CSGlobalData.GUID) + " " + Read(node, CSGlobalData.NAME) + " " + Read(node, CSGlobalData.IP_ADDRESS)
                            + ":" + Read(node, CSGlobalData.HTTP_PORT) + " type " + Read(node, CSGlobalData.SITE_TYPE) + " API " + Read(node, CSGlobalData.API_VERSION));
                    }
                }
            };
            // addsite HOST PORT [https], with the same https rule as connect.
            Commands["addsite"] = words => Show("AddNode", Central.AddNode(words[1], int.Parse(words[2]), words.Length > 3 && words[3] == "https"));
            Commands["delsite"] = words => Show("DeleteNode", Central.DeleteNode(words[1]));
            Commands["userstate"] = words =>
            {
                CSUserState state;
                // userstate A B: the second word is passed as the first argument and the first
                // word as the second.
                if (Show("GetUserState", Central.GetUserState(words[2], words[1], out state)) == 0)
                {
                    ShowProperties(typeof(CSUserStateData), name => Read(state, name));
                }
            };
            Commands["userprofile"] = words =>
            {
                CSUserProfile profile;
                if (Show("GetUserProfile", Central.GetUserProfile(words[2], words[1], out profile)) == 0)
                {
                    // Another user's profile is listed with the same CSUserData names that the
                    // profile command uses.
                    ShowProperties(typeof(CSUserData), name => Read(profile, name));
                }
            };
            Commands["sitebook"] = words =>
            {
                CSPhoneBookEntry[] book;
                if (Show("GetPhoneBook", Central.GetPhoneBook(words[1], out book)) == 0)
                {
                    foreach (CSPhoneBookEntry entry in book)
                    {
                        Console.WriteLine("  " + entry.directoryNumber + " " + entry.annuName + " " + entry.annuFirstName + " type " + entry.subscriberType);
                    }
                }
            };
            Commands["speeddial"] = words =>
            {
                CSExternalSubscriber[] subscribers;
                if (Show("GetExternalSubscribers", Central.GetExternalSubscribers(words[1], out subscribers)) == 0)
                {
                    foreach (CSExternalSubscriber subscriber in subscribers)
                    {
                        Console.WriteLine("  " + subscriber.shortNumber + " " + subscriber.name + " " + subscriber.firstName + " " + subscriber.externalCallNumber);
                    }
                }
            };
            Commands["sync"] = words =>
            {
                CSPhoneBookSynchronizer synchronizer;
                if (Show("GetPhoneBookSynchronizer", Central.GetPhoneBookSynchronizer(out synchronizer)) != 0)
                {
                    return;
                }
                // Handlers are attached before FullSynchronization so the events it raises are
                // printed.
                synchronizer.GlobalSynchroEvent += (sender, e) => Console.WriteLine("event: " + e.Status + " " + e.Info);
                synchronizer.SiteStatusEvent += (sender, e) => Console.WriteLine("event: site " + e.Guid + " " + e.Status + " " + e.Info);
                Show("FullSynchronization", synchronizer.FullSynchronization());
            };
            // error CODE: apart from the message lookup no service call is made; the number is
            // printed with its text.
            Commands["error"] = words => Show("GetErrorMessageFromCode", int.Parse(words[1]));
            Commands["release"] = words =>
            {
                int release;
                string target;
                // The global properties are fetched before the release and target are read; each
                // status is printed, and the values are printed whatever the statuses.
                Show("GetGlobalProperties", Central.GetGlobalProperties());
                Show("GetOxoRelease", Central.GetOxoRelease(out release));
                Show("GetOxoTarget", Central.GetOxoTarget(out target));
                Console.WriteLine("release " + release + ", target " + target);
            };
        }
    }
}
