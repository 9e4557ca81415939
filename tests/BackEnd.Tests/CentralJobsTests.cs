/*
 * Runs the central-services jobs of CaocCentralServices against a PbxStandIn that each test
 * creates for itself. xUnit builds a new class instance for every fact, so the `pbx` field is new
 * for each test, and Dispose ends it afterwards. Most tests begin through Login or Admin, which
 * connect to the site at `pbx.Block + "1"`. The tests then call a job and check for 0 on success
 * or for a specific GallaRen.RallarexError code. The expected names, numbers and counts are
 * whatever the PbxStandIn serves, so a change to its data changes these assertions.
 */
using System;
using JalteVio;
using Xunit;

namespace BackEnd.Tests
{
    /// <summary>
    /// The central-services jobs C1-C16 through CaocCentralServices against the PBX stand-in
    /// (stubs/pbx with its pbx.json). Each test starts its own stand-in, its sites moved to a loopback
    /// block of their own (127.x.y.1-4), the first on a free port; the stand-in also listens on port 80
    /// of each (it must run as root for that), where the client finds the management server (C3, C14,
    /// C15). The test stops it.
    /// </summary>
    public class CentralJobsTests : IDisposable
    {
        /// <summary>
        /// Site identifiers, passed as the site argument of per-site calls and compared with node
        /// events. Annex is the identifier reported when the node at `pbx.Block + "3"` is added.
        /// </summary>
        const string Headquarters = "6f1c2a40-0001-4c1e-9a51-0000000000a1";
        const string Branch = "6f1c2a40-0002-4c1e-9a51-0000000000b2";
        const string Annex = "6f1c2a40-0003-4c1e-9a51-0000000000c3";

        /// <summary>
        /// A field initialiser, so each test's fresh class instance starts its own PbxStandIn.
        /// </summary>
        private readonly PbxStandIn pbx = new PbxStandIn();

        public void Dispose()
        {
            // xUnit calls Dispose after every test in the class, ending that test's PbxStandIn.
            pbx.Dispose();
        }

        /// <summary>
        /// Central services connected to Headquarters, logged in as <paramref name="user"/>; on port
        /// 80 (<paramref name="management"/>) the client reaches the management server too.
        /// </summary>
        private CaocCentralServices Login(string user = "alice", string password = "1111", bool management = false)
        {
            CaocCentralServices cs = new CaocCentralServices();
            // `pbx.Block` is an address prefix that lacks its last part; appending "1" gives the
            // first site. With `management` the port is 80 instead of `pbx.Port`.
            Assert.Equal(0, cs.SetConnectionParameters2(pbx.Block + "1", management ? 80 : pbx.Port, false, 10000));
            // Asserting success here makes a connection or credential failure fail the test at
            // setup, not later at an unrelated call.
            Assert.Equal(0, cs.LoginUser(user, password));
            return cs;
        }

        private CaocCentralServices Admin(bool management = false)
        {
            // The admin login is layered on a user session as alice, so an Admin() client still
            // acts as that user for per-user calls.
            CaocCentralServices cs = Login(management: management);
            Assert.Equal(0, cs.LoginAdmin("admin", "pbxadmin"));
            return cs;
        }

        [Fact]
        public void ConnectDetectsEachSitesApiVersionAndWorksOnBoth()
        {
            string version;
            CaocCentralServices cs = new CaocCentralServices();
            Assert.Equal(0, cs.SetConnectionParameters2(pbx.Block + "1", pbx.Port, false, 10000));
            // The port is passed again here, and the out parameter reports the API version the
            // site speaks.
            Assert.Equal(0, cs.TestConnectionParameters(pbx.Port, false, out version));
            Assert.Equal("2.0", version);

            CaocCentralServices old = new CaocCentralServices();
            // The fourth site listens on a fixed port (8892) rather than `pbx.Port`, and it
            // reports API version 1.0.
            Assert.Equal(0, old.SetConnectionParameters2(pbx.Block + "4", 8892, false, 10000));
            Assert.Equal(0, old.TestConnectionParameters(8892, false, out version));
            Assert.Equal("1.0", version);
            Assert.Equal(0, old.LoginUser("frank", "6666"));
            int found;
            CSPhoneBook entry;
            // On this site the prefix "Du" matches one entry, whereas "Dup" on the first site
            // matches three: each site has its own data.
            Assert.Equal(0, old.GetPhoneBookByName("Du", out found));
            Assert.Equal(1, found);
            Assert.Equal(0, old.ReadPhoneBookAt(0, out entry));
            Assert.Equal("Dupont", entry.LastName);
        }

