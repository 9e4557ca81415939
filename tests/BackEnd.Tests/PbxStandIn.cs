using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;

namespace BackEnd.Tests
{
    /// <summary>
    /// The PBX stand-in (stubs/pbx with its pbx.json), its sites moved to a loopback block of their
    /// own (Block + "1" to "4"), the first on a free port; it also listens on port 80 of each (it must
    /// run as root for that), where the client finds the management server. Dispose stops it.
    /// </summary>
    internal sealed class PbxStandIn : IDisposable
    {
        public readonly string Block;
        public readonly int Port;
        private readonly string data;
        private readonly Process pbx;

        public PbxStandIn()
        {
            Random random = new Random(Guid.NewGuid().GetHashCode());
            Block = "127." + random.Next(10, 250) + "." + random.Next(1, 250) + ".";
            TcpListener listener = new TcpListener(IPAddress.Parse(Block + "1"), 0);
            listener.Start();
            Port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();

            string root = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(root, "stubs", "pbx", "pbx.py")))
            {
                root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar));
            }
            string dir = Path.Combine(root, "stubs", "pbx");
            data = Path.GetTempFileName();
            File.WriteAllText(data, File.ReadAllText(Path.Combine(dir, "pbx.json")).Replace("\"127.0.0.", "\"" + Block));
            ProcessStartInfo start = new ProcessStartInfo("python3", "pbx.py --data " + data + " --port " + Port);
            start.WorkingDirectory = dir;
            start.UseShellExecute = false;
            start.RedirectStandardOutput = true;
            pbx = Process.Start(start);
            while (pbx.StandardOutput.ReadLine() != "pbx: ready")
            {
            }
        }

        public void Dispose()
        {
            pbx.Kill();
            pbx.WaitForExit();
            File.Delete(data);
        }
    }
}
