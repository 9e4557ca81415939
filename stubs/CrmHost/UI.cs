// Stand-in for the CRM host's user interface SDK (namespace Act.UI), which no registry serves and
// which belongs to the host program that loads part 014. It holds only the members the plug-in's
// Plugin.cs and Interop.cs call, plus LogOn and LoadView: the host's own steps that raise the
// logon and view events a plug-in hooks.
using System;
using System.Windows.Forms;
using Act.Framework;
using Act.Framework.Contacts;

namespace Act.UI
{
    public interface IPlugin
    {
        void OnLoad(ActApplication actApp);
        void OnUnLoad();
        void HandleException(Exception Ex);
    }

    public delegate void ViewEventHandler(object sender, ViewEventArgs e);

    public class ViewEventArgs : EventArgs
    {
        public ViewEventArgs(ActView view) { View = view; }
        public ActView View { get; private set; }
    }

    /// <summary>The host's main window; its window state, BringToFront, Activate and Close are the form's own.</summary>
    public class ActApplication : Form
    {
        public event EventHandler BeforeLogon;
        public event EventHandler AfterLogon;
        public event ViewEventHandler ViewLoaded;

        public ActApplication()
        {
            ActFramework = new ActFramework();
            ApplicationState = new ApplicationState();
            UIContactManager = new UIContactManager(this);
        }

        public ActFramework ActFramework { get; private set; }
        public ApplicationState ApplicationState { get; private set; }
        public UIContactManager UIContactManager { get; private set; }
        public ActView CurrentView { get; private set; }
        /// <summary>The database file the host opens at logon.</summary>
        public string PADFileToOpen { get; set; }

        /// <summary>Opens the database as the user: BeforeLogon, the logon itself, then AfterLogon.</summary>
        public void LogOn(string padFile, string userLogOn)
        {
            BeforeLogon?.Invoke(this, EventArgs.Empty);
            PADFileToOpen = padFile;
            ActFramework.LogOn(userLogOn);
            AfterLogon?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Makes the named view the current one and raises ViewLoaded.</summary>
        public void LoadView(string name)
        {
            CurrentView = new ActView(this, name);
            ViewLoaded?.Invoke(this, new ViewEventArgs(CurrentView));
        }
    }

    public class ApplicationState
    {
        public Contact CurrentContact { get; set; }
    }

    public class ActView
    {
        private readonly ActApplication app;

        public ActView(ActApplication app, string name)
        {
            this.app = app;
            Name = name;
        }

        public string Name { get; private set; }
        /// <summary>The contact the view shows: the current contact as of the last refresh.</summary>
        public Contact Contact { get; private set; }

        public void RefreshView()
        {
            Contact = app.ApplicationState.CurrentContact;
        }
    }

    public class UIContactManager
    {
        private readonly ActApplication app;

        public UIContactManager(ActApplication app) { this.app = app; }

        public void ShowContact(Contact contact)
        {
            app.ApplicationState.CurrentContact = contact;
        }

        public void ShowDetailView()
        {
            app.LoadView("Contact Detail");
        }
    }
}
