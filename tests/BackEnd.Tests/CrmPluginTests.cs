/*
 * Loads Plugin into an ActApplication host and calls the plug-in's interop object through
 * _AbstractInterop, as a telephony client would. Crm reaches that object by reflection. Host gives
 * most tests a logged-on host with a view loaded and a contact selected, and clears saved contact
 * state left by earlier tests. Field reads stored values back through the contact framework, so
 * each check looks at what was stored, not at what the plug-in reports.
 */
using System;
using System.Reflection;
using System.Windows.Forms;
using Act.Framework.Contacts;
using Act.Framework.Histories;
using Act.UI;
using PIMPhony.ActPlugin;
using Xunit;

namespace BackEnd.Tests
{
    /// <summary>Part 014 loaded by the CRM host stand-in, driven through _AbstractInterop as the telephony client does.</summary>
    public class CrmPluginTests
    {
        static _AbstractInterop Crm()
        {
            // The client finds the object in the running object table, which Mono lacks.
            return (_AbstractInterop)typeof(Interop).GetField("instance", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
        }

        /// <summary>The host with the plug-in loaded, logged on, a view loaded and a contact selected.</summary>
        static ActApplication Host(out Contact selected)
        {
            ActApplication app = new ActApplication();
            // OnLoad comes before LogOn and LoadView, so the plug-in is present for the host's
            // logon and view events.
            new Plugin().OnLoad(app);
            app.LogOn("Contacts.pad", "chris");
            app.LoadView("Contact List");
            selected = app.ActFramework.Contacts.CreateContact();
            selected.FullName = "Ann Lee";
            selected.Update();
            app.ApplicationState.CurrentContact = selected;
            // The plug-in's object is one per process: drop the contact an earlier host left saved.
            string none = "";
            Crm().CloseContact(ref none);
            return app;
        }

        static object Field(ActApplication app, string id, string field)
        {
            ContactManager contacts = app.ActFramework.Contacts;
            // The descriptor name (e.g. "TBL_CONTACT.FULLNAME") selects the field. The id is
            // parsed with `new Guid`, and `[0]` assumes a contact with that id exists.
            return contacts.GetContactFieldDescriptor(field).GetValue(contacts.GetContactsByID(null, new[] { new Guid(id) })[0]);
        }

        [Fact]
        public void ActStateFollowsLogonAndViewLoad()
        {
            using (ActApplication app = new ActApplication()) {
                new Plugin().OnLoad(app);
                short beforeLogon = 0;
                // ActState is sampled inside BeforeLogon, where it is 1. It is 2 after logon and 3
                // once a view is loaded.
                app.BeforeLogon += (s, e) => beforeLogon = Crm().ActState();
                app.LogOn("Contacts.pad", "chris");
                Assert.Equal(1, beforeLogon);
                Assert.Equal(2, Crm().ActState());
                // ActUIReady becomes true only after a view is loaded.
                Assert.False(Crm().ActUIReady());
                app.LoadView("Contact List");
                Assert.Equal(3, Crm().ActState());
                Assert.True(Crm().ActUIReady());
            }
        }

        [Fact]
        public void ShowContactBringsItUpAndCloseContactRestoresThePrevious()
        {
            Contact selected;
            using (ActApplication app = Host(out selected)) {
                Contact other = app.ActFramework.Contacts.CreateContact();
                other.FullName = "John Smith";
                other.Update();
                string id = other.ID.ToString();
                // The window is minimised first so the test can check that ShowContact restores it
                // to Normal and CloseContact returns it to Minimized.
                app.WindowState = FormWindowState.Minimized;

                Crm().ShowContact(ref id);
                Assert.Same(other, app.ApplicationState.CurrentContact);
                Assert.Equal("Contact Detail", app.CurrentView.Name);
                Assert.Equal("John Smith", app.CurrentView.Contact.FullName);
                Assert.Equal(FormWindowState.Normal, app.WindowState);

                Crm().CloseContact(ref id);
                // CloseContact brings back the contact that was current before the show.
                Assert.Same(selected, app.ApplicationState.CurrentContact);
                Assert.Equal(FormWindowState.Minimized, app.WindowState);
            }
        }

        [Fact]
        public void CloseContactAfterAShowWithNoCurrentContactLetsTheNextShowBeUndone()
        {
            Contact selected;
            using (ActApplication app = Host(out selected)) {
                Contact other = app.ActFramework.Contacts.CreateContact();
                other.Update();
                string id = other.ID.ToString();
                // The first show happens with no current contact. The second pair then proves that
                // this close left no stale null behind, because closing restores `selected`.
                app.ApplicationState.CurrentContact = null;
                Crm().ShowContact(ref id);
                Crm().CloseContact(ref id);

                app.ApplicationState.CurrentContact = selected;
                Crm().ShowContact(ref id);
                Crm().CloseContact(ref id);
                Assert.Same(selected, app.ApplicationState.CurrentContact);
            }
        }

        [Fact]
        public void ShowContactOfAnUnknownIdChangesNothing()
        {
            Contact selected;
            using (ActApplication app = Host(out selected)) {
                string unknown = Guid.NewGuid().ToString();
                // A random id matches no contact, so the current contact and the "Contact List"
                // view stay as they were.
                Crm().ShowContact(ref unknown);
                Assert.Same(selected, app.ApplicationState.CurrentContact);
                Assert.Equal("Contact List", app.CurrentView.Name);
            }
        }

        [Fact]
        public void CreateContactSplitsLastFirstAndStoresThePhone()
        {
            Contact selected;
            using (ActApplication app = Host(out selected)) {
                string name = "Smith, John", phone = "+33 1 23 45 67 89";
                // "Smith, John" is split at the comma into last name Smith and first name John,
                // stored as full name "John Smith". The returned id is upper-case.
                string id = Crm().CreateContact(ref name, ref phone);
                Assert.Equal(id.ToUpperInvariant(), id);
                Assert.Equal("John Smith", Field(app, id, "TBL_CONTACT.FULLNAME"));
                Assert.Equal("John", Field(app, id, "TBL_CONTACT.FIRSTNAME"));
                Assert.Equal("Smith", Field(app, id, "TBL_CONTACT.LASTNAME"));
                Assert.Equal(phone, Field(app, id, "TBL_CONTACT.BUSINESS_PHONE"));
                // A full external number leaves the business suffix unset.
                Assert.Null(Field(app, id, "TBL_CONTACT.BUSINESS_SUFFIX"));
            }
        }

        [Fact]
        public void CreateContactWithAShortInternalNumberAlsoSetsTheSuffix()
        {
            Contact selected;
            using (ActApplication app = Host(out selected)) {
                // "Desk," has nothing after the comma, so the full name is just "Desk". The short
                // number "4021" is stored both as the phone and as the suffix.
                string name = "Desk,", phone = "4021";
                string id = Crm().CreateContact(ref name, ref phone);
                Assert.Equal("Desk", Field(app, id, "TBL_CONTACT.FULLNAME"));
                Assert.Equal("4021", Field(app, id, "TBL_CONTACT.BUSINESS_PHONE"));
                Assert.Equal("4021", Field(app, id, "TBL_CONTACT.BUSINESS_SUFFIX"));
            }
        }

        [Fact]
        public void GetActiveContactGivesTheCurrentContactInUpperCase()
        {
            Contact selected;
            using (ActApplication app = Host(out selected)) {
                Assert.Equal(selected.ID.ToString().ToUpperInvariant(), Crm().GetActiveContact());
                app.ApplicationState.CurrentContact = null;
                // With no current contact, GetActiveContact returns an empty string rather than
                // null.
                Assert.Equal("", Crm().GetActiveContact());
            }
        }

        [Fact]
        public void ActStoreHistoryFilesIncomingAndOutgoingCallsUnderTheContact()
        {
            Contact selected;
            using (ActApplication app = Host(out selected)) {
                string id = selected.ID.ToString(), body = "Call from 0123456789";
                // The arguments are ref variables, as the interop signature requires. `incoming`
                // true files the call as PhoneCallIncoming and false as PhoneCallOutgoing.
                bool incoming = true;
                Crm().ActStoreHistory(ref id, ref incoming, ref body);
                incoming = false;
                string outBody = "Call to 4021";
                Crm().ActStoreHistory(ref id, ref incoming, ref outBody);

                var histories = app.ActFramework.Histories.Items;
                // The histories appear in call order, both under the selected contact.
                Assert.Equal(2, histories.Count);
                Assert.Same(selected, histories[0].Contact);
                Assert.Equal(SystemHistoryType.PhoneCallIncoming, histories[0].Type.Type);
                Assert.Equal(body, histories[0].Body);
                Assert.Same(selected, histories[1].Contact);
                Assert.Equal(SystemHistoryType.PhoneCallOutgoing, histories[1].Type.Type);
            }
        }

        [Fact]
        public void DatabaseUserAndFieldNames()
        {
            Contact selected;
            using (ActApplication app = Host(out selected)) {
                Assert.Equal("Contacts.pad", Crm().ActDatabase());
                Assert.Equal("chris", Crm().DbUser());
                string known = "TBL_CONTACT.BUSINESS_PHONE", unknown = "TBL_CONTACT.NOSUCH";
                // A known field name maps to its display name. An unknown one comes back
                // unchanged.
                Assert.Equal("Phone", Crm().FieldDisplayName(ref known));
                Assert.Equal("TBL_CONTACT.NOSUCH", Crm().FieldDisplayName(ref unknown));
            }
        }
    }
}
