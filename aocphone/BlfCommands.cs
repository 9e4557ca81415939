using System;
using System.Linq;

namespace aocphone
{
    internal static partial class Program
    {
        /// <summary>The telephony session on the start's central services, created by the first command that needs it.</summary>
        private static ValtaZa.Session session;

        private static ValtaZa.Session Session
        {
            get
            {
                if (session == null)
                {
                    session = new ValtaZa.Session();
                    session.CentralServices = Central;
                }
                return session;
            }
        }

        /// <summary>The busy-lamp-field window, created by the first blf command.</summary>
        private static vellaTra.BlfForm Blf;

        /// <summary>B1–B4: the busy-lamp-field window (vellaTra.BlfForm), driven as its host drives it.</summary>
        private static void AddBlfCommands()
        {
            // blf [PROFILE]: PROFILE 0 Basic .. 3 Operator (default 3), after connect and login.
            // The window connects the start's session's supervision and shows itself once Connected reports success;
            // later blf commands show it again, or open a new one once it was closed or never connected.
            Commands["blf"] = words =>
            {
                if (Blf != null && !Blf.IsDisposed)
                {
                    Blf.Invoke(new Action<bool>(Blf.DisplayBlf), true);
                    return;
                }
                vellaTra.BlfForm form = Blf = new vellaTra.BlfForm();
                Blf.CentralServices = Central;
                Blf.Session = Session;
                Blf.Profile = words.Length > 1 ? int.Parse(words[1]) : 3;
                Blf.Attached = false;
                Blf.Connected += ok =>
                {
                    Console.WriteLine("blf Connected " + ok);
                    if (ok)
                    {
                        Blf.DisplayBlf(true);
                    }
                    else if (Blf == form)
                    {
                        Blf = null;
                    }
                };
                Blf.BlfClosing += (ref bool bCloseAllowed) => Console.WriteLine("blf BlfClosing");
                Blf.CallTransferred += (caller, called) => Console.WriteLine("blf CallTransferred " + caller + " " + called);
                Blf.MakeConsultCall += (number, first, last) => Console.WriteLine("blf MakeConsultCall " + number + " " + first + " " + last);
                Blf.FormActivated += () => Console.WriteLine("blf FormActivated");
                Console.WriteLine("Connect=" + Blf.Connect());
            };
            // blfhide, and blf on a shown window, go through the window's own thread, as blfclose does.
            Commands["blfhide"] = words => Blf.Invoke(new Action<bool>(Blf.DisplayBlf), false);
            // blfclose: closes the window (its thread ends), as the host does when it quits.
            Commands["blfclose"] = words => Blf.Invoke(new Action(((vellaTra.IBlfForm)Blf).Close));
            // blfsearch [TEXT]: the cards whose "Last First" starts with TEXT; none given ends the search.
            Commands["blfsearch"] = words => Console.WriteLine("SearchUser=" + Blf.SearchUser(Rest(words, 1)));
            // blfemployee NUMBER [NAME]
            Commands["blfemployee"] = words => PrintCard(Blf.getEmployee(Rest(words, 2), words[1]));
            // blfgroup TEAM: the team's cards and its assistant.
            Commands["blfgroup"] = words =>
            {
                int count = Blf.SelectGroup(Rest(words, 1));
                Console.WriteLine("SelectGroup=" + count);
                for (int i = 0; i < count; i++)
                {
                    PrintCard(Blf.getCurrentGroupItem(i));
                }
                Console.Write("assistant: ");
                PrintCard(Blf.getGroupAssistant(Rest(words, 1)));
            };
            Commands["blfteams"] = words => Console.WriteLine(string.Join(", ", Blf.GroupList().Cast<string>()));
        }

        private static void PrintCard(vellaTra.UserControl card)
        {
            Console.WriteLine(card == null ? "none" : card.Edn + " " + card.FirstName + " " + card.LastName + " [" + card.PcxSite + "] " + card.CurrentPhoneSetStateText + (card.Group != "" ? " team " + card.Group : ""));
        }
    }
}
