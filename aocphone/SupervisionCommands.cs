using System;
using ValtaZa.Supervision;

namespace aocphone
{
    internal static partial class Program
    {
        private static bool supervisionWatched;

        private static string DeviceText(Device device)
        {
            return device.Number + " " + (device.Firstname + " " + device.Name).Trim() + ": " + device.State + ", forward " + device.ForwardState
                + (string.IsNullOrEmpty(device.Destination) ? "" : " to " + device.Destination);
        }

        private static void WatchDevice(Site site, Device device)
        {
            device.ChangeEvent += (sender, e) => Console.WriteLine("event: device " + site.Name + " " + DeviceText(device));
        }

        /// <summary>T8: the supervision of the users' phones across the sites of the network (Session.Supervision).</summary>
        private static void AddSupervisionCommands()
        {
            // supervise [local]: loads the network's sites (only the local one with "local") and connects each; their
            // connection changes and device changes are printed as they arrive. The local site is supervised through
            // the first line (line command).
            Commands["supervise"] = words =>
            {
                SupervisionManager supervision = Session.Supervision;
                if (!supervisionWatched)
                {
                    supervisionWatched = true;
                    supervision.PbxList.Added += (sender, e) =>
                    {
                        Site site = supervision.PbxList.GetSiteFromGuid(e.GUID);
                        // a polled site reports its status after each poll: only changes are printed
                        ConnectionStatus? last = null;
                        site.ConnectionStatusChangeEventHandler += (s, status) =>
                        {
                            if (last != status.ConnectionStatus)
                            {
                                last = status.ConnectionStatus;
                                Console.WriteLine("event: site " + site.Name + " " + status.ConnectionStatus);
                            }
                        };
                        site.Devices.Added += (s, d) => WatchDevice(site, d.Device);
                        foreach (Device device in site.Devices)
                        {
                            WatchDevice(site, device);
                        }
                    };
                }
                Console.WriteLine("Connect=" + supervision.Connect(words.Length > 1 && words[1] == "local"));
                Commands["supervision"](words);
            };
            // supervision: the sites with their connection and their devices with state, forward state and destination.
            Commands["supervision"] = words =>
            {
                foreach (Site site in Session.Supervision.PbxList)
                {
                    Console.WriteLine("site " + site.Name + " (" + site.Location + ", " + site.IPAddress + ":" + site.Port + "): " + site.ConnectionStatus);
                    foreach (Device device in site.Devices)
                    {
                        Console.WriteLine("  " + DeviceText(device));
                    }
                }
            };
            Commands["unsupervise"] = words => Console.WriteLine("Disconnect=" + Session.Supervision.Disconnect());
        }
    }
}
