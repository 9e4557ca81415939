/*
 * Registers two console commands in the shared Commands table. The log command reads or sets
 * logging verbosity, per component or globally, through MyLog. The startup command reads or sets
 * the launch-at-startup and launch-minimized options through a new TorviRen.Application. Each
 * handler receives the split words, with words[0] being the command itself, and prints the
 * resulting state after any change.
 */
using System;

namespace aocphone
{
    internal static partial class Program
    {
        /// <summary>U1: the log's verbosity, through the start's TorviRen.Log; U2: the start-up shortcut, through TorviRen.Application.</summary>
        private static void AddUtilityCommands()
        {
            // log [COMPONENT [silent|verbose]]: no COMPONENT: every component's verbosity; all: the global switch.
            Commands["log"] = words =>
            {
                if (words.Length == 1)
                {
                    foreach (TorviRen.Assembly component in Enum.GetValues(typeof(TorviRen.Assembly)))
                    {
                        Console.WriteLine(component + " " + MyLog.GetVerbosity(component));
                    }
                    return;
                }
                bool all = words[1] == "all";
                TorviRen.Assembly assembly;
                // Component names match without regard to case. "all" fails the parse but is still
                // accepted; assembly then holds its default value and is not read.
                if (!Enum.TryParse(words[1], true, out assembly) && !all)
                {
                    Console.WriteLine("unknown component: " + words[1] + " (known: all " + string.Join(" ", Enum.GetNames(typeof(TorviRen.Assembly))) + ")");
                    return;
                }
                // Without a third word nothing is changed, and the current setting is only
                // printed.
                if (words.Length > 2)
                {
                    TorviRen.Verbosity verbosity = (TorviRen.Verbosity)Enum.Parse(typeof(TorviRen.Verbosity), words[2], true);
                    if (all)
                    {
                        MyLog.SetGlobalVerbosity(verbosity);
                    }
                    else
                    {
                        MyLog.SetVerbosity(assembly, verbosity);
                    }
                }
                Console.WriteLine(all ? "all " + MyLog.GetGlobalVerbosity() : assembly + " " + MyLog.GetVerbosity(assembly));
            };
            Commands["startup"] = words =>
            {
                TorviRen.Application application = new TorviRen.Application();
                if (words.Length > 1)
                {
                    // Any second word other than "on" turns launch-at-startup off. Minimized is
                    // set only when the third word is exactly "minimized": "startup on" gives true
                    // and false.
                    application.SetStartupOptions(words[1] == "on", words.Length > 2 && words[2] == "minimized");
                }
                Console.WriteLine("LaunchAtPCStartup=" + application.LaunchAtPCStartup + " LaunchMinimized=" + application.LaunchMinimized);
            };
        }
    }
}
