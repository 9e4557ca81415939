// Stand-in for the CRM host's data SDK (namespaces Act.Framework, Act.Framework.Contacts,
// Act.Framework.Histories and Act.Shared.Collections), which no registry serves. It holds only the
// members part 014's Interop.cs calls; contacts, their field values and histories are kept in
// memory for as long as the host runs. GetValue and Items are read by the host's side alone.
using System;
using System.Collections.Generic;
using Act.Framework.Contacts;
using Act.Framework.Histories;
using Act.Shared.Collections;

namespace Act.Framework
{
    public class ActFramework
    {
        public ActFramework()
        {
            Contacts = new ContactManager();
            Histories = new HistoryManager();
        }

        public bool IsLoggedOn { get; private set; }
        public User CurrentUser { get; private set; }
        public ContactManager Contacts { get; private set; }
        public HistoryManager Histories { get; private set; }

        public void LogOn(string userLogOn)
        {
            CurrentUser = new User(userLogOn);
            IsLoggedOn = true;
        }
    }

    public class User
    {
        public User(string userLogOn) { UserLogOn = userLogOn; }
        public string UserLogOn { get; private set; }
    }
}

namespace Act.Shared.Collections
{
    public class ContactList : List<Contact>
    {
    }
}

namespace Act.Framework.Contacts
{
    public class ContactManager
    {
        private readonly Dictionary<Guid, Contact> stored = new Dictionary<Guid, Contact>();
        // Table-qualified field name and the name the host shows for it.
        private readonly Dictionary<string, string> fields = new Dictionary<string, string> {
            { "TBL_CONTACT.FULLNAME", "Contact" },
            { "TBL_CONTACT.FIRSTNAME", "First Name" },
            { "TBL_CONTACT.MIDDLENAME", "Middle Name" },
            { "TBL_CONTACT.LASTNAME", "Last Name" },
            { "TBL_CONTACT.BUSINESS_PHONE", "Phone" },
            { "TBL_CONTACT.BUSINESS_SUFFIX", "Phone Ext." },
        };

        /// <summary>A contact that Update stores.</summary>
        public Contact CreateContact()
        {
            return new Contact(this);
        }

        internal void Store(Contact contact)
        {
            stored[contact.ID] = contact;
        }

        /// <summary>The stored contacts among the IDs, in their order; the first argument is not used.</summary>
        public ContactList GetContactsByID(object options, Guid[] ids)
        {
            ContactList list = new ContactList();
            foreach (Guid id in ids) {
                Contact contact;
                if (stored.TryGetValue(id, out contact)) {
                    list.Add(contact);
                }
            }
            return list;
        }

        /// <summary>Throws for a name the database doesn't hold; the flag is not used.</summary>
        public ContactFieldDescriptor GetContactFieldDescriptor(string name, bool flag = false)
        {
            if (name == null || !fields.ContainsKey(name)) {
                throw new ArgumentException("No contact field " + name, "name");
            }
            return new ContactFieldDescriptor(name, fields[name]);
        }
    }

    public class ContactFieldDescriptor
    {
        public ContactFieldDescriptor(string name, string displayName)
        {
            Name = name;
            DisplayName = displayName;
        }

        public string Name { get; private set; }
        public string DisplayName { get; private set; }

        public void SetValue(Contact contact, object value)
        {
            contact.Values[Name] = value;
        }

        public object GetValue(Contact contact)
        {
            object value;
            return contact.Values.TryGetValue(Name, out value) ? value : null;
        }
    }

    public class Contact
    {
        private readonly ContactManager manager;
        internal readonly Dictionary<string, object> Values = new Dictionary<string, object>();

        internal Contact(ContactManager manager)
        {
            this.manager = manager;
            ID = Guid.NewGuid();
            ContactFields = new ContactFieldCollection(this);
        }

        public Guid ID { get; private set; }
        public ContactFieldCollection ContactFields { get; private set; }

        public string FullName
        {
            get { object value; return Values.TryGetValue("TBL_CONTACT.FULLNAME", out value) ? (string)value : null; }
            set { Values["TBL_CONTACT.FULLNAME"] = value; }
        }

        public void Update()
        {
            manager.Store(this);
        }

        public class ContactFieldCollection
        {
            private readonly Contact contact;

            internal ContactFieldCollection(Contact contact) { this.contact = contact; }

            public void SetNameParts(string fullName, string firstName, string middleName, string lastName)
            {
                contact.FullName = fullName;
                contact.Values["TBL_CONTACT.FIRSTNAME"] = firstName;
                contact.Values["TBL_CONTACT.MIDDLENAME"] = middleName;
                contact.Values["TBL_CONTACT.LASTNAME"] = lastName;
            }
        }
    }
}

namespace Act.Framework.Histories
{
    public enum SystemHistoryType
    {
        PhoneCallIncoming,
        PhoneCallOutgoing,
    }

    public class HistoryType
    {
        public HistoryType(SystemHistoryType type) { Type = type; }
        public SystemHistoryType Type { get; private set; }
    }

    public class History
    {
        public Contact Contact;
        public Guid RegardingID;
        public HistoryType Type;
        public bool Read;
        public DateTime Started;
        public DateTime Ended;
        public string Subject;
        public string Body;
    }

    public class HistoryManager
    {
        /// <summary>The histories in the order they were made.</summary>
        public readonly List<History> Items = new List<History>();

        public History CreateHistory(Contact contact, Guid regardingID, HistoryType type, bool read, DateTime started, DateTime ended, string subject, string body)
        {
            History history = new History {
                Contact = contact, RegardingID = regardingID, Type = type, Read = read,
                Started = started, Ended = ended, Subject = subject, Body = body,
            };
            Items.Add(history);
            return history;
        }
    }
}
