/*
 * LDAP search commands on one LdapNetCtrl created with the program: ldap sets its connection
 * parameters and starts the connection, and ldapsearch then runs a filter on it and prints each
 * entry found.
 */
using System;
using System.Threading;

namespace aocphone
{
    internal static partial class Program
    {
        private static readonly ldapNet.LdapNetCtrl Ldap = new ldapNet.LdapNetCtrl();

        /// <summary>L1: the LDAP phone-book search, through ldapNet.LdapNetCtrl.</summary>
        private static void AddLdapCommands()
        {
            // ldap HOST PORT BASE [USER PASSWORD]
            Commands["ldap"] = words =>
            {
                // Missing user and password are passed as empty strings; startConnection runs
                // before testConnection because the concatenation is evaluated left to right.
                Ldap.setConnectionParameters(words[1], int.Parse(words[2]), words[3],
                    words.Length > 4 ? words[4] : "", words.Length > 5 ? words[5] : "");
                Console.WriteLine("startConnection=" + Ldap.startConnection() + " testConnection=" + Ldap.testConnection());
            };
            // ldapsearch FILTER
            Commands["ldapsearch"] = words =>
            {
                Ldap.search(Rest(words, 1));
                // Sleeps at least once, then polls every 100 ms until the request finishes,
                // blocking the command loop meanwhile.
                do
                {
                    Thread.Sleep(100);
                }
                while (!Ldap.isRequestFinished());
                int found = Ldap.getNumberOfResultFound();
                Console.WriteLine(found + " found");
                for (int i = 0; i < found; i++)
                {
                    // Prints the entry the control is on, then advances it, once for each result
                    // found.
                    Console.WriteLine(Ldap.getOneEntry());
                    Ldap.findNext();
                }
            };
        }
    }
}
