/*
 * Exposes one COM object to other processes through the OLE running object table, so an external
 * program can drive the host contact application: look up, show and create contacts, record call
 * histories and query logon state. RegisterInstance pins the singleton, gets its IUnknown and
 * registers it under a fixed class ID, and UnregisterInstance undoes those steps in reverse.
 * ShowContact and CreateContact save the contact and window state that were current before the
 * first of them, and CloseContact restores that state and clears it. The plugin's event handlers
 * write a state code through SetState, and ActState returns it.
 */
using System;
using Act.Framework.Contacts;
using Act.Shared.Collections;
using Act.Framework.Histories;
using Act.UI;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace PIMPhony.ActPlugin
{
    public class Interop
        : _AbstractInterop
    {
        private static Interop instance;
        /// <summary>
        /// Registration cookie from RegisterActiveObject; -1 means not registered, and both
        /// register and unregister test it.
        /// </summary>
        private int dwRegister;
        /// <summary>
        /// IUnknown pointer for the singleton, held from registration until UnregisterInstance
        /// releases it; zero when none is held.
        /// </summary>
        private IntPtr pUnk;
        private GCHandle gcLock;

        private Act.UI.ActApplication App;
        /// <summary>
        /// ID of the contact that was current before a ShowContact or CreateContact sequence began;
        /// null means nothing is saved, and an empty string means no contact was current.
        /// </summary>
        private string prevContact;
        private FormWindowState prevState;
        /// <summary>
        /// Stays 0 until the host raises its logon and view events, then becomes 1, 2 or 3 as set
        /// by the plugin's handlers.
        /// </summary>
        public Int16 _actState;

        static Interop()
        {
            instance = new Interop();
        }

        private Interop()
        {
            dwRegister = -1;
            pUnk = IntPtr.Zero;
            this._actState = 0;
        }

        [DllImport("oleaut32", EntryPoint = "RegisterActiveObject")]
        static extern int RegisterActiveObject(IntPtr iUnk, ref Guid rclsid, UInt32 dwFlags, out int pdwRegister);
        [DllImport("oleaut32", EntryPoint = "RevokeActiveObject")]
        static extern int RevokeActiveObject(int dwRegister, IntPtr pvReserved);
        [DllImport("ole32", EntryPoint = "OleInitialize")]
        static extern int OleInitialize(IntPtr pvReserved);
        [DllImport("ole32", EntryPoint = "OleUninitialize")]
        static extern void OleUninitialize();
        [DllImport("ole32", EntryPoint = "CoDisconnectObject")]
        static extern int CoDisconnectObject(IntPtr iUnk, IntPtr pvReserved);

        public static void RegisterInstance(Act.UI.ActApplication actApp)
        {
            instance.App = actApp;
            // A repeat call only swaps in the new application object; the existing registration is
            // kept.
            if (instance.dwRegister != -1) {
                return;
            }

            instance.gcLock = GCHandle.Alloc(instance);
            instance.pUnk = Marshal.GetIUnknownForObject(instance);
            Guid clsIdT = new Guid("{4BCA5E99-57B8-4D62-8DB0-EFF90D4CA608}");
            try {
                RegisterActiveObject(instance.pUnk, ref clsIdT, (UInt32)0, out instance.dwRegister);
            } catch (DllNotFoundException) {
                // No system COM libraries (Mono): nothing is registered and dwRegister stays -1.
            }
        }

        public static void UnregisterInstance()
        {
            if (instance.dwRegister == -1) {
                return;
            }
            if (instance.pUnk == IntPtr.Zero) {
                return;
            }

            // Disconnects remaining external clients first, then removes the table entry, then
            // drops this object's own reference and handle; the fields are reset so
            // RegisterInstance can register again.
            CoDisconnectObject(instance.pUnk, IntPtr.Zero);
            RevokeActiveObject(instance.dwRegister, IntPtr.Zero);
            Marshal.Release(instance.pUnk);
            instance.gcLock.Free();
            instance.pUnk = IntPtr.Zero;
            instance.dwRegister = -1;
        }

        public static void SetState(Int16 state)
        {
            instance._actState = state;
        }

        /// <summary>
        /// Looks up one contact by wrapping the ID in a one-element list; returns null when nothing
        /// matches.
        /// </summary>
        private Contact GetContactByID(Guid ContactId)
        {
            Guid[] idList = { ContactId };
            ContactList cl = App.ActFramework.Contacts.GetContactsByID(null, idList);
            if (cl == null || cl.Count == 0) {
                return null;
            }
            return cl[0];
        }

        public void ExitApp()
        {
            App.Close();
        }

        /// <summary>
        /// Returns the new contact's ID in upper case, or an empty string if any step throws. The
        /// name is split at its first comma: 'Smith, John' gives last 'Smith', first 'John', full
        /// 'John Smith', and 'Smith,' gives last and full 'Smith'. Without a comma at index 1 or
        /// later, as in 'John Smith' or ',John', the whole string becomes the last and full name.
        /// </summary>
        public string CreateContact(ref string Name, ref string Phone)
        {
            string firstName = "";
            string lastName = "";
            string fullName = "";

            // Only the first call of a sequence records the prior contact and window state, so
            // later calls do not overwrite what CloseContact will restore.
            if (prevContact == null) {
                prevContact = GetActiveContact();
                prevState = App.WindowState;
            }
            try {
                Contact newContact = App.ActFramework.Contacts.CreateContact();
                if (Name != null) {
                    int nameSep = Name.IndexOf(',');
                    if (nameSep > 0) {
                        lastName = Name.Substring(0, nameSep).Trim();
                        if (nameSep < Name.Length - 1) {
                            firstName = Name.Substring(nameSep + 1).Trim();
                            fullName = firstName + " " + lastName;
                        } else {
                            fullName = lastName;
                        }
                    } else {
                        lastName = Name;
                        fullName = lastName;
                    }
                    newContact.FullName = fullName;
                    newContact.Update();
                    Contact.ContactFieldCollection contactFields = newContact.ContactFields;
                    contactFields.SetNameParts(fullName, firstName, "", lastName);
                }
                if (Phone != null) {
                    Act.Framework.Contacts.ContactFieldDescriptor phoneFieldDescriptor = App.ActFramework.Contacts.GetContactFieldDescriptor("TBL_CONTACT.BUSINESS_PHONE", true);
                    phoneFieldDescriptor.SetValue(newContact, Phone);
                    // A number shorter than 8 characters, for example a 4-digit one, is written to
                    // the business suffix field as well as the phone field.
                    if (Phone.Length < 8) {
                        phoneFieldDescriptor = App.ActFramework.Contacts.GetContactFieldDescriptor("TBL_CONTACT.BUSINESS_SUFFIX", true);
                        phoneFieldDescriptor.SetValue(newContact, Phone);
                    }
                }
                newContact.Update();
                return newContact.ID.ToString().ToUpper();
            } catch (Exception) {
                return "";
            }
        }

        public string GetActiveContact()
        {
            Contact ct = App.ApplicationState.CurrentContact;
            if (ct == null) {
                return "";
            } else { 
                return ct.ID.ToString().ToUpper();
            }
        }

        /// <summary>
        /// Returns to the contact and window state saved by the first ShowContact or CreateContact,
        /// and clears the saved state on every path past the first check, so the next call starts a
        /// new sequence.
        /// </summary>
        public void CloseContact(ref string ContactID)
        {
            if (prevContact == null) {
                return;
            }

            // If no contact was current when the state was saved, the saved value is empty. It
            // fails to parse, nothing is restored, and the sequence ends.
            Guid newId = Guid.Empty;
            try {
                newId = new Guid(prevContact);
            } catch (Exception nix) {
                newId = Guid.Empty;
            }

            if ((newId == Guid.Empty)) {
                // no contact ID given, abort
                prevContact = null;
                return;
            }

            Contact ct = GetContactByID(newId);
            prevContact = null;
            if (ct == null) {
                // contact not found, aborting
                return;
            }

            App.ApplicationState.CurrentContact = ct;
            App.CurrentView.RefreshView();
            App.UIContactManager.ShowContact(ct);
            App.UIContactManager.ShowDetailView();
            App.CurrentView.RefreshView();
            // Puts back the saved window state, for instance minimizing the window again after
            // ShowContact restored it.
            App.WindowState = prevState;
        }

        /**
         * Displays the given contact ID in the currently selected view window.
         * If ID='' is given, noop.
         * If ID is not found, noop.
         *
         * @param string ID of the contact 
         */
        public void ShowContact(ref string ContactID)
        {
            if (ContactID == null || ContactID.Length == 0) {
                // No contact ID given, abort.
                return;
            }
            // State is saved before the ID is parsed, so an ID that is not a GUID keeps the saved
            // state, while one that parses but matches no contact clears it.
            if (prevContact == null) {
                prevContact = GetActiveContact();
                prevState = App.WindowState;
            }

            Guid newId = Guid.Empty;
            try {
                newId = new Guid(ContactID);
            } catch (Exception nix) {
                newId = Guid.Empty;
            }

            if ((newId == Guid.Empty)) {
                // no contact ID given, abort
                return;
            }

            Contact ct = GetContactByID(newId);
            if (ct == null) {
                prevContact = null;
                // contact not found, aborting
                return;
            }
            App.ApplicationState.CurrentContact = ct;
            App.CurrentView.RefreshView();
            App.UIContactManager.ShowContact(ct);
            App.UIContactManager.ShowDetailView();
            App.CurrentView.RefreshView();

            // Only a minimized window is restored to normal; a maximized one keeps its size.
            if (App.WindowState == FormWindowState.Minimized) {
                App.WindowState = FormWindowState.Normal;
            }
            App.BringToFront();
            App.Activate();
        }

        public bool ActUIReady()
        {
            return (App.ActFramework != null && App.ActFramework.IsLoggedOn && App.CurrentView != null);
        }

        public string ActDatabase()
        {
            return App.PADFileToOpen;
        }

        public string DbUser()
        {
            return App.ActFramework.CurrentUser.UserLogOn;
        }

        public Int16 ActState()
        {
            return _actState;
        }

        /// <summary>
        /// Records a phone call for the contact with the given ID, as incoming when Incomming is
        /// true. The ID is parsed without a catch, so a value that is not a GUID raises an
        /// exception to the caller.
        /// </summary>
        public void ActStoreHistory(ref string ID, ref bool Incomming, ref string Body)
        {
            HistoryType ht = new HistoryType(Incomming ? SystemHistoryType.PhoneCallIncoming : SystemHistoryType.PhoneCallOutgoing);
            // The history is filed under the contact with the given ID. Start and end are both the
            // moment of the call.
            Contact ct = GetContactByID(new Guid(ID));

            App.ActFramework.Histories.CreateHistory(
                ct,                     // Contact regarding the history 
                System.Guid.Empty,      // no regarding id 
                ht,                     // Type of the History 
                false,                  // Has been marked as read 
                DateTime.Now,           // When it started 
                DateTime.Now,           // When it ended 
                "",                     // Subject 
                Body                   // Body text of the history 
            );
        }

        public string FieldDisplayName(ref string FieldName)
        {
            string displayName = FieldName;
            try {
                displayName = App.ActFramework.Contacts.GetContactFieldDescriptor(FieldName).DisplayName;
            } catch (Exception nix) {
            }

            return displayName;
        }
    }
}
