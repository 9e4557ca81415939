using System;
using System.Threading;
using System.Windows.Forms;

namespace aocphone
{
    internal static partial class Program
    {
        /// <summary>O1 and R1: the online update dialog (009_OnlineUpdate) and the registration form (016_Registration).</summary>
        private static void AddUpdateCommands()
        {
            // update [URL]: URL, when given, is first kept as the service's address (setting OnlineUpdateURL)
            Commands["update"] = words =>
            {
                if (words.Length > 1)
                {
                    new aocutils.CRegSettings().SaveSettingToHKey(unchecked((int)aocutils.CRegSettings.CST_HKEY.HKEY_CURRENT_USER),
                        "4902", @"AOCPhone\Settings", "OnlineUpdateURL", words[1]);
                }
                RunWindow(() => new OnlineUpdate.cAppUpdater(OnlineUpdate.cAppUpdater.APP_UPDATENOW).oUpdateManager);
            };
            Commands["register"] = words => RunWindow(() => new Registration.frmRegisterUsr());
        }

        /// <summary>Creates the window and runs it on its own STA thread.</summary>
        private static void RunWindow(Func<Form> create)
        {
            Thread thread = new Thread(() => Application.Run(create()));
            thread.SetApartmentState(ApartmentState.STA);
            thread.Start();
        }
    }
}
