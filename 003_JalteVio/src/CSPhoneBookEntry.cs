/*
 * Describes one phone book entry whose identity is its directory number: two entries with the same
 * number are equal and hash alike, whatever their names or type.
 */
namespace JalteVio
{
	public class CSPhoneBookEntry
	{
		/// <summary>
		/// Bit flags for subscriberType; SUBSCRIBER_TYPE_ALL is 0x01|0x02|0x04|0x08 = 0x0F,
		/// covering all four.
		/// </summary>
		public const int SUBSCRIBER_TYPE_LOCAL					= 0x01;
		public const int SUBSCRIBER_TYPE_LOCAL_OTHER			= 0x02;
		public const int SUBSCRIBER_TYPE_EXTERNAL				= 0x04;
		public const int SUBSCRIBER_TYPE_OTHER					= 0x08;
		public const int SUBSCRIBER_TYPE_ALL					= 0x0F;

		private int m_subscriberType;
		private string m_directoryNumber = string.Empty;
		private string m_annuName = string.Empty;
		private string m_annuFirstName = string.Empty;

		public CSPhoneBookEntry()
		{
		}

		public string directoryNumber
		{
			get            
			{
				return m_directoryNumber;
			}
			set
			{
				m_directoryNumber = value;
			}
		}

		public string annuName
		{
			get            
			{
				return m_annuName;
			}
			set
			{
				m_annuName = value;
			}
		}

		public string annuFirstName
		{
			get            
			{
				return m_annuFirstName;
			}
			set
			{
				m_annuFirstName = value;
			}
		}

		public int subscriberType
		{
			get            
			{
				return m_subscriberType;
			}
			set
			{
				m_subscriberType = value;
			}
		}


		public override bool Equals(object obj)
		{
			// Requires the exact same runtime type, so an instance of a subclass never equals a
			// base instance.
			if((obj == null) || (this.GetType() != obj.GetType()))
			{
				return false;
			}
			else
			{
				return Equals((CSPhoneBookEntry)obj);
			}
		}

		public override int GetHashCode()
		{
			return m_directoryNumber.GetHashCode();
		}


		/// <summary>
		/// Numbers are compared as strings, so "0123" and "123" are different entries.
		/// </summary>
		public bool Equals(CSPhoneBookEntry OtherEntry)
		{
			bool bRetCode = false;
			if(this.directoryNumber == OtherEntry.directoryNumber)
			{
				bRetCode = true;
			}
			return bRetCode;
		}
	}
}
