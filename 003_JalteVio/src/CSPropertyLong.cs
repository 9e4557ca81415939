/*
 * Wraps one int as a COM-visible CSProperty. It exposes the value typed through Value and boxed
 * through the protected UntypedValue override for code working at the CSProperty level.
 * Availability and the optional flag come from the constructor arguments.
 */
using System;
using System.Runtime.InteropServices;

namespace JalteVio
{
	/// <summary>
	/// Summary description for CSPropertyLong.
	/// </summary>
	/// 
	[ComVisible(true)]
	[Guid("002BDD05-10E4-4dd5-8835-35D0CA193D37")]
	[ClassInterface(ClassInterfaceType.AutoDual)]

	public class CSPropertyLong : CSProperty
	{
		//Constructors
		public CSPropertyLong ()				: base ()		
			
		{
			m_iValue		= 0;
			// Without an availability argument the property defaults to PRIVATE; the two- and
			// three-argument constructors take it from the caller instead.
			m_iAvailability = (int) CSProperty.PropertyValuePlace.PRIVATE;
		}
		public CSPropertyLong (int iValue)		: base ()
		{
			m_iValue		= iValue;
			m_iAvailability = (int) CSProperty.PropertyValuePlace.PRIVATE;
		}
		public CSPropertyLong (int iValue,int iAvailability)	
		{
			m_iValue		= iValue;
			m_iAvailability = iAvailability;
		}
		public CSPropertyLong (int iValue,int iAvailability,bool bOptional)	
		{
			m_iValue		= iValue;
			m_iAvailability = iAvailability;
			// Only this constructor sets the inherited m_bOptional; the others leave it as
			// CSProperty initialises it.
			m_bOptional		= bOptional;
		}

		//member functions
		protected override object UntypedValue
		{
			get
			{
				// Boxes the int, so each read returns a new object holding the current value.
				return this.m_iValue;
			}
		}

		public int	 Value 
		{
			set
			{
				m_iValue = value;
			}
			get
			{
				return m_iValue;
			}
		}
		public override string ToString()
		{
			return base.ToString ();
		}
		
		public void Dispose () 
		{
			// Resets availability and value to 0; the finalizer also calls this during collection.
			this.m_iAvailability = 0;
			this.m_iValue = 0;
		}

		~CSPropertyLong () 
		{
			Dispose ();
		}
		//------------- Attributes ---------------
		private int m_iValue;
	}
}
