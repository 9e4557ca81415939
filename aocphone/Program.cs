using System;
using System.Collections.Generic;

namespace aocphone
{
    /// <summary>
    /// The start of the telephony client's back end: reads one command a line from standard input
    /// until "quit" or the end of input, calls the parts' classes and prints what they return.
    /// Each part's commands stand in their own file (the Add...Commands methods).
    /// </summary>
    internal static partial class Program
    {
        /// <summary>The process's log: what every part logs goes to the log file.</summary>
        internal static readonly TorviRen.Log MyLog = new TorviRen.Log();

        private static readonly Dictionary<string, Action<string[]>> Commands =
            new Dictionary<string, Action<string[]>>(StringComparer.OrdinalIgnoreCase);

        private static int Main()
        {
            AddUtilityCommands();
            AddLdapCommands();
            AddUpdateCommands();
            AddCentralCommands();
            AddBlfCommands();
            AddSupervisionCommands();
            AddTelephonyCommands();

            string line;
            while ((line = Console.ReadLine()) != null)
            {
                string[] words = line.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
                if (words.Length == 0)
                {
                    continue;
                }
                if (words[0] == "quit")
                {
                    break;
                }
                Action<string[]> command;
                if (!Commands.TryGetValue(words[0], out command))
                {
                    Console.WriteLine("unknown command: " + words[0] + " (known: " + string.Join(" ", Commands.Keys) + ")");
                    continue;
                }
                try
                {
                    command(words);
                }
                catch (Exception e)
                {
                    Console.WriteLine("error: " + e.GetType().Name + ": " + e.Message);
                }
            }
            // Closes what the commands opened, as the client does when it closes.
            if (session != null)
            {
                session.Dispose();
            }
            return 0;
        }

        /// <summary>The words after the command from index <paramref name="from"/>, joined by spaces.</summary>
        internal static string Rest(string[] words, int from)
        {
            return words.Length > from ? string.Join(" ", words, from, words.Length - from) : "";
        }
    }
}
