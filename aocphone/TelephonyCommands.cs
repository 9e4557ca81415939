/*
 * Telephony commands on one line held in Line. The line command adds and monitors that line on the
 * host and port the central connect command set, and every other command then acts on it or on one
 * of its calls. Call commands pick their call through CurrentCall, or through ReferenceCall for
 * transfer and conference; these throw when there is no line or no call, and the command loop
 * prints the exception. Each call the line reports afterwards is hooked by Watch, which prints its
 * events. The vm record and vm forward commands leave a message in Recording for vm send.
 */
using System;
using System.Linq;
using ValtaZa;

namespace aocphone
{
    internal static partial class Program
    {
        /// <summary>The line the last line command added and monitors.</summary>
        private static ExtensionItem Line;

        /// <summary>The line's current call: the one CallItems names current, else the newest.</summary>
        private static CallItem CurrentCall
        {
            // Throws before any call command can touch a missing line.
            get
            {
                if (Line == null)
                {
                    throw new InvalidOperationException("no line: add one with line LOGIN PASSWORD");
                }
                CallItem[] calls = Line.CallItems.Cast<CallItem>().ToArray();
                // Prefers the call whose EntryID equals the collection's current entry; with no
                // match it takes the last in enumeration order. E.g. entries 3 and 5 with current
                // 7 give call 5; an empty list gives null and the throw below.
                CallItem call = calls.FirstOrDefault(c => c.EntryID == Line.CallItems.CurrentCallEntryID) ?? calls.LastOrDefault();
                if (call == null)
                {
                    throw new InvalidOperationException("the line has no call");
                }
                return call;
            }
        }

        /// <summary>The line's call that has a consultation call, else the current call.</summary>
        private static CallItem ReferenceCall
        {
            // Takes the first call that has a consultation call attached, so after consult the
            // original call is transferred or conferenced; without one it falls back to
            // CurrentCall and its checks.
            get { return Line.CallItems.Cast<CallItem>().FirstOrDefault(c => c.AssociatedConsultationCall != null) ?? CurrentCall; }
        }

        private static string Text(Address address)
        {
            // A null address prints as nothing, and Trim drops the space when either the number or
            // the name is empty.
            return address == null ? "" : (address.DialableNumber + " " + address.Name).Trim();
        }

        private static void Event(string text)
        {
            Console.WriteLine("event: " + text);
        }

        /// <summary>Prints the events of a call of the line as it raises them.</summary>
        private static void Watch(CallItem call)
        {
            // The id is built at each event, so it shows the CallID the call has when the event
            // fires.
            Func<string> id = () => "call " + call.CallID;
            call.Offering += (ref Address caller, ref CallItem.aocCallOrigin origin, ref CallItem.aocCallReason reason) => Event(id() + " offering from " + Text(caller) + " (" + origin + ", " + reason + ")");
            call.Alerting += (ref Address address) => Event(id() + " alerting " + Text(address));
            call.Connected += (ref Address address) => Event(id() + " connected " + Text(address));
            call.NewConnected += (ref Address from, ref Address to) => Event(id() + " now connected to " + Text(to));
            call.OnHold += () => Event(id() + " on hold");
            call.Reconnected += (ref Address address) => Event(id() + " reconnected " + Text(address));
            call.ReOffering += () => Event(id() + " offered again");
            call.OnHoldForConsultation += () => Event(id() + " on hold for consultation");
            call.ConsultationAlerting += (ref Address address) => Event(id() + " consultation alerting " + Text(address));
            call.ConsultationConnected += (ref Address address) => Event(id() + " consultation connected " + Text(address));
            call.ConsultationOnHold += () => Event(id() + " consultation on hold");
            call.ConsultationCleared += () => Event(id() + " consultation cleared");
            call.Conferenced += () => Event(id() + " conferenced");
            call.Init += () => Event(id() + " dialing");
            call.Releasing += () => Event(id() + " releasing");
            call.Cleared += (ref Address address, ref CallItem.aocCallReason reason) => Event(id() + " cleared " + Text(address) + " (" + reason + ")");
            call.PropertyChange += (ref CallItem.aocCallProperties property, ref object value) =>
            {
                // Of all property changes only state and capabilities are printed; the cast to
                // object gives both branches of the conditional one type.
                if (property == CallItem.aocCallProperties.PropState || property == CallItem.aocCallProperties.PropCapabilities)
                {
                    Event(id() + " " + property + " " + (property == CallItem.aocCallProperties.PropState ? (object)call.State : call.Capabilities));
                }
            };
        }

