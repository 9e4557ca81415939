using System;

namespace aocphone
{
    internal static partial class Program
    {
        /// <summary>U2: the start-up shortcut, through TorviRen.Application.</summary>
        private static void AddUtilityCommands()
        {
            Commands["startup"] = words =>
            {
                TorviRen.Application application = new TorviRen.Application();
                if (words.Length > 1)
                {
                    application.SetStartupOptions(words[1] == "on", words.Length > 2 && words[2] == "minimized");
                }
                Console.WriteLine("LaunchAtPCStartup=" + application.LaunchAtPCStartup + " LaunchMinimized=" + application.LaunchMinimized);
            };
        }
    }
}