        [Fact]
        public void PasswordChangeHoldsForTheNextLoginAndWrongPasswordsAreRefused()
        {
            CaocCentralServices cs = Login();
            // the space goes, as a login drops it; a session the PBX no longer knows is opened again with the new password
            Assert.Equal(0, cs.ChangePassword("1111", "24 68"));
            // The session id is replaced with one the PBX does not know before the next call.
            Assert.Equal(0, cs.SetSessionId("expired"));
            Assert.Equal(0, cs.GetUserProperties());
            Assert.Equal(0, cs.LogoutUser());

            // A second, separate client confirms the change from outside the first session.
            CaocCentralServices other = new CaocCentralServices();
            Assert.Equal(0, other.SetConnectionParameters2(pbx.Block + "1", pbx.Port, false, 10000));
            // The two refusals differ: a known user with a wrong password gives
            // REJ_INCORRECT_PASSWORD, an unknown name gives REJ_UNKNOWN_USER.
            Assert.Equal(GallaRen.RallarexError.REJ_INCORRECT_PASSWORD, other.LoginUser("alice", "1111"));
            Assert.Equal(GallaRen.RallarexError.REJ_UNKNOWN_USER, other.LoginUser("nobody", "1111"));
            Assert.Equal(0, other.LoginUser("alice", "24 68"));

            // CSAsyncLogin runs the login off the test thread. The loop polls Alive every 50 ms
            // until it finishes, and only then is getResult read.
            CSAsyncLogin login = new CSAsyncLogin();
            // The login reuses the `other` instance, now logged in as bob.
            login.Login(other, "bob", "2222");
            while (login.Alive())
            {
                System.Threading.Thread.Sleep(50);
            }
            Assert.Equal(0, login.getResult());
        }

        [Fact]
        public void AdminAndManagementSessionsOpenWithTheAdminPasswordOnly()
        {
            CaocCentralServices cs = Login(management: true);
            // A wrong admin password is refused with the same code as a wrong user password.
            Assert.Equal(GallaRen.RallarexError.REJ_INCORRECT_PASSWORD, cs.LoginAdmin("admin", "wrong"));
            Assert.Equal(0, cs.LoginAdmin("admin", "pbxadmin"));
            // LoginMgtSrv takes no credentials. It comes after a successful LoginAdmin on the
            // port-80 connection, and the sessions are then closed in the reverse order of
            // opening.
            Assert.Equal(0, cs.LoginMgtSrv());
            Assert.Equal(0, cs.LogoutMgtSrv());
            Assert.Equal(0, cs.LogoutAdmin());
        }

        [Fact]
        public void GlobalPropertyWrittenByTheAdminIsReadBackByAnotherClient()
        {
            string name;
            int rights;
            CaocCentralServices cs = Admin();
            // Properties are fetched before any read, then written and committed. The second
            // client checks the value only after CommitGlobalProperties.
            Assert.Equal(0, cs.GetGlobalProperties());
            Assert.Equal(0, cs.ReadGlobalPropertyString(CSGlobalData.NAME, out name, out rights));
            Assert.Equal("Headquarters", name);
            Assert.Equal(0, cs.WriteGlobalPropertyString(CSGlobalData.NAME, "Head office"));
            Assert.Equal(0, cs.CommitGlobalProperties());

            // A different user (bob) sees the admin's change, which shows the name is a site-wide
            // property rather than a per-user one.
            CaocCentralServices other = Login("bob", "2222");
            Assert.Equal(0, other.GetGlobalProperties());
            Assert.Equal(0, other.ReadGlobalPropertyString(CSGlobalData.NAME, out name, out rights));
            Assert.Equal("Head office", name);
        }

