/*
 * Holds one call-log record as COM-exposed plain properties, plus two static helpers that turn
 * phone-service enum values into integer codes for COM callers. The constructor starts every
 * string field empty and leaves the int fields at zero. The properties then read and write the
 * fields directly, with no validation. Dispose puts every field back to that starting state, and
 * the finalizer calls it too.
 */
using System;
using System.Runtime.InteropServices;
using JalteVio.PhoneServiceWrapper;

namespace JalteVio
{
	/// <summary>
	/// Summary description for CSCallLog.
	/// </summary>
	[Guid("41FA5655-1D98-4137-A9C9-52CA66FBC2E3")]
    [ClassInterface(ClassInterfaceType.AutoDual)] //0x41fa5655, 0x1d98, 0x4137, 0xa9, 0xc9, 0x52, 0xca, 0x66, 0xfb, 0xc2, 0xe3
	[ComVisible(true)]
	public class CSCallLog: IDisposable 
	{
		/// <summary>
		/// Identifiers of the record; they are stored and returned as given, with no range or
		/// uniqueness check here.
		/// </summary>
		private int m_iTimeId;
		private int m_iDiffId; 
		
		private String m_strDirNumber;
		private String m_strCorrNumber;
		/// <summary>
		/// Any int is accepted; NumberTypeToInt yields the codes 0 to 6 for a NumberType, or -1 for
		/// an unlisted one.
		/// </summary>
		private int m_iCorrNumberType;
		private String m_strCorrName;
		private String m_strCorrFirstName;
		private String m_strInitialNumber;
		private int m_iInitialNumberType;
		private String m_strNewDestNumber;


		/// <summary>
		/// These four flags are ints rather than bools, so the setters accept values beyond the 0
		/// and 1 named in the comments and nothing clamps them.
		/// </summary>
		private int m_iCalltype_incoming; //0 = Outgoing ; 1 = incoming
		private int m_iCalltype_external; //0 = subscriber to subscriber ; 1 = external
		private int m_iCalltype_redirected; //0 = not redirected ; 1 = call from call
		private int m_iCalltype_answered; //0 = not answered ; 1 = answered
		/// <summary>
		/// Dates are kept as strings, so no format is parsed or checked when they are set.
		/// </summary>
		private String m_strDateOfBegin ;
		private String m_strDateOfConvers ;
		private String m_strDateOfEnd ;
		/// <summary>
		/// Any int is stored; CallCauseToInt produces the codes 0 to 14, or -1 for an unmapped
		/// cause.
		/// </summary>
		private int m_iCause;
		private int m_iAcknowledged;


		/// <summary>
		/// Initialising the strings means the string properties do not return null before a setter
		/// runs; the int fields rely on their default of zero.
		/// </summary>
		public CSCallLog()
		{
			m_strDirNumber = string.Empty;
			m_strCorrNumber =string.Empty;
			m_strCorrName=string.Empty;
			m_strCorrFirstName=string.Empty;
			m_strInitialNumber=string.Empty;
			m_strNewDestNumber=string.Empty;
			m_strDateOfBegin=string.Empty;
			m_strDateOfConvers=string.Empty;
			m_strDateOfEnd=string.Empty;
		}

		/// <summary>
		/// Maps each NumberType member to a fixed code: for example, NumberType.group gives 2 and
		/// NumberType.voiceMailConsult gives 6. Any value not listed, such as an out-of-range cast,
		/// falls to default and gives -1, so callers must treat -1 as unknown. Changing a returned
		/// number changes what every consumer of the code sees.
		/// </summary>
		public static int NumberTypeToInt(NumberType type)
		{
			switch (type) 
			{ 
				case NumberType.associate:
					return 0;
                case NumberType.boss: return 1;
                case NumberType.group: return 2;
                case NumberType.none: return 3;
                case NumberType.secretary: return 4;
                case NumberType.voiceMail: return 5;
                case NumberType.voiceMailConsult: return 6;
                default: return -1;
			}
		}

