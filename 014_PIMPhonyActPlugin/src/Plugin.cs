/*
 * Connects the host application to Interop: on load it registers the COM singleton and subscribes
 * to three host events whose handlers store state code 1 before logon, 2 after logon and 3 when a
 * view loads, for callers of ActState; on unload it revokes the registration.
 */
using Act.UI;
using System;

namespace PIMPhony.ActPlugin
{
    public class Plugin : IPlugin
    {
        public Plugin()
        {
        }

        public void OnLoad(Act.UI.ActApplication actApp)
        {
            Interop.RegisterInstance(actApp);
            actApp.BeforeLogon += new EventHandler(actApp_BeforeLogon);
            actApp.AfterLogon += new EventHandler(actApp_AfterLogon);
            actApp.ViewLoaded += new ViewEventHandler(actApp_ViewLoaded);
        }

        public void HandleException(System.Exception Ex)
        {
        }

        public void OnUnLoad()
        {
            Interop.UnregisterInstance();
        }

        void actApp_BeforeLogon(object sender, EventArgs e)
        {
            Interop.SetState(1);
        }

        void actApp_AfterLogon(object sender, EventArgs e)
        {
            Interop.SetState(2);
        }

        void actApp_ViewLoaded(object sender, ViewEventArgs e)
        {
            Interop.SetState(3);
        }

    }
}
