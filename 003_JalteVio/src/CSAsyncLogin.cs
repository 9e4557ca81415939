/*
 * Runs CaocCentralServices.LoginUser on a background STA thread so the calling thread can go on.
 * The caller starts it with Login, polls Alive until the thread ends, then reads the code from
 * getResult. The credentials sit in fields that LoginTreatment reads on the worker thread. Dispose
 * and the finalizer abort a thread that is still running.
 */
using System;
using System.Threading;
using System.Runtime.InteropServices;

namespace JalteVio
{
	[ClassInterface(ClassInterfaceType.None)]
		[ComVisible(true)]
		[Guid("8fc9f989-1998-4567-9008-89192c172335")]
		public class CSAsyncLogin : ICSAsyncLogin, IDisposable
	{
	#region implementation
		private Thread _thread;
		private CaocCentralServices jalteVio;
		private string user;
		private string password;

		private int result = -1;

		public	CSAsyncLogin()
		{
		}

		~CSAsyncLogin()
		{
			Abort();
		}

		#region IDisposable Members
		public void Dispose()
		{
			Abort();
		}
		#endregion

		#region ICSAsyncLogin Members

		public void Login(CaocCentralServices _jalteVio, string _user, string _password) {
			// Reset before the thread starts, so getResult returns -1 until LoginUser returns, and
			// also after an abort or with a null _jalteVio.
			result = -1;

			jalteVio = _jalteVio;
			user = _user;
			password = _password;

			// A login still in progress is aborted before the new thread starts, so at most one
			// worker writes result.
			if ((_thread != null) && (_thread.IsAlive)) {
			  _thread.Abort();
			  _thread = null;
			}

			_thread = new Thread(new ThreadStart(LoginTreatment));
			_thread.Name = "Synchronization thread";
			_thread.IsBackground = true;
			_thread.SetApartmentState(ApartmentState.STA);
			_thread.Start();
		}

		public void Abort()
		{
            try
            {
                if ((_thread != null) && (_thread.IsAlive))
                {
                    _thread.Abort();
                }
            }
            catch { }
        }

		public bool Alive()
		{
			return (_thread != null) && (_thread.IsAlive);
		}

		public int getResult() {
			return result;
		}
		#endregion

		private void LoginTreatment() {
			if (jalteVio != null) {
			  // result is written only when LoginUser returns; until then getResult keeps -1.
			  result = jalteVio.LoginUser(user, password);
			}
		}
		#endregion implementation
	}
}
