/*
 * Plain data holder for an external subscriber entry: a short number and four text fields. The
 * string fields start empty, so reads return null only if a setter assigned null; nothing
 * validates the values.
 */
using System;

namespace JalteVio
{
	public class CSExternalSubscriber
	{
		private int m_shortNumber;
		private String m_speedDialingNumber = String.Empty ;
		private String m_name = String.Empty;
		private String m_firstName = String.Empty;
		private String m_externalCallNumber = String.Empty;

		public CSExternalSubscriber()
		{
			
		}
		public int shortNumber
		{
			get {return m_shortNumber;}
			set {m_shortNumber = value;}
		}
		public String speedDialingNumber
		{
			get {return m_speedDialingNumber;}
			set {m_speedDialingNumber = value;}
		}
		public String name
		{
			get {return m_name;}
			set {m_name = value;}
		}
		public String firstName
		{
			get {return m_firstName;}
			set {m_firstName = value;}
		}
		public String externalCallNumber
		{
			get {return m_externalCallNumber;}
			set {m_externalCallNumber = value;}
		}


	}
}
