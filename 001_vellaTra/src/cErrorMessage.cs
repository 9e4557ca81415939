using System.Runtime.InteropServices;
using TorviRen.Telephony;

namespace vellaTra 
{	
	/// <summary>
	/// Summary description for cErrorMessage.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None), 
	Guid("59A1CD3B-2D52-411f-8ADB-835BC4FD87A2"),
	ComVisible(false)]   
	public class cErrorMessage
	{
        #region Public Static Method(s)
        /// <summary>
        /// Three login and connection codes get localized text; every other code falls through to
        /// the common RallarexError messages.
        /// </summary>
        public static string GetErrorMessageFromCode(int code)
		{
			string strRetVal;
			switch (code)
			{
				case (int)RallarexErrorCode.BAD_PASSWORD:
					// The argument carries a numeric key before "=" and English text after it,
					// handed as one string to the localizer.
					strRetVal = cLocalizeBlf.Localizer.GetString ("2999=ERROR - Bad Password");
					break;
				case (int)RallarexErrorCode.LOGIN_BLOCKED:
					strRetVal = cLocalizeBlf.Localizer.GetString ("2998=ERROR - Login Is Blocked");
					break;
				case (int)RallarexErrorCode.CONNECTION_FAILED:
					strRetVal = cLocalizeBlf.Localizer.GetString ("2997=ERROR - Connection Failed");
					break;
				default:
					strRetVal = JalteVio.RallarexError.GetMessageFromError (code);
					break;
			}
			return strRetVal;
		}
		#endregion

		#region Protected Method(s)
		#endregion
	} 
}