		/// <summary>
		/// Uses the same scheme for CallCause, from blocked at 0 up to campOn at 14; for example,
		/// forwardBusy returns 12, and unlisted values return -1.
		/// </summary>
		public static int CallCauseToInt(CallCause cause)
		{
			switch (cause) 
			{ 
				case CallCause.blocked: return 0;
				case CallCause.busy: return 1;
				case CallCause.destNotObtainable: return 2;
				case CallCause.dnd: return 3;
				case CallCause.maintenance: return 4;
				case CallCause.none: return 5;
				case CallCause.notAnswered: return 6;
				case CallCause.overflow: return 7;
				case CallCause.pickupIncoming: return 8;
				case CallCause.pickupOutgoing: return 9;
				case CallCause.pickupVictim: return 10;
				case CallCause.redirectedIncoming: return 11;
                case CallCause.forwardBusy: return 12;
                case CallCause.forwardAlways: return 13;
                case CallCause.campOn: return 14;
                default: return -1;
			}
		}

		#region property
		/// <summary>
		/// Plain pass-through accessors; nothing guards the string setters, so assigning null
		/// stores null.
		/// </summary>
		public int	TimeId{get{return m_iTimeId;}set{m_iTimeId =value;}}
		public int	DiffId{get{return m_iDiffId;}set{m_iDiffId = value;}}
   		public String DirNumber{get{return m_strDirNumber;}set{m_strDirNumber = value;}}
   		public String CorrNumber{get{return m_strCorrNumber;}set{m_strCorrNumber = value;}}
   		public int CorrNumberType{get{return m_iCorrNumberType;}set{m_iCorrNumberType = value;}}
   		public String CorrName{get{return m_strCorrName;}set{m_strCorrName = value;}}
   		public String CorrFirstName{get{return m_strCorrFirstName;}set{m_strCorrFirstName = value;}}
   		public String InitialNumber{get{return m_strInitialNumber;}set{m_strInitialNumber = value;}}
   		public int InitialNumberType{get{return m_iInitialNumberType;}set{m_iInitialNumberType = value;}}
   		public String NewDestNumber{get{return m_strNewDestNumber;}set{m_strNewDestNumber = value;}}
		public int Calltype_incoming{get{return m_iCalltype_incoming;}set{m_iCalltype_incoming = value;}}//0 = Outgoing ; 1 = incoming
		public int Calltype_external{get{return m_iCalltype_external;}set{m_iCalltype_external = value;}}//0 = subscriber to subscriber ; 1 = external
		public int Calltype_redirected{get{return m_iCalltype_redirected;}set{m_iCalltype_redirected = value;}}//0 = not redirected ; 1 = call from call
		public int Calltype_answered{get{return m_iCalltype_answered;}set{m_iCalltype_answered = value;}}//0 = not answered ; 1 = answered

		public String DateOfBegin{get{return m_strDateOfBegin;}set{m_strDateOfBegin = value;}}
   		public String DateOfConvers{get{return m_strDateOfConvers;}set{m_strDateOfConvers = value;}}
   		public String DateOfEnd{get{return m_strDateOfEnd;}set{m_strDateOfEnd = value;}}



		public int Cause{get{return m_iCause;}set{m_iCause = value;}}
		public int Acknowledged{get{return m_iAcknowledged;}set{m_iAcknowledged = value;}}
		#endregion

		/// <summary>
		/// Resets each field to zero or an empty string, the same state the constructor produces.
		/// No resources are released, so calling it more than once has the same effect as calling
		/// it once.
		/// </summary>
		public void Dispose()
		{
			m_iTimeId = 0;
			m_iDiffId= 0; 
		
			m_strDirNumber= "";
			m_strCorrNumber= "";
			m_iCorrNumberType= 0;
			m_strCorrName= "";
			m_strCorrFirstName= "";
			m_strInitialNumber= "";
			m_iInitialNumberType= 0;
			m_strNewDestNumber= "";


			m_iCalltype_incoming= 0; //0 = Outgoing ; 1 = incoming
			m_iCalltype_external= 0; //0 = subscriber to subscriber ; 1 = external
			m_iCalltype_redirected= 0; //0 = not redirected ; 1 = call from call
			m_iCalltype_answered= 0; //0 = not answered ; 1 = answered
			m_strDateOfBegin = "" ;
			m_strDateOfConvers = "" ;
			m_strDateOfEnd = "" ;
			m_iCause= 0;
			m_iAcknowledged= 0;
		}
		/// <summary>
		/// The finalizer runs the same field reset and touches nothing outside the object's own
		/// fields.
		/// </summary>
		~CSCallLog()
		{
			Dispose();
		}
	}
}
