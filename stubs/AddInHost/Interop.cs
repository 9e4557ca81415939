// Stand-in for the mail client's object model (namespace Microsoft.Office.Interop.Outlook), which
// can't be had. It holds only the members part 013 calls, and what the host's side needs to fill
// it: the application and its session, the stores (top folders) and their folder trees, and the
// contacts of each folder, kept in memory. A new session holds one store with an inbox and a
// contact folder. Saving a new contact raises ItemAdd on its folder's items, saving it again
// ItemChange, deleting it ItemRemove.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace Microsoft.Office.Interop.Outlook
{
    public enum OlDefaultFolders { olFolderInbox = 6, olFolderContacts = 10 }

    public enum OlItemType { olMailItem = 0, olContactItem = 2 }

    public delegate void ItemsEvents_ItemAddEventHandler(object Item);
    public delegate void ItemsEvents_ItemChangeEventHandler(object Item);
    public delegate void ItemsEvents_ItemRemoveEventHandler();

    public class Application
    {
        public Application()
        {
            Session = new NameSpace();
        }

        public NameSpace Session { get; private set; }
    }

    public class NameSpace
    {
        private readonly MAPIFolder inbox, contacts;

        internal NameSpace()
        {
            Folders = new Folders(this, null);
            MAPIFolder store = Folders.AddStore("Personal Folders");
            inbox = store.Folders.Add("Inbox", OlDefaultFolders.olFolderInbox);
            contacts = store.Folders.Add("Contacts", OlDefaultFolders.olFolderContacts);
        }

        /// <summary>The stores, one top folder each.</summary>
        public Folders Folders { get; private set; }

        public MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType)
        {
            return FolderType == OlDefaultFolders.olFolderContacts ? contacts : inbox;
        }
    }

    public class Folders
    {
        private readonly List<MAPIFolder> folders = new List<MAPIFolder>();
        private readonly object parent;
        private readonly MAPIFolder owner;

        internal Folders(object parent, MAPIFolder owner)
        {
            this.parent = parent;
            this.owner = owner;
        }

        public int Count { get { return folders.Count; } }

        /// <summary>The folder at a position from 1.</summary>
        [IndexerName("Item")]
        public MAPIFolder this[int Index] { get { return folders[Index - 1]; } }

        /// <summary>A new subfolder holding mail or contacts as the type says.</summary>
        public MAPIFolder Add(string Name, OlDefaultFolders Type)
        {
            OlItemType itemType = Type == OlDefaultFolders.olFolderContacts ? OlItemType.olContactItem : OlItemType.olMailItem;
            MAPIFolder folder = new MAPIFolder(owner, owner.StoreID, owner.FolderPath + "\\" + Name, itemType);
            folders.Add(folder);
            return folder;
        }

        /// <summary>A new store: a top folder of the session with an id of its own.</summary>
        internal MAPIFolder AddStore(string Name)
        {
            MAPIFolder store = new MAPIFolder(parent, Guid.NewGuid().ToString("N"), "\\\\" + Name, OlItemType.olMailItem);
            folders.Add(store);
            return store;
        }
    }

    public class MAPIFolder
    {
        internal MAPIFolder(object parent, string storeID, string folderPath, OlItemType defaultItemType)
        {
            Parent = parent;
            StoreID = storeID;
            FolderPath = folderPath;
            DefaultItemType = defaultItemType;
            Folders = new Folders(null, this);
            Items = new Items();
        }

        public object Parent { get; private set; }
        public string StoreID { get; private set; }
        public string FolderPath { get; private set; }
        public OlItemType DefaultItemType { get; private set; }
        public Folders Folders { get; private set; }
        public Items Items { get; private set; }
    }

    public class Items : IEnumerable
    {
        private readonly List<object> items = new List<object>();

        public event ItemsEvents_ItemAddEventHandler ItemAdd;
        public event ItemsEvents_ItemChangeEventHandler ItemChange;
        public event ItemsEvents_ItemRemoveEventHandler ItemRemove;

        /// <summary>A new contact of this folder; it joins the folder when it is first saved.</summary>
        public ContactItem Add()
        {
            return new ContactItem(this);
        }

        internal void Save(ContactItem item)
        {
            if (items.Contains(item))
            {
                if (ItemChange != null) ItemChange(item);
                return;
            }
            items.Add(item);
            if (ItemAdd != null) ItemAdd(item);
        }

        internal void Delete(ContactItem item)
        {
            if (items.Remove(item) && ItemRemove != null) ItemRemove();
        }

        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
    }

    public class ContactItem
    {
        private readonly Items owner;

        internal ContactItem(Items owner)
        {
            this.owner = owner;
        }

        /// <summary>Given when the contact is first saved.</summary>
        public string EntryID { get; private set; }
        public string FullName { get; set; }
        public string CompanyName { get; set; }
        public string BusinessTelephoneNumber { get; set; }
        public string HomeTelephoneNumber { get; set; }
        public string MobileTelephoneNumber { get; set; }

        public void Save()
        {
            if (EntryID == null) EntryID = Guid.NewGuid().ToString("N");
            owner.Save(this);
        }

        public void Delete()
        {
            owner.Delete(this);
        }
    }
}
