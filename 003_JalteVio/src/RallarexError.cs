/*
 * Gives COM clients an auto-dual class with a fixed GUID that holds static forwarders to
 * GallaRen.RallarexError and integer result codes. The three methods only delegate, so GallaRen
 * handles message lookup, message registration and exception mapping. The constants come in three
 * groups: the OSAP rejection codes, the negative REJ_CS codes, and a newer sequence that starts at
 * SUCCESS.
 */
using System;
using System.Runtime.InteropServices;
using GallaRen;

namespace JalteVio
{
	/// <summary>
	/// The fixed GUID keeps the COM class identity stable across builds. AutoDual generates a class
	/// interface that supports both early and late binding.
	/// </summary>
	[Guid("63819CC8-DAE2-347F-B334-1951C34164C7"), 
	ClassInterface(ClassInterfaceType.AutoDual),ComVisible(true)] 
	public class RallarexError
	{
		/// <summary>
		/// Delegates to GallaRen.RallarexError, so messages added through either class share one table.
		/// </summary>
		static public string GetMessageFromError(int iError)
		{
			return GallaRen.RallarexError.GetMessageFromError(iError);
		}

		static public void AddMessageWithError(int iError, string strMessage)
		{
			GallaRen.RallarexError.AddMessageWithError(iError,strMessage);
		}

		/// <summary>
		/// Returns the integer code that GallaRen maps the exception to.
		/// </summary>
		static public int ManageException(Exception ex)
		{
			return GallaRen.RallarexError.ManageException(ex);
		}

		/// <summary>
		/// Taken from GallaRen, so both classes report success with the same value.
		/// </summary>
		public const int S_OK = GallaRen.RallarexError.S_OK;

		//OSAP constants
		public const int TSA_SUCCESS = 0;
		public const int REJ_UNKNOWN_USER = 4;
		public const int REJ_SIP_USER = 60;
		public const int REJ_INCORRECT_PASSWORD = 8;
		public const int REJ_INCORRECT_PARAMETERS = 22;
		public const int REJ_PASSWORD_TO_CHANGE = 29;
		public const int REJ_BLOCKED_LOGIN = 38;

		/// <summary>
		/// The negative values keep these codes apart from the positive OSAP rejection codes listed
		/// above.
		/// </summary>
		public const int REJ_CS_PROPERTY_NOT_COMMUNICATED = -34;
		public const int REJ_CS_PROPERTY_IS_READ_ONLY = -35;
		public const int REJ_CS_PROPERTY_NAME_NOT_EXIST = -36;
		public const int REJ_CS_PROPERTY_INCOMPATIBLE_TYPE = -37;
		public const int REJ_CS_INTERNAL_ERROR = -38;
		public const int REJ_CS_PROPERTY_NOT_RETRIEVED = -39;
		public const int REJ_CS_LINE_NUMBER_ALREADY_EXISTS = -60;
		public const int REJ_CS_LOGIN_NAME_ALREADY_EXISTS = -61;
		public const int REJ_CS_MANY_USERS_ON_THIS_LINE = -62;
		public const int REJ_CS_USER_NOT_EXISTS = -63;
		public const int REJ_CS_INDEX_OUT_OF_RANGE = -70;
		public const int REJ_CS_SESSIONID_IS_NULL = -71;
		public const int REJ_CS_UNVALID_LINE_NUMBER = -72;
		public const int REJ_CS_UNVALID_LOGIN = -73;
		public const int REJ_CS_TIMEOUT_EXPIRED = -101;
		public const int REJ_CS_PROXY_AUTHENTICATION_FAILED = -102;
		public const int REJ_CS_CONNECTION_FAILED = -103;
		public const int REJ_CS_XML_PARSING_ERROR = -104;
		public const int REJ_CS_UNVALID_HOSTNAME = -105;
		public const int REJ_CS_REMOTE_NODE_CONNECTION_FAILED = -106;

		public const int REJ_BAD_SESSIONID = 55;
		
		// new constants
		public const int SUCCESS = 0;
		public const int ERROR_BAD_FRAMEWORK_SESSION_IDENTIFIER = 1;
		public const int ERROR_INVALID_OPERATION = 2;
		public const int ERROR_LICENSE_REQUIRED = 3;
		public const int ERROR_SERVICE_UNAVAILABLE = 4;
		public const int ERROR_BAD_PARAMETER_VALUE = 5;
		public const int ERROR_UNAUTHORIZED = 6;
		public const int ERROR_SERVICE = 7;
		public const int ERROR_NOT_IMPLEMENTED = 8;
		public const int ERROR_INVALID_PARAMETER = 9;
		public const int ERROR_NO_AVAILABLE_DIRECTORY = 10;
		public const int ERROR_TOO_MUCH_REQUESTS = 11;
		public const int ERROR_NOT_READY = 12;
		public const int ERROR_SERVER_STOPPING = 13;
		public const int ERROR_UNEXPECTED = 14;
	}
}
