// The host's part for plug-in 014, played with the CRM host stand-in (stubs/CrmHost): create the
// application, load the plug-in, log on and load a view; then the telephony client's part, which
// drives the plug-in's automation object through _AbstractInterop and prints what each call returns.
using System;
using System.Reflection;
using Act.Framework.Contacts;
using Act.UI;
using PIMPhony.ActPlugin;

class Program
{
    static void Main()
    {
        ActApplication app = new ActApplication();
        IPlugin plugin = new Plugin();
        plugin.OnLoad(app);

        // The client finds the object in the running object table under the plug-in's CLSID; Mono has
        // no such table, so the one instance is taken from the plug-in's class.
        _AbstractInterop crm = (_AbstractInterop)typeof(Interop).GetField("instance", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
        Console.WriteLine("ActState after load: " + crm.ActState());
        app.BeforeLogon += (s, e) => Console.WriteLine("ActState before logon: " + crm.ActState());
        app.LogOn("Contacts.pad", "chris");
        Console.WriteLine("ActState after logon: " + crm.ActState());
        app.LoadView("Contact List");
        Console.WriteLine("ActState after view load: " + crm.ActState());
        Console.WriteLine("ActUIReady: " + crm.ActUIReady());
        Console.WriteLine("ActDatabase: " + crm.ActDatabase());
        Console.WriteLine("DbUser: " + crm.DbUser());
        string field = "TBL_CONTACT.BUSINESS_PHONE";
        Console.WriteLine("FieldDisplayName " + field + ": " + crm.FieldDisplayName(ref field));

        // The host's user picks a contact in the list.
        Contact picked = app.ActFramework.Contacts.CreateContact();
        picked.FullName = "Ann Lee";
        picked.Update();
        app.ApplicationState.CurrentContact = picked;
        Console.WriteLine("GetActiveContact: " + crm.GetActiveContact() + " (" + picked.FullName + ")");

        string name = "Smith, John", phone = "+33 1 23 45 67 89";
        string created = crm.CreateContact(ref name, ref phone);
        Console.WriteLine("CreateContact \"" + name + "\" " + phone + ": " + created + Describe(app, created));
        string shortName = "Desk, Front", shortPhone = "4021";
        string createdShort = crm.CreateContact(ref shortName, ref shortPhone);
        Console.WriteLine("CreateContact \"" + shortName + "\" " + shortPhone + ": " + createdShort + Describe(app, createdShort));

        crm.ShowContact(ref created);
        Console.WriteLine("ShowContact: view " + app.CurrentView.Name + " shows " + app.CurrentView.Contact.FullName + ", active " + crm.GetActiveContact());
        crm.CloseContact(ref created);
        Console.WriteLine("CloseContact: active " + crm.GetActiveContact() + " (" + app.ApplicationState.CurrentContact.FullName + ")");

        bool incoming = true;
        string body = "Call from +33 1 23 45 67 89, 2 min";
        crm.ActStoreHistory(ref created, ref incoming, ref body);
        incoming = false;
        body = "Call to 4021, 1 min";
        crm.ActStoreHistory(ref createdShort, ref incoming, ref body);
        foreach (var history in app.ActFramework.Histories.Items) {
            Console.WriteLine("ActStoreHistory: " + history.Type.Type + " for " + (history.Contact == null ? "no contact" : history.Contact.FullName) + ": " + history.Body);
        }

        crm.ExitApp();
        plugin.OnUnLoad();
        Console.WriteLine("ExitApp: host closed " + app.IsDisposed);
    }

    static string Describe(ActApplication app, string id)
    {
        Contact contact = app.ActFramework.Contacts.GetContactsByID(null, new[] { new Guid(id) })[0];
        ContactManager fields = app.ActFramework.Contacts;
        return " -> " + contact.FullName + ", phone " + fields.GetContactFieldDescriptor("TBL_CONTACT.BUSINESS_PHONE").GetValue(contact)
            + ", suffix " + fields.GetContactFieldDescriptor("TBL_CONTACT.BUSINESS_SUFFIX").GetValue(contact);
    }
}
