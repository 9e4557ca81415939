/*
 * DateTime-valued property: UntypedValue boxes the stored DateTime, so the base class compares it
 * by value in HasChanged. Each constructor chains to the default one, which starts at
 * DateTime.MinValue with no access, then overwrites the fields it is given.
 */
using System;
using System.Runtime;
using System.Runtime.InteropServices;


namespace JalteVio
{
	public class CSPropertyDateTime : CSProperty
	{
		public CSPropertyDateTime():
			base()
		{
			this.m_dtValue = System.DateTime.MinValue;
			this.m_iAvailability = PROPERTY_NC;
		}
		
		public CSPropertyDateTime(System.DateTime dtValue):
			this()
		{
			this.m_dtValue = dtValue;
			this.m_iAvailability = PROPERTY_NC;
		}
		
		public CSPropertyDateTime(System.DateTime dtValue, int iAvailability):
			this()
		{
			this.m_dtValue = dtValue;
			this.m_iAvailability = iAvailability;
		}
		
		public CSPropertyDateTime(System.DateTime dtValue, int iAvailability, bool optional):
			this()
		{
			this.m_dtValue = dtValue;
			this.m_iAvailability = iAvailability;
			this.m_bOptional = optional;
		}
		
		[ComVisible(false)]
		protected override object UntypedValue
		{
			get
			{
				return this.m_dtValue;
			}
		}		

		public System.DateTime Value
		{
			get
			{
				return this.m_dtValue;
			}
			set
			{
				this.m_dtValue = value;
			}
		}
		

		//implementation of IDisposable

		public new void Dispose()
		{
			// Hides the base Dispose; both reset availability to no access.
			this.m_iAvailability = PROPERTY_NC;
		}

		~CSPropertyDateTime()
		{
			this.Dispose();
		}

		//fields
		private System.DateTime m_dtValue;
	}
}