        [Fact]
        public void OwnProfileCommitReachesThePbx()
        {
            string number;
            int rights;
            CaocCentralServices cs = Admin();
            // Admin() is logged in as alice, so this changes alice's profile. The fresh Login()
            // below, also alice, reads "555" back.
            Assert.Equal(0, cs.GetUserProperties());
            Assert.Equal(0, cs.ReadUserPropertyString(CSUserData.USER_VMAIL_NUMBER, out number, out rights));
            Assert.Equal("500", number);
            Assert.Equal(0, cs.WriteUserPropertyString(CSUserData.USER_VMAIL_NUMBER, "555"));
            Assert.Equal(0, cs.CommitUserProperties());

            CaocCentralServices again = Login();
            Assert.Equal(0, again.GetUserProperties());
            Assert.Equal(0, again.ReadUserPropertyString(CSUserData.USER_VMAIL_NUMBER, out number, out rights));
            Assert.Equal("555", number);
        }

        [Fact]
        public void UsersOfTheSiteAreListed()
        {
            int count;
            CSUser user;
            CaocCentralServices cs = Login();
            Assert.Equal(0, cs.GetUsers(out count));
            // Site one has three users. Index 1 is the second, since reads are 0-based, as the
            // phone-book test's refusal at index `count` shows.
            Assert.Equal(3, count);
            Assert.Equal(0, cs.ReadUserAt(1, out user));
            Assert.Equal("102", user.EDN);
            Assert.Equal("Bernard", user.LastName);
        }

        [Fact]
        public void CallLogIsReadAndAfterALostSessionTheClassLogsInAgain()
        {
            int count;
            CSCallLog call;
            CaocCentralServices cs = Login();
            // The logout comes before GetCallLog, yet the call returns 0, so the class opens a new
            // session by itself.
            Assert.Equal(0, cs.LogoutUser());
            Assert.Equal(0, cs.GetCallLog(out count));
            Assert.Equal(3, count);
            Assert.Equal(0, cs.ReadCallLogAt(1, out call));
            Assert.Equal("Bernard", call.CorrName);
            // Call types are 0/1 flags: entry 1 is incoming and was not answered.
            Assert.Equal(0, call.Calltype_answered);
            Assert.Equal(1, call.Calltype_incoming);
        }

        [Fact]
        public void PhoneBookByNameListsOnlyTheEntriesStartingSo()
        {
            int count;
            CSPhoneBook entry;
            CaocCentralServices cs = Login();
            Assert.Equal(0, cs.GetPhoneBookByName("Dup", out count));
            Assert.Equal(3, count);
            // Every returned entry is checked for the prefix, not just the count.
            for (int i = 0; i < count; i++)
            {
                Assert.Equal(0, cs.ReadPhoneBookAt(i, out entry));
                Assert.StartsWith("Dup", entry.LastName);
            }
            // Reading at index `count` (3 here) is one past the end and gives a non-zero code
            // rather than an exception.
            Assert.NotEqual(0, cs.ReadPhoneBookAt(count, out entry));
        }

        [Fact]
        public void SearchByFullNameFindsContactsLogsInAgainAndRefusesAnEmptyName()
        {
            int status;
            bool stopped;
            CSUdaContact[] contacts;
            CaocCentralServices cs = Login();
            // The logout comes first, so the search also has to log in again by itself.
            Assert.Equal(0, cs.LogoutUser());
            // The lower-case "dupont jean" matches "DUPONT, Jean". The match ignores case and puts
            // the last name first.
            Assert.Equal(0, cs.SearchByFullName("dupont jean"));
            // One GetNextResults call returns the whole result here, a single contact, before
            // StopSearch ends the search and reports it stopped.
            Assert.Equal(0, cs.GetNextResults(out status, out contacts));
            Assert.Single(contacts);
            Assert.Equal("DUPONT, Jean", contacts[0].FullName);
            Assert.Equal("0145000001", contacts[0].MainTelNumber);
            Assert.Equal(0, cs.StopSearch(out stopped));
            Assert.True(stopped);

            // An empty name is refused with UdaServiceWrapper's BAD_PARAMETER_VALUE cast to int,
            // not with a RallarexError code.
            Assert.Equal((int)JalteVio.UdaServiceWrapper.ResultCode.BAD_PARAMETER_VALUE, cs.SearchByFullName(""));
        }