        /// <summary>T1-T7: a line of the start's session, its calls, forwards, number translation, voice mail and IP set.</summary>
        private static void AddTelephonyCommands()
        {
            // line LOGIN PASSWORD [EXT]: adds the line on the PBX the connect command named (T1) and monitors it (T2).
            Commands["line"] = words =>
            {
                string host;
                int port, timeout;
                // The line is opened on the same host and port as the central connection, with
                // that port used for both Port and EvtPort.
                Central.GetConnectionParameters(out host, out port, out timeout);
                ExtensionItems lines = Session.ExtensionItems;
                lines.Hostname = host;
                lines.Port = port.ToString();
                lines.EvtPort = port.ToString();
                ExtensionItem line = null;
                // Add fills line through the ref argument; a null line afterwards means nothing
                // was added, and the command stops once the code is printed.
                int code = lines.Add(words[1], words[2], ref line);
                Console.WriteLine("Add: " + code + (line == null ? ", line not added" : ", line " + line.UserLogin + " number " + line.Address + " session " + line.SessionID));
                if (line == null)
                {
                    return;
                }
                // An EXT word is only compared with the line's number and reported when it
                // differs; it changes nothing.
                if (words.Length > 3 && words[3] != line.Address)
                {
                    Console.WriteLine("note: " + words[3] + " is not the line's number");
                }
                // Line is replaced before the handlers are hooked, so later commands act on this
                // line; an earlier line keeps its own handlers.
                Line = line;
                line.Monitoring += (ref string ext) => Event("line " + ext + " monitored");
                line.MonitoringStop += (ref string ext) => Event("line " + ext + " monitoring stopped");
                line.PropertyChange += (ref ExtensionItem.aocExtensionProperties property, ref object value) => Event("line " + property + " " + value);
                line.CustomPropertyChange += (ref string name, ref object value) => Event("line " + name + " " + value);
                line.UnanswdCallNotif += () => Event("line unanswered call");
                // Only calls added after this point are watched; each is looked up by the key the
                // event passes.
                line.CallItems.NewCallItem += (ref object key) => Watch(line.CallItems[key]);
                ExtensionItem.aocMonitorModes mode = ExtensionItem.aocMonitorModes.Client_DiallerNotInSysTray;
                string login = "", password = "";
                // Monitoring starts in the dialler mode set above with an empty login and
                // password, and its result is printed.
                Console.WriteLine("Monitor: " + line.Monitor(ref mode, ref login, ref password));
            };
            Commands["call"] = words =>
            {
                string number = words[1];
                // call NUMBER: only the one word is dialled; the printed entry id is the value
                // CurrentCall matches against the current entry.
                CallItem call = Line.CallItems.MakeCall(ref number);
                Console.WriteLine("MakeCall: " + (call == null ? "no call" : "call " + call.EntryID));
            };
            Commands["answer"] = words => Console.WriteLine("Answer: " + CurrentCall.Answer());
            Commands["hangup"] = words => Console.WriteLine("Clear: " + CurrentCall.Clear());
            Commands["hold"] = words => Console.WriteLine("Hold: " + CurrentCall.Hold());
            // Reconnects the first call in the on-hold state; with none, First throws and the
            // command loop prints the error.
            Commands["retrieve"] = words => Console.WriteLine("Reconnect: " + Line.CallItems.Cast<CallItem>().First(c => c.State == CallItem.aocCallStates.CallStateOnHold).Reconnect());
            Commands["consult"] = words => Console.WriteLine("ConsultationCall: " + CurrentCall.ConsultationCall(words[1]));
            Commands["transfer"] = words =>
            {
                int consultation = -1;
                Console.WriteLine("Transfer: " + ReferenceCall.Transfer(false, ref consultation));
            };
            Commands["blindtransfer"] = words =>
            {
                string number = words[1];
                bool toVoiceMail = false;
                Console.WriteLine("BlindTransfer: " + CurrentCall.BlindTransfer(ref number, ref toVoiceMail));
            };
            Commands["conference"] = words =>
            {
                CallItem call = ReferenceCall;
                // The attached consultation's CallID is passed when there is one, else -1.
                int consultation = call.AssociatedConsultationCall == null ? -1 : call.AssociatedConsultationCall.CallID;
                Console.WriteLine("Conference: " + call.Conference(ref consultation));
            };
            Commands["deflect"] = words =>
            {
                string number = words[1];
                Console.WriteLine("Deflect: " + CurrentCall.Deflect(ref number));
            };
            Commands["dtmf"] = words =>
            {
                string digits = words[1];
                Console.WriteLine("GenerateDTMFDigits: " + CurrentCall.GenerateDTMFDigits(ref digits));
            };
            // pickup and unpark pass the rest of the line and print no result.
            Commands["pickup"] = words => Line.Pickup(Rest(words, 1));
            Commands["park"] = words => Console.WriteLine("Park: " + CurrentCall.Park());
            // record start|stop|pause|continue|cancel: recording the current call (kept in the line's mailbox)
            Commands["record"] = words =>
            {
                CallItem call = CurrentCall;
                // Any word other than start, stop, pause or continue cancels the recording; the
                // cast gives the nested conditional one delegate type.
                Func<int> step = words[1] == "start" ? call.StartRecord : words[1] == "stop" ? call.StopRecord
                    : words[1] == "pause" ? call.PauseRecord : words[1] == "continue" ? (Func<int>)call.ContinueRecord : call.CancelRecord;
                Console.WriteLine("record " + words[1] + ": " + step());
            };
            Commands["unpark"] = words => Line.UnPark(Rest(words, 1));

            // forward immediate|busy|noanswer|text NUMBER [SECONDS] | forward vm immediate|busy|noanswer | forward off (T4)
            Commands["forward"] = words =>
            {
                // Voice-mail forwarding is set from the first word before anything else, so every
                // forward command, off included, sets or clears it.
                Line.ForwardToVoiceMail = words[1] == "vm";
                string kind = Line.ForwardToVoiceMail ? words[2] : words[1];
                // Each kind word maps to a mode value for Forward, with off giving 0; any unknown
                // word gives -1, which is still passed on.
                int mode = kind == "off" ? 0 : kind == "immediate" ? 1 : kind == "busy" ? 16 : kind == "noanswer" ? 1048576 : kind == "text" ? 16777216 : -1;
                string number = Line.ForwardToVoiceMail || mode == 0 ? "" : words[2];
                // Seconds default to 20 and are passed in milliseconds. E.g. "forward noanswer
                // 1234 30" sends the noanswer mode, 1234 and 30000, while "forward vm busy" sends
                // the busy mode, an empty number and 20000.
                int seconds = words.Length > 3 && !Line.ForwardToVoiceMail ? int.Parse(words[3]) : 20;
                Line.Forward(mode, number, seconds * 1000);
            };
            // Any word but on turns do-not-disturb off.
            Commands["dnd"] = words => Line.DND = words[1] == "on";
            // nomad NUMBER | nomad off
            Commands["nomad"] = words =>
            {
                string number = words[1];
                // The word off logs out; any other word is the number to log in with.
                Console.WriteLine(number == "off" ? "nomadLogout: " + Line.nomadLogout() : "nomadLogin: " + Line.nomadLogin(ref number));
            };
            Commands["linestate"] = words => Console.WriteLine("line " + Line.UserLogin + ": " + Line.ConnectionState + ", DND " + Line.DND
                + ", immediate " + Line.UncondForward + ", busy " + Line.OnBusyForward + ", no answer " + Line.OnDelayForward
                + " after " + Line.FwdDelay + " s, voice mail " + Line.ForwardToVoiceMail + ", calls " + string.Join(", ", Line.CallItems.Cast<CallItem>().Select(c => c.CallID + " " + c.State + " " + Text(c.CurrentAddress))));

            // translate NUMBER (T5): canonical and dialable forms from the line's location settings.
            Commands["translate"] = words =>
            {
                string number = Rest(words, 1);
                Address address = new Address();
                // TranslateAddress fills the new Address; the number is the whole rest of the
                // line, so it may contain spaces.
                Line.TranslateAddress(ref number, ref address);
                Console.WriteLine("canonical " + address.CanonicalNumber + ", dialable " + address.DialableNumber);
            };

            // vm login [PASSWORD] | list | play N | pause N | stop N | delete N | forward N NUMBER | record | send NUMBER | mode [MODE] | logout (T6)
            Commands["vm"] = words =>
            {
                MessagesManager box = Line.MessagesManager;
                MailBoxItems items = box.MailBoxItems;
                // Messages are addressed by the 1-based index that list prints, parsed from the
                // third word only when a case calls item.
                Func<MailBoxItem> item = () => items.ItemByIndex(int.Parse(words[2]));
                int position = 0;
                switch (words[1])
                {
                    case "login":
                        // Without a password word the line's own password is used, with the line's
                        // login as the second argument.
                        box.Login(words.Length > 2 ? words[2] : Line.UserPassword, Line.UserLogin);
                        Console.WriteLine("mailbox session " + Line.session.VMSessionID);
                        break;
                    case "logout":
                        box.Logout();
                        break;
                    case "list":
                        items.UpdateMailBoxItemList();
                        // Refreshes the list first, then prints indexes 1 through Count, the
                        // numbers that play, pause, stop, delete and forward take.
                        for (int i = 1; i <= items.Count; i++)
                        {
                            MailBoxItem m = items.ItemByIndex(i);
                            Console.WriteLine(i + ": " + m.MsgId + " from " + m.CallerNb + " " + m.Caller + ", " + m.Duration + " s" + (m.UnRead ? ", new" : ""));
                        }
                        break;
                    case "play":
                        // Playback is asked from position 0, and the position the call returns is
                        // printed.
                        Console.WriteLine("Play: " + item().Play(ref position) + " at " + position);
                        break;
                    case "pause":
                        Console.WriteLine("Pause: " + item().Pause(ref position) + " at " + position);
                        break;
                    case "stop":
                        Console.WriteLine("Stop: " + item().Stop());
                        break;
                    case "delete":
                        items.DeleteMessage(item().MsgId);
                        // The list is refreshed so that the printed count and later indexes
                        // reflect the deletion.
                        items.UpdateMailBoxItemList();
                        Console.WriteLine(items.Count + " messages");
                        break;
                    case "forward":
                    case "record":
                        RecordItem record = null;
                        // record starts a new message in the box, and forward starts one from
                        // message N; either fills record, which is then kept in Recording for vm
                        // send.
                        Console.WriteLine((words[1] == "record" ? "Record: " + box.Record(ref record) : "Forward: " + item().Forward(ref record)));
                        Recording = record;
                        break;
                    case "send":
                        // Each word after send becomes a destination mailbox number, and the
                        // message sent is the one the last record or forward left.
                        RecordDestination[] destinations = words.Skip(2).Select(n => new RecordDestination { MailboxNumber = n }).ToArray();
                        Console.WriteLine("Send: " + Recording.Send(ref destinations));
                        break;
                    case "mode":
                        if (words.Length > 2)
                        {
                            // The mode name is matched case-insensitively against the enum, and an
                            // unknown name throws, which the command loop catches; with or without
                            // a new mode, the mode is then read back and printed.
                            box.setMailBox((MessagesManager.lanralinMailBoxMode)Enum.Parse(typeof(MessagesManager.lanralinMailBoxMode), words[2], true));
                        }
                        int number = 0;
                        MessagesManager.lanralinMailBoxMode current = MessagesManager.lanralinMailBoxMode.None;
                        box.getMailBox(ref number, ref current);
                        Console.WriteLine("mailbox " + number + " mode " + current);
                        break;
                    default:
                        Console.WriteLine("vm: login, logout, list, play, pause, stop, delete, forward, record, send, mode");
                        break;
                }
            };

            // ipset on|off (T7): the line's IP set: the IP-set line is the one registered as EdnIP, attached
            // at the address of the PBX the connect command named.
            Commands["ipset"] = words =>
            {
                var settings = new aocutils.CRegSettings();
                // The settings are keyed by the company name from IpApi's assembly version info
                // and a fixed application name.
                settings.Company = System.Diagnostics.FileVersionInfo.GetVersionInfo(typeof(IpApi).Assembly.Location).CompanyName;
                settings.AppName = "TSpi_CSTA";
                if (words[1] == "on")
                {
                    // on stores the line's login and switch address before IPSetInit, so the
                    // settings are in place when the IP set starts.
                    settings.SaveSetting("Provider", "EdnIP", Line.UserLogin);
                    settings.SaveSetting("Provider", "IpAddress", Line.SwitchInfo);
                    int code = 0;
                    // Prints the code IPSetInit sets as an IpApi.ipApiError name, and whether a
                    // handset object now exists.
                    Console.WriteLine("IPSetInit: " + Line.IPAPI.IPSetInit(ref code) + " (" + (IpApi.ipApiError)code + "), handset " + (Line.IPAPI.MyHandset != null));
                }
                else
                {
                    // off closes the IP set first, then clears the stored login.
                    Console.WriteLine("IPSetClose: " + Line.IPAPI.IPSetClose());
                    settings.SaveSetting("Provider", "EdnIP", "");
                }
            };
        }

        /// <summary>The message the last vm record or vm forward started, which vm send sends.</summary>
        private static RecordItem Recording;
    }
}
