// Stand-in for the COM library DETECSRVLib, which finds the PBX servers of the local network for the
// Add Site dialog (vellaTra's AddSiteForm). Only the members that dialog calls. Its network protocol
// is not known here, so this looks for the servers among this machine's own addresses: an address
// counts as a server when something answers a TCP connection on the port the DETECSRV_PORT
// environment variable names (80 when unset) within the timeout.
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;

namespace detecsrvlib
{
    public interface FindSrv
    {
        int Initialize();
        int DiscoverSrvAddress(int timeout);
        int Discover_Count { get; }
        string Discover_FirstSrvAddress { get; }
        string Discover_NextSrvAddress { get; }
    }

    public class FindSrvClass : FindSrv
    {
        private List<string> found = new List<string>();
        private int next;
        private int port;

        /// <summary>Reads the port; 0 when it is a valid number, 1 otherwise.</summary>
        public int Initialize()
        {
            string setting = Environment.GetEnvironmentVariable("DETECSRV_PORT");
            return int.TryParse(string.IsNullOrEmpty(setting) ? "80" : setting, out port) ? 0 : 1;
        }

        /// <summary>Probes each IPv4 address of the machine, timeout in seconds; 0 when done.</summary>
        public int DiscoverSrvAddress(int timeout)
        {
            found.Clear();
            next = 0;
            List<IPAddress> addresses = new List<IPAddress>();
            foreach (NetworkInterface nic in NetworkInterface.GetAllNetworkInterfaces())
            {
                foreach (UnicastIPAddressInformation unicast in nic.GetIPProperties().UnicastAddresses)
                {
                    if (unicast.Address.AddressFamily == AddressFamily.InterNetwork && !addresses.Contains(unicast.Address))
                    {
                        addresses.Add(unicast.Address);
                    }
                }
            }
            foreach (IPAddress address in addresses)
            {
                using (TcpClient client = new TcpClient())
                {
                    try
                    {
                        if (client.ConnectAsync(address, port).Wait(timeout * 1000))
                        {
                            found.Add(address.ToString());
                        }
                    }
                    catch (AggregateException)
                    {
                    }
                }
            }
            return 0;
        }

        public int Discover_Count
        {
            get { return found.Count; }
        }

        public string Discover_FirstSrvAddress
        {
            get
            {
                next = 0;
                return Discover_NextSrvAddress;
            }
        }

        public string Discover_NextSrvAddress
        {
            get { return next < found.Count ? found[next++] : string.Empty; }
        }
    }
}