        [Fact]
        public void ApplicationLicenceIsRefused()
        {
            int result, release, obtained, requested, type, expiration;
            CaocCentralServices cs = Login();
            // The call itself succeeds (0). The refusal shows only in the `result` out parameter,
            // which must be 34.
            Assert.Equal(0, cs.GetAppLicense(out result, out release, out obtained, out requested, out type, out expiration));
            Assert.Equal(34, result);
        }

        [Fact]
        public void PbxTimeSetByTheAdminIsReadBack()
        {
            CSNetwork network;
            string time;
            int difference;
            CaocCentralServices cs = Admin();
            // The network-level tests call GetNetworkGlobalProperties before any other network
            // call.
            Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
            Assert.Equal(0, cs.SetOXOTime(new DateTime(2030, 1, 2, 10, 0, 0, DateTimeKind.Local)));
            // An empty site argument is passed. The check compares only up to the tens of minutes,
            // so "2030-01-02T10:03..." still passes if seconds elapse between set and read.
            Assert.Equal(0, cs.GetOXOTime("", out time, out difference));
            Assert.StartsWith("2030-01-02T10:0", time);
        }

        [Fact]
        public void SiteIsAddedToTheNetworkAndDeletedAgain()
        {
            CSNetwork network;
            CSNode[] nodes;
            string added = null, deleted = null;
            CaocCentralServices cs = Admin();
            // The handlers are attached before AddNode and DeleteNode, so the events raised by
            // those calls store the node identifier in the locals.
            cs.nodeAddedEventHandler += (sender, e) => added = e.m_nodeGuid;
            cs.nodeDeletedEventHandler += (sender, e) => deleted = e.m_nodeGuid;
            Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
            Assert.Equal(0, network.getNodes(out nodes));
            Assert.Equal(2, nodes.Length);

            // Adding the third site (on port 8080) raises nodeAdded with Annex and grows the node
            // list from 2 to 3.
            Assert.Equal(0, cs.AddNode(pbx.Block + "3", 8080, false));
            Assert.Equal(Annex, added);
            // The network object is fetched again after each change rather than reusing the
            // earlier one, and the nodes are re-read from it.
            Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
            Assert.Equal(0, network.getNodes(out nodes));
            Assert.Equal(3, nodes.Length);

            // An unknown site identifier gives a non-zero code, and the node count is checked
            // unchanged afterwards.
            Assert.NotEqual(0, cs.DeleteNode("no-such-site"));
            Assert.Equal(0, cs.DeleteNode(Annex));
            Assert.Equal(Annex, deleted);
            Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
            Assert.Equal(0, network.getNodes(out nodes));
            Assert.Equal(2, nodes.Length);
        }

        [Fact]
        public void OtherSitesUsersStateAndProfileAreRead()
        {
            CSNetwork network;
            CSUserState state;
            CSUserProfile profile;
            string text;
            int value, rights;
            // A plain user login, not an admin one, is enough to read another site's user state
            // and profile by user name and site identifier.
            CaocCentralServices cs = Login();
            Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
            Assert.Equal(0, cs.GetUserState("dave", Branch, out state));
            Assert.Equal(0, state.ReadPropertyString(CSUserStateData.USER_NAME, out text, out rights));
            Assert.Equal("Roux", text);
            Assert.Equal(0, state.ReadPropertyInt(CSUserStateData.FORWARD_TYPE, out value, out rights));
            // dave's forward is the on-busy kind, and it forwards to voice mail.
            Assert.Equal(CSUserStateData.FORWARD_TYPE_ON_BUSY, value);
            Assert.Equal(0, state.ReadPropertyInt(CSUserStateData.FORWARD_TARGET_TYPE, out value, out rights));
            Assert.Equal(CSUserStateData.FORWARD_TARGET_TYPE_VOICE_MAIL, value);
            Assert.Equal(0, cs.GetUserProfile("erin", Branch, out profile));
            Assert.Equal(0, profile.ReadPropertyString(CSUserData.USER_MAIN_NUMBER, out text, out rights));
            Assert.Equal("202", text);

            // The same call for an unknown site identifier returns a non-zero code.
            Assert.NotEqual(0, cs.GetUserState("dave", "no-such-site", out state));
        }

