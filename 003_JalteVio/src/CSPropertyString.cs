/*
 * Wraps one string as a COM-visible CSProperty. Every constructor that takes a string stores a
 * single space instead of an empty string. The Value setter stores its argument unchanged, so that
 * substitution happens only at construction.
 */
using System;
using System.Runtime.InteropServices;

namespace JalteVio
{
	/// <summary>
	/// CloudStandard string property class.
	/// </summary>
	/// 
	[ComVisible(true)]
	[Guid("DE68FE7A-60BD-4908-8A39-BDF08196BA75")]
	[ClassInterface(ClassInterfaceType.AutoDual)]

	public class CSPropertyString : CSProperty
	{
		//constructors
		public CSPropertyString ()					: base ()		
		{
			// The default value is " ", which matches what an empty argument becomes in the other
			// constructors.
			m_strValue			= " ";
			m_iAvailability		= (int) CSProperty.PropertyValuePlace.PRIVATE;
		}
		public CSPropertyString (string strValue)	: base ()
		{
			// Example: "" is stored as " " and "abc" as "abc". A null argument throws
			// NullReferenceException on .Length before anything is assigned.
			if (strValue.Length == 0)
				m_strValue		= " ";
			else
				m_strValue		= strValue;
			m_iAvailability		= (int) CSProperty.PropertyValuePlace.PRIVATE;
		}
		public CSPropertyString (string strValue,int iAvailability)					
		{
			if (strValue.Length == 0)
				m_strValue		= " ";
			else
				m_strValue		= strValue;
			m_iAvailability		= iAvailability;
		}
		public CSPropertyString (string strValue,int iAvailability,bool optional)					
		{
			if (strValue.Length == 0)
				m_strValue		= " ";
			else
				m_strValue		= strValue;
			m_iAvailability		= iAvailability;
			m_bOptional			= optional;
		}

		//member functions
		protected override object UntypedValue
		{
			get
			{
				return this.m_strValue;
			}
		}

		public string Value 
		{
			set
			{
				// No empty-to-space substitution here, so Value can become "" or null after
				// construction.
				m_strValue = value;
			}
			get
			{
				return m_strValue;
			}
		}
		public override string ToString()
		{
			return base.ToString ();
		}
        
		public void Dispose () 
		{
			this.m_iAvailability = 0;
			// After this, Value returns string.Empty rather than the " " that the constructors use
			// for an empty value.
			this.m_strValue = string.Empty;
		}

		~CSPropertyString () 
		{
			Dispose ();
		}
		//------------- Attributes ---------------
		private string			m_strValue;
	}
}
