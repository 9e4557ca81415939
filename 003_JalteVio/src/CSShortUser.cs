/*
 * Describes a short user record. CSShortUserData fills its inherited Properties map with eleven
 * entries, keyed by the string constants declared on it. CSShortUser passes such a data object and
 * a privilege-level object to CSPropertyAccessor. Every entry exists from construction on, so a
 * lookup by one of these keys finds a property even before any real value is set.
 */
namespace JalteVio
{
	/// <summary>
	/// Summary description for CSShortUser.
	/// </summary>
	public class CSShortUser : CSPropertyAccessor
	{
		//constructors
		public CSShortUser (CSShortUserData shortUser,IQueryPrivilageLevel privilage) : base (shortUser,privilage)
		{
		}
	}

	public class CSShortUserData : CSData
	{
		/// <summary>
		/// Each constant is the key of exactly one entry set in the constructor. Lookups must use
		/// these exact strings, case included, to reach those entries.
		/// </summary>
		public const string USER_NAME			= "User_name";
		public const string USER_NAME2			= "User_name2";
		public const string USER_FIRST_NAME		= "User_firstName";
		public const string USER_FIRST_NAME2	= "User_firstName2";
		public const string USER_LOGIN_NAME		= "User_loginName";
		public const string USER_MAIN_NUMBER	= "User_mainNumber";
		public const string USER_SITE			= "User_site";
		public const string USER_PWDSTATUS		= "User_pwdStatus";
		public const string EXTENSION1			= "Extension1";
		public const string EXTENSION2			= "Extension2";
		public const string EXTENSION3			= "Extension3";
		public CSShortUserData () : base ()
		{
			// Every entry is created PUBLIC_TO_OTHERS rather than the PRIVATE default of the
			// shorter constructors. Each string entry starts as " ".
			this.Properties[USER_NAME]			= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);	
			this.Properties[USER_NAME2]			= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);				
			this.Properties[USER_FIRST_NAME]	= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);				
			this.Properties[USER_FIRST_NAME2]	= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);				
			this.Properties[USER_LOGIN_NAME]	= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);				
			this.Properties[USER_MAIN_NUMBER]	= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);				
			this.Properties[USER_SITE]			= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);				
			// Password status is the only numeric entry: a CSPropertyLong starting at 0. The other
			// ten entries are CSPropertyString.
			this.Properties[USER_PWDSTATUS]		= new CSPropertyLong (0,(int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);	
			this.Properties[EXTENSION1]			= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);
			this.Properties[EXTENSION2]			= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);
			this.Properties[EXTENSION3]			= new CSPropertyString(" ", (int)CSProperty.PropertyValuePlace.PUBLIC_TO_OTHERS);
		}

	}
}