        [Fact]
        public void SitePhoneBookAndCollectiveSpeedDialAreRead()
        {
            CSNetwork network;
            CSPhoneBookEntry[] book;
            CSExternalSubscriber[] speedDial;
            // The per-site phone book and speed-dial reads run on an admin session over the
            // port-80 connection.
            CaocCentralServices cs = Admin(management: true);
            Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
            Assert.Equal(0, cs.GetPhoneBook(Branch, out book));
            // Asserting on the projected arrays checks both the values and their order.
            Assert.Equal(new[] { "0156000001", "0156000002" }, Array.ConvertAll(book, entry => entry.directoryNumber));
            Assert.Equal(0, cs.GetExternalSubscribers(Headquarters, out speedDial));
            // Headquarters' collective speed dial has short numbers 8000 and 8001.
            Assert.Equal(new[] { 8000, 8001 }, Array.ConvertAll(speedDial, subscriber => subscriber.shortNumber));
        }

        [Fact]
        public void SynchronisationGivesEverySiteTheWholePhoneBook()
        {
            CSNetwork network;
            CSPhoneBookSynchronizer synchronizer;
            CSPhoneBookEntry[] book;
            CaocCentralServices cs = Admin(management: true);
            Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
            Assert.Equal(0, cs.GetPhoneBookSynchronizer(out synchronizer));
            // After the full synchronisation, Branch holds 8 entries: its own 2 plus Headquarters'
            // 6.
            Assert.Equal(0, synchronizer.FullSynchronization());
            Assert.Equal(0, cs.GetPhoneBook(Branch, out book));
            Assert.Equal(8, book.Length);
            Assert.Contains(book, entry => entry.directoryNumber == "0145000001");
        }

        [Fact]
        public void SynchronisationSendsAPhoneBookOfWholeBatches()
        {
            CSNetwork network;
            CSPhoneBookSynchronizer synchronizer;
            CSPhoneBookEntry[] book;
            CaocCentralServices cs = Admin(management: true);
            Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
            // Branch's 2 and 42 more, with Headquarters' 6: 50 entries, one whole batch.
            CSPhoneBookEntry[] added = new CSPhoneBookEntry[42];
            for (int i = 0; i < added.Length; i++)
            {
                added[i] = new CSPhoneBookEntry();
                added[i].annuName = "Name" + i;
                // Numbers run from "0156000100" to "0156000141", all distinct from Branch's
                // existing "0156000001" and "0156000002".
                added[i].directoryNumber = "01560001" + i.ToString("00");
                added[i].subscriberType = CSPhoneBookEntry.SUBSCRIBER_TYPE_EXTERNAL;
            }
            // The total of 50 below holds only if Branch's two entries are still there after this
            // call with `false`, that is 2 + 42 + 6.
            Assert.Equal(0, cs.SetPhoneBook(Branch, added, false));
            Assert.Equal(0, cs.GetPhoneBookSynchronizer(out synchronizer));
            Assert.Equal(0, synchronizer.FullSynchronization());
            Assert.Equal(0, cs.GetPhoneBook(Branch, out book));
            Assert.Equal(50, book.Length);
        }

        [Fact]
        public void ReleaseAndTargetComeFromTheReleaseString()
        {
            int release;
            string target, message;
            CaocCentralServices cs = Login();
            // The global properties are fetched before the release and target are read from them.
            Assert.Equal(0, cs.GetGlobalProperties());
            Assert.Equal(0, cs.GetOxoRelease(out release));
            // The release string yields the number 10 and the target "SM".
            Assert.Equal(10, release);
            Assert.Equal(0, cs.GetOxoTarget(out target));
            Assert.Equal("SM", target);
            // The message text for an error code is "ERROR - " followed by the error's name.
            Assert.Equal(0, cs.GetErrorMessageFromCode(GallaRen.RallarexError.REJ_BAD_SESSIONID, out message));
            Assert.Equal("ERROR - BadSessionId", message);
        }
    }
}
