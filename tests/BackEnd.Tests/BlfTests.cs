/*
 * Tests the busy-lamp-field window BlfForm in two ways: some tests log in through
 * CaocCentralServices against the PbxStandIn object, call Connect and wait for the window's
 * Connected event, while others build a form with an empty session and feed it devices through
 * AddUsers. The constructor points XDG_CONFIG_HOME at a new temporary folder and snapshots seven
 * registry values, and Dispose clears the variable and puts those values back. WaitFor pumps this
 * thread's messages while it polls, so work that reaches the window through its message loop gets
 * to run. AnswerAdminLogin fills the administrator's login dialog from a timer that ticks inside
 * that dialog's modal loop.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Microsoft.Win32;
using JalteVio;
using ValtaZa.Supervision;
using vellaTra;
using Xunit;
using Card = vellaTra.UserControl;

namespace BackEnd.Tests
{
    /// <summary>
    /// The busy-lamp-field window (vellaTra). Its log and central services are static, so the
    /// tests run one after the other in this class. Blf.config goes to a folder of the test; the
    /// settings a closing window writes to the registry are put back as they were.
    /// </summary>
    public class BlfTests : IDisposable
    {
        /// <summary>
        /// The key under HKCU where a closing window stores its position, size, filter width and
        /// start tab and filter; only the names in WindowSettings are saved and restored.
        /// </summary>
        private const string SettingsKey = @"Software\Lormevan\4902\AOCPhone\Settings";
        private static readonly string[] WindowSettings = { "BLFStartPosX", "BLFStartPosY", "BLFWidth", "BLFHeight", "BLFFilterWidthPersons", "BLFStartTab", "BLFStartFilter" };
        /// <summary>
        /// Parallel to WindowSettings: savedSettings[i] is the value of WindowSettings[i] before
        /// the test, or null when it was absent, and Dispose depends on that order.
        /// </summary>
        private readonly object[] savedSettings;
        /// <summary>
        /// A new GUID in "N" format (32 hex digits, no dashes) gives each test instance its own
        /// folder, so config written by one test is not read by another.
        /// </summary>
        private readonly string configHome = Path.Combine(Path.GetTempPath(), "blf" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Only NewSite uses this manager, so every site built by NewSite shares its PbxList.
        /// </summary>
        private readonly SupervisionManager supervision = new SupervisionManager();

        public BlfTests()
        {
            // xUnit builds a new instance for each test, so this runs before each one and before
            // any window exists.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", configHome);
            // CreateSubKey opens the key or creates it, so the snapshot also works on a machine
            // where it never existed; GetValue returns null for a missing name.
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(SettingsKey))
            {
                savedSettings = WindowSettings.Select(name => key.GetValue(name)).ToArray();
            }
        }

        public void Dispose()
        {
            // Setting the variable to null removes it from the process environment again.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", null);
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(SettingsKey))
            {
                for (int i = 0; i < WindowSettings.Length; i++)
                {
                    // A value that was absent before is deleted (false: no exception when the
                    // window never wrote it); any other value is written back, and SetValue picks
                    // the registry kind from the object's type, so an int read from a DWORD goes
                    // back as a DWORD.
                    if (savedSettings[i] == null)
                        key.DeleteValue(WindowSettings[i], false);
                    else
                        key.SetValue(WindowSettings[i], savedSettings[i]);
                }
            }
        }

        private Site NewSite(string guid, string name, SiteLocation location)
        {
            // The site gets a null first argument and the shared PbxList, but it is not added to
            // that list here, unlike the site built in the rename test; only GUID, Name and
            // Location are set.
            Site site = new Site(null, supervision.PbxList);
            site.GUID = guid;
            site.Name = name;
            site.Location = location;
            return site;
        }

        /// <summary>A window with a session of no lines, as the host creates it.</summary>
        private static BlfForm NewForm()
        {
            // This form gets no CentralServices and is never connected, so its cards come only
            // from AddUsers.
            BlfForm form = new BlfForm();
            form.Session = new ValtaZa.Session();
            return form;
        }

        private static Card AddUser(BlfForm form, Site site, string number, string name, string firstname)
        {
            // Device takes name, first name, number and site in that order; AddUsers files the
            // card under the site GUID, and FindUserFromEdn looks it up by number and that GUID to
            // return the new card.
            Device device = new Device(name, firstname, number, site);
            form.AddUsers(device, site.GUID);
            return form.FindUserFromEdn(number, site.GUID);
        }

        /// <summary>Central services logged in as alice (101, Headquarters) on the PBX stand-in.</summary>
        private static CaocCentralServices Login(PbxStandIn pbx)
        {
            CaocCentralServices cs = new CaocCentralServices();
            // pbx.Block with a last part appended gives the node's address ("1" here, "3" for the
            // added site); each call must return 0, so a failed connection or login fails here and
            // not later inside the window.
            Assert.Equal(0, cs.SetConnectionParameters2(pbx.Block + "1", pbx.Port, false, 5000));
            Assert.Equal(0, cs.LoginUser("alice", "1111"));
            return cs;
        }

        /// <summary>Waits up to 20 s, running the messages of the windows this thread opened.</summary>
        private static void WaitFor(Func<bool> condition)
        {
            // 200 rounds of 100 ms give the 20 s bound; DoEvents runs the messages posted to this
            // thread, and the condition is checked once more after the loop so the assertion
            // reports the final state.
            for (int i = 0; i < 200 && !condition(); i++)
            {
                Thread.Sleep(100);
                System.Windows.Forms.Application.DoEvents();
            }
            Assert.True(condition());
        }

        private static T Filter<T>(BlfForm form, string tab) where T : Control
        {
            // Finds the single TabControl, then the page with this Name, and returns its first
            // child cast to T; a missing page or a child of another type throws.
            TabControl tabs = form.Controls.OfType<TabControl>().Single();
            return (T)tabs.TabPages.Cast<TabPage>().Single(page => page.Name == tab).Controls[0];
        }

        [Fact]
        public void WindowOpensWithACardForEveryUserOfTheNetwork()
        {
            using (PbxStandIn pbx = new PbxStandIn())
            {
                CaocCentralServices cs = Login(pbx);
                ValtaZa.Session session = new ValtaZa.Session();
                session.CentralServices = cs;
                BlfForm form = new BlfForm();
                form.CentralServices = cs;
                form.Session = session;
                form.Profile = (int)BlfForm.eProfile.Operator;
                bool? connected = null;
                // The handler records the result and shows the window at once, so the WaitFor
                // below waits for both the result and Visible.
                form.Connected += ok =>
                {
                    connected = ok;
                    form.DisplayBlf(true);
                };
                // Connect only starts the connection; its result arrives later through Connected.
                Assert.True(form.Connect());
                WaitFor(() => connected != null && form.Visible);
                try
                {
                    Assert.True(connected);
                    // Sorting by Edn makes the order fixed: three users of one site (101 to 103)
                    // and two of the other (201, 202).
                    Card[] cards = form.m_UserArray.Cast<Card>().OrderBy(card => card.Edn).ToArray();
                    Assert.Equal(new[] { "101", "102", "103", "201", "202" }, cards.Select(card => card.Edn));
                    // The first Label on a card carries the name followed by the first name.
                    Assert.Equal("Martin Alice", cards[0].Controls.OfType<Label>().First().Text);
                    Assert.Equal("Branch", cards[4].PcxSite);
                    Assert.All(cards, card => Assert.True(card.Visible));
                    Assert.Equal(new[] { "Branch", "Headquarters" }, Filter<SiteFilterControl>(form, "tabPageSites").GetList().Cast<string>());
                }
                finally
                {
                    // Invoke runs Close on the thread that owns the form's handle; a shown,
                    // non-modal form disposes itself on Close, which the WaitFor then observes.
                    form.Invoke(new Action(form.Close));
                    WaitFor(() => form.IsDisposed);
                }
            }
        }

        /// <summary>
        /// Answers the administrator's login dialog when it opens (in the caller's modal loop).
        /// </summary>
        private static System.Windows.Forms.Timer AnswerAdminLogin(string login, string password)
        {
            // A Windows Forms timer ticks through this thread's message loop, which keeps running
            // inside the dialog's modal loop, so the tick can fill a dialog that blocks the click;
            // it stops after answering once, and the caller's using disposes it even if no dialog
            // showed.
            System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
            timer.Interval = 100;
            timer.Tick += (sender, e) =>
            {
                OperatorPassword dialog = System.Windows.Forms.Application.OpenForms.OfType<OperatorPassword>().FirstOrDefault();
                if (dialog != null && dialog.Visible)
                {
                    timer.Stop();
                    dialog.txtLogin.Text = login;
                    dialog.txtPassword.Text = password;
                    dialog.btnOk.PerformClick();
                }
            };
            timer.Start();
            return timer;
        }

        [Fact]
        public void OperatorAddsASiteWhoseUsersThenShowAndRemovesIt()
        {
            using (PbxStandIn pbx = new PbxStandIn())
            {
                CaocCentralServices cs = Login(pbx);
                ValtaZa.Session session = new ValtaZa.Session();
                session.CentralServices = cs;
                BlfForm form = new BlfForm();
                form.CentralServices = cs;
                form.Session = session;
                form.Profile = (int)BlfForm.eProfile.Operator;
                bool? connected = null;
                form.Connected += ok => connected = ok;
                form.Connect();
                WaitFor(() => connected != null);
                try
                {
                    SiteFilterControl sites = Filter<SiteFilterControl>(form, "tabPageSites");
                    // Item 2 of the sites menu opens AddSiteForm, found below by type; the test
                    // relies on these menu positions.
                    sites.ContextMenu.MenuItems[2].PerformClick();
                    AddSiteForm addSite = System.Windows.Forms.Application.OpenForms.OfType<AddSiteForm>().Single();
                    // The third node of pbx, reached on port 8080 typed into the form's only
                    // ComboBox.
                    addSite.txtIPLANAdd.Text = pbx.Block + "3";
                    addSite.Controls.OfType<ComboBox>().Single().Text = "8080";
                    using (AnswerAdminLogin("admin", "pbxadmin"))
                    {
                        // The OK click brings up the administrator login, which the timer answers
                        // inside that modal loop.
                        addSite.btnOk.PerformClick();
                    }

                    // Card 401 of the added site appears only once the site's users arrive, so
                    // this waits for it.
                    WaitFor(() => form.FindUserFromEdn("401", "6f1c2a40-0003-4c1e-9a51-0000000000c3") != null);
                    Assert.Contains("Annex", sites.GetList().Cast<string>());
                    WaitFor(() => addSite.IsDisposed);

                    // Removing it takes its cards away, on the thread of the window (created here, as when shown).
                    Assert.NotEqual(IntPtr.Zero, form.Handle);
                    int removedOn = 0;
                    // Records which thread changes the tab control's visibility during removal;
                    // removedOn stays 0 unless the event fires, so the assertion at the end needs
                    // both the event and the test's own thread.
                    form.Controls.OfType<TabControl>().Single().VisibleChanged += (sender, e) => removedOn = Thread.CurrentThread.ManagedThreadId;
                    // The item to remove must be selected before the menu command runs.
                    sites.SelectedItem = "Annex";
                    using (AnswerAdminLogin("admin", "pbxadmin"))
                    {
                        // Item 3 removes the selected site, again after the administrator login.
                        sites.ContextMenu.MenuItems[3].PerformClick();
                    }
                    WaitFor(() => form.FindUserFromEdn("401", "6f1c2a40-0003-4c1e-9a51-0000000000c3") == null);
                    Assert.Equal(Thread.CurrentThread.ManagedThreadId, removedOn);
                }
                finally
                {
                    // Dispose, not Close, because this form was never shown.
                    form.Dispose();
                }
            }
        }

        [Fact]
        public void OperatorRenamesASiteAfterTheAdministratorLoggedIn()
        {
            using (PbxStandIn pbx = new PbxStandIn())
            {
                CaocCentralServices cs = Login(pbx);
                ValtaZa.Session session = new ValtaZa.Session();
                session.CentralServices = cs;
                // Unlike NewSite, this site is added to the session's own PbxList, the list the
                // window and the rename work with.
                Site headquarters = new Site(null, session.Supervision.PbxList);
                headquarters.GUID = "6f1c2a40-0001-4c1e-9a51-0000000000a1";
                headquarters.Name = "Headquarters";
                session.Supervision.PbxList.AddSite(headquarters);
                BlfForm form = new BlfForm();
                form.CentralServices = cs;
                form.Session = session;
                form.Profile = (int)BlfForm.eProfile.Operator;
                try
                {
                    Card alice = AddUser(form, headquarters, "101", "Martin", "Alice");
                    SiteFilterControl sites = Filter<SiteFilterControl>(form, "tabPageSites");
                    sites.SelectedItem = "Headquarters";
                    // Item 0 opens SiteProperties for the selected site.
                    sites.ContextMenu.MenuItems[0].PerformClick();
                    SiteProperties properties = System.Windows.Forms.Application.OpenForms.OfType<SiteProperties>().Single();
                    properties.txtName.Text = "Head office";
                    using (AnswerAdminLogin("admin", "pbxadmin"))
                    {
                        properties.btnOk.PerformClick();
                    }

                    // No WaitFor: the rename must be complete when the click returns, on the card,
                    // in the filter list and as the local site.
                    Assert.True(properties.IsDisposed);
                    Assert.Equal("Head office", alice.PcxSite);
                    Assert.Equal(new[] { "Head office" }, sites.GetList().Cast<string>());
                    Assert.Equal("Head office", sites.LocalSite);
                    string name;
                    int available;
                    // GetGlobalProperties must return 0 before ReadGlobalPropertyString reads the
                    // name, which checks that the rename reached the PBX and not only the window.
                    Assert.Equal(0, cs.GetGlobalProperties());
                    cs.ReadGlobalPropertyString(CSGlobalData.NAME, out name, out available);
                    Assert.Equal("Head office", name);
                    // The network view, which a reopened window reads, names it so too.
                    CSNetwork network;
                    CSNode[] nodes;
                    Assert.Equal(0, cs.GetNetworkGlobalProperties(false, out network));
                    Assert.Equal(0, network.getNodes(out nodes));
                    // nodes[0] is expected to be this node.
                    Assert.Equal(0, nodes[0].ReadPropertyString(CSGlobalData.NAME, out name, out available));
                    Assert.Equal("Head office", name);
                }
                finally
                {
                    form.Dispose();
                }
            }
        }

        [Fact]
        public void CardShowsTheStateDerivedFromDeviceAndForwardState()
        {
            Site local = NewSite("g1", "Headquarters", SiteLocation.Local);
            Site remote = NewSite("g2", "Branch", SiteLocation.Remote);
            // Each case lists the site, state flags, forward flags, expected text and
            // capabilities. Forward flags decide the text where they apply: Unknown alone gives
            // "Not available" with no call, while Unknown with AllCalls and Activated gives
            // "Forwarded" with call; WorkInProgress with AllCalls but no Activated shows "Busy".
            // Pickup is true only for the local, alerting, outgoing, internal case, not for the
            // remote alerting one.
            var cases = new[]
            {
                new { Site = local, State = DeviceStates.Available, Forward = DeviceForwardStates.None, Text = "Free", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.WorkInProgress | DeviceStates.Incoming | DeviceStates.ExternPresent, Forward = DeviceForwardStates.None, Text = "Busy (incoming, external)", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.Alerting | DeviceStates.Outgoing | DeviceStates.InternPresent, Forward = DeviceForwardStates.None, Text = "Ringing (outgoing, internal)", Call = true, Pickup = true },
                new { Site = remote, State = DeviceStates.Alerting, Forward = DeviceForwardStates.None, Text = "Ringing", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.Unknown, Forward = DeviceForwardStates.None, Text = "Not available", Call = false, Pickup = false },
                new { Site = local, State = DeviceStates.Available, Forward = DeviceForwardStates.AllCalls | DeviceForwardStates.Activated, Text = "Forwarded", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.Available, Forward = DeviceForwardStates.NomadicActivated, Text = "Nomadic", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.Available, Forward = DeviceForwardStates.Barring, Text = "Barred", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.Available, Forward = DeviceForwardStates.Switched, Text = "Number switched", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.Available, Forward = DeviceForwardStates.Lifted, Text = "Picked up", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.Available, Forward = DeviceForwardStates.SpecialCallIntern | DeviceForwardStates.AllCalls, Text = "Special call", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.WorkInProgress, Forward = DeviceForwardStates.AllCalls, Text = "Busy", Call = true, Pickup = false },
                new { Site = local, State = DeviceStates.Unknown, Forward = DeviceForwardStates.AllCalls | DeviceForwardStates.Activated, Text = "Forwarded", Call = true, Pickup = false },
            };
            BlfForm form = NewForm();
            try
            {
                foreach (var c in cases)
                {
                    Device device = new Device("Martin", "Alice", "101", c.Site);
                    Card card = new Card();
                    card.UserData = new UserData { Device = device };
                    string seen = null;
                    card.StateTextChangedEvent += text => seen = text;
                    // The forward state is set first so it is already in place when the state
                    // change raises the text event.
                    device.ForwardState = c.Forward;
                    // Setting a different state first (WorkInProgress when the target is
                    // Available, Available otherwise) makes the next assignment a real change of
                    // value.
                    device.State = c.State == DeviceStates.Available ? DeviceStates.WorkInProgress : DeviceStates.Available;
                    device.State = c.State;

                    string at = c.State + " / " + c.Forward;
                    // The message names the case as "state / forward" so a failure shows which row
                    // broke.
                    Assert.True(c.Text == card.CurrentPhoneSetStateText, at + ": " + card.CurrentPhoneSetStateText);
                    Assert.True(c.Text == seen, at + " raised " + seen);
                    Assert.True(c.Call == card.UserData.CallCapability, at + " call");
                    Assert.True(c.Pickup == card.UserData.PickupCapability, at + " pickup");
                }
            }
            finally
            {
                form.Dispose();
            }
        }

        [Fact]
        public void FiltersShowTheCardsOfTheSelectedLetterSiteOrTeam()
        {
            Site local = NewSite("g1", "Headquarters", SiteLocation.Local);
            Site remote = NewSite("g2", "Branch", SiteLocation.Remote);
            BlfForm form = NewForm();
            try
            {
                Card alice = AddUser(form, local, "101", "Martin", "Alice");
                Card bob = AddUser(form, local, "102", "Bernard", "Bob");
                Card marc = AddUser(form, remote, "201", "Moreau", "Marc");
                Card erin = AddUser(form, remote, "202", "", "Erin");
                Card[] all = { alice, bob, marc, erin };
                // Keeps the order of all, so the expected arrays list cards in the order they were
                // added.
                Func<Card[]> shown = () => all.Where(card => card.FilterVisible).ToArray();

                FilterControl persons = Filter<FilterControl>(form, "tabPagePersons");
                // The persons filter offers first letters of last names: Bernard gives B, Martin
                // and Moreau give M, and Erin, with an empty name, adds none.
                Assert.Equal(new[] { "B", "M" }, persons.GetList().Cast<string>());
                persons.SelectedItem = "M";
                Assert.Equal(new[] { alice, marc }, shown());

                SiteFilterControl sites = Filter<SiteFilterControl>(form, "tabPageSites");
                Assert.Equal(new[] { "Branch", "Headquarters" }, sites.GetList().Cast<string>());
                sites.SelectedItem = "Branch";
                Assert.Equal(new[] { marc, erin }, shown());

                GroupFilterControl groups = Filter<GroupFilterControl>(form, "tabPageGroups");
                // Teams are loaded before ChangeTeam puts cards in them.
                groups.XmlLoadTeams();
                form.ChangeTeam(bob, "Sales");
                form.ChangeTeam(marc, "Sales");
                groups.SelectedItem = "Sales";
                Assert.Equal(new[] { bob, marc }, shown());
                // Renamed from its menu (Enter ends the edit), the team still shows its cards.
                groups.ContextMenu.MenuItems[1].PerformClick();
                TextBox edit = groups.Controls.OfType<TextBox>().Single();
                edit.Text = "Export";
                // OnKeyDown is protected, so reflection delivers the Enter key to the edit box as
                // a key press would, ending the rename.
                typeof(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(edit, new object[] { new KeyEventArgs(Keys.Enter) });
                Assert.Equal("Export", groups.SelectedItem);
                Assert.Equal(new[] { bob, marc }, shown());

                // No item selected shows every card; a search keeps its own choice.
                groups.SelectedItem = null;
                Assert.Equal(all, shown());
                // The search for "m" shows alice and marc, and the persons filter goes back to its
                // default item.
                form.SearchUser("m");
                Assert.Equal(new[] { alice, marc }, shown());
                Assert.True(persons.IsDefaultItem());
            }
            finally
            {
                form.Dispose();
            }
        }

        [Fact]
        public void TeamsAreEditedAndKeptInBlfConfig()
        {
            Site local = NewSite("g1", "Headquarters", SiteLocation.Local);
            BlfForm form = NewForm();
            GroupFilterControl groups = Filter<GroupFilterControl>(form, "tabPageGroups");
            Card alice = AddUser(form, local, "101", "Martin", "Alice");
            AddUser(form, local, "102", "Bernard", "Bob");
            groups.XmlLoadTeams();
            form.ChangeTeam(alice, "Sales");
            form.ChangeTeam(form.FindUserFromEdn("102", "g1"), "Support");
            // Moving bob to "" takes him out of every team, so no entry for 102@g1 remains, though
            // the Support team itself stays.
            form.ChangeTeam(form.FindUserFromEdn("102", "g1"), "");
            form.Dispose();

            // The file is read only after the window is disposed; entries are stored as
            // number@site GUID.
            string config = File.ReadAllText(General.GetConfigFileName());
            Assert.Contains("<Team Name=\"Sales\">", config);
            Assert.Contains("<Person>101@g1</Person>", config);
            Assert.DoesNotContain("102@g1", config);

            // A new window puts the cards back in their teams.
            form = NewForm();
            try
            {
                alice = AddUser(form, local, "101", "Martin", "Alice");
                Card bob = AddUser(form, local, "102", "Bernard", "Bob");
                // Teams are loaded after the cards exist, so the loaded entries find their cards.
                Filter<GroupFilterControl>(form, "tabPageGroups").XmlLoadTeams();
                Assert.Equal("Sales", alice.Group);
                Assert.Equal("", bob.Group);
                Assert.Equal(new[] { "Sales", "Support" }, form.GroupList().Cast<string>());
                // SelectGroup returns the number of cards in the team: one for Sales, alice, which
                // getCurrentGroupItem(0) returns.
                Assert.Equal(1, form.SelectGroup("Sales"));
                Assert.Same(alice, form.getCurrentGroupItem(0));
            }
            finally
            {
                form.Dispose();
            }
        }

        [Fact]
        public void CardActionsReachTheHostAsItsEvents()
        {
            Site local = NewSite("g1", "Headquarters", SiteLocation.Local);
            BlfForm form = NewForm();
            try
            {
                Card bob = AddUser(form, local, "102", "Bernard", "Bob");
                // Bob's card is given the local extension 101, which the transfer events use as
                // the other party.
                bob.LocalExt = new ValtaZa.ExtensionItem { Address = "101" };
                string seen = "";
                form.MakeConsultCall += (number, first, last) => seen += "consult " + number + " " + first + " " + last + ";";
                form.CallTransferred += (caller, called) => seen += "transfer " + caller + " " + called + ";";
                Func<string, MenuItem> item = text => bob.ContextMenu.MenuItems.Cast<MenuItem>().Single(i => i.Text == text);

                item("Call").PerformClick();
                item("Consult").PerformClick();
                item("Transfer").PerformClick();
                item("Pickup").PerformClick();

                // Call and Consult both raise MakeConsultCall with bob's number, first name and
                // last name; Transfer raises CallTransferred with 102 then 101, and Pickup with
                // the two numbers swapped.
                Assert.Equal("consult 102 Bob Bernard;consult 102 Bob Bernard;transfer 102 101;transfer 101 102;", seen);
            }
            finally
            {
                form.Dispose();
            }
        }
    }
}
