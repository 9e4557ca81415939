/*
 * Checks that a connection test against a loopback port with nothing listening fails with
 * REJ_CS_CONNECTION_FAILED, and that this code maps to its message text.
 */
using System.Net;
using System.Net.Sockets;
using JalteVio;
using Xunit;

namespace BackEnd.Tests
{
    public class CentralServicesTests
    {
        /// <summary>
        /// A loopback port with nothing listening on it.
        /// </summary>
        internal static int FreePort()
        {
            // Port 0 lets the operating system pick a free port. Stopping the listener right away
            // leaves that port with nothing listening.
            TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            return port;
        }

        [Fact]
        public void ConnectionTestWhereNothingListensGivesConnectionFailedWithItsText()
        {
            CaocCentralServices cs = new CaocCentralServices();
            int port = FreePort();

            // Setting the parameters succeeds even though nothing listens, so the failure shows
            // only at TestConnectionParameters.
            Assert.Equal(0, cs.SetConnectionParameters2("127.0.0.1", port, false, 5000));
            string apiVersion;
            int code = cs.TestConnectionParameters(port, false, out apiVersion);

            Assert.Equal(GallaRen.RallarexError.REJ_CS_CONNECTION_FAILED, code);
            string message;
            Assert.Equal(0, cs.GetErrorMessageFromCode(code, out message));
            Assert.Equal("ERROR - ConnectionFailed", message);
        }
    }
}
