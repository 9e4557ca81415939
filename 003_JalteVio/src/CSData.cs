/*
 * Keeps a name-keyed table of typed property objects (string, long and date-time) and exposes
 * typed get and set calls that return integer status codes instead of throwing. Derived classes
 * fill the table through the protected Properties accessor, and callers then look entries up by
 * name. Each call returns 0 on success, an invalid-name code when the key is absent, or an
 * invalid-type code when the stored object is of another kind. Setters change the Value of the
 * stored object in place; the overloads that take a flag then ask it to synchronise. Dispose
 * empties and drops the table, after which the getters return -1.
 */
using System;
using System.Collections;
using System.Diagnostics;
using System.Runtime.InteropServices;
using GallaRen;


namespace JalteVio
{
	/// <summary>
	/// Summary description for CSData.
	/// </summary>
    [Guid("E8F97065-2786-474c-9193-46C92B40B5C3")]
    [ClassInterface(ClassInterfaceType.AutoDual)]	//0xe8f97065, 0x2786, 0x474c, 0x91, 0x93, 0x46, 0xc9, 0x2b, 0x40, 0xb5, 0xc3
	public class CSData : IDisposable 
	{
		/// <summary>
		/// Keys are property names and values are CSProperty objects; the table is null only after
		/// Dispose(true).
		/// </summary>
		private Hashtable m_properties;

		protected Hashtable Properties
		{
			get {return m_properties;}
		}

		public CSData() 
		{
			 m_properties = new Hashtable();
		}

		/// <summary>
		/// Hands back the stored object reference itself, so changes made through the out parameter
		/// are seen by later lookups. Returns -1 when the table has been disposed.
		/// </summary>
		public int getPropertyByName(String strName, out CSProperty property)
		{
			int iReturn = -1;
			property = null;

			if ( m_properties != null)
			{
				if (m_properties.ContainsKey(strName))
				{
                    property = (CSProperty)m_properties[strName];
					iReturn = 0;
				}
				else
				{
					RallarexTrace.Trace(3,"This property name does not exist : " + strName);
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
				}
			}
			return iReturn;
		}
		/// <summary>
		/// Reads only the Availability of the entry, whatever its concrete property type.
		/// </summary>
		public int getPropertyAvailabilityByName(String strName,out int iAvailable)
		{
			int iReturn = -1;
			iAvailable = 0;

			if ( m_properties != null)
			{
				if (m_properties.ContainsKey(strName))
				{
					iAvailable = ((CSProperty)m_properties[strName]).Availability;
					iReturn = 0;
				}
				else
				{
					RallarexTrace.Trace(3,"This property name does not exist : " + strName);
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
				}
			}
			return iReturn;
		}



		/// <summary>
		/// The type test compares exact runtime types, so an object of a class derived from
		/// CSPropertyLong is reported as the wrong type; the string and date getters use "as" and
		/// accept derived classes. Both out values stay 0 on any failure.
		/// </summary>
		public int getIntPropertyByName(String strName,out int iValue,out int iAvailable)
		{
            RallarexTrace.Trace(0,"getIntPropertyByName " + strName);
			int iReturn = -1;

			iValue = 0;
			iAvailable = 0;

			if ( Properties != null)
			{
				if (Properties.ContainsKey(strName))
				{
					if (Properties[strName].GetType().Equals(typeof(CSPropertyLong)))
					{
						iAvailable = ((CSPropertyLong)Properties[strName]).Availability;
						iValue = ((CSPropertyLong)Properties[strName]).Value;
						RallarexTrace.Trace(0,"Value = " + iValue + " Available = " + iAvailable);
						iReturn = 0;
					}
					else
					{
						RallarexTrace.Trace(3,"The property " + strName + " is not an integer value");
						iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_TYPE_OF_DATA;
					}
				}
				else
				{
					RallarexTrace.Trace(3,"This property name does not exist : " + strName);
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
				}
			}
			return iReturn;
		}

		public int getStringPropertyByName(String strName,out String strValue,out int iAvailable)
		{
			int iReturn = -1;
			// On failure the caller gets a single space, the same placeholder the string setter
			// stores for null or zero-length input.
			strValue = " ";
			iAvailable = 0;

			if ( Properties != null)
			{
				if (Properties.ContainsKey(strName))
				{
					CSPropertyString strProperty = Properties[strName] as CSPropertyString;
					if (strProperty != null)
					{
						iAvailable = strProperty.Availability;
						strValue = strProperty.Value;
						iReturn = 0;
					}
					else
					{
						RallarexTrace.Trace(3,"The property " + strName + " is not a string value");
						iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_TYPE_OF_DATA;
					}
				}
				else
				{
					RallarexTrace.Trace(3,"This property name does not exist : " + strName);
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
				}
			}
			return iReturn;
		}

		public int getDateTimePropertyByName(String strName, out DateTime dtValue, out int iAvailable)
		{
			int iReturn = -1;
			// DateTime.MinValue marks a failed read, but a stored entry may also hold MinValue, so
			// callers should check the return code rather than the date.
			dtValue = DateTime.MinValue;
			iAvailable = 0;

			if ( Properties != null)
			{
				if (Properties.ContainsKey(strName))
				{
					CSPropertyDateTime dateProperty = Properties[strName] as CSPropertyDateTime;
					if (dateProperty != null)
					{
						iAvailable = ((CSPropertyDateTime)dateProperty).Availability;
						dtValue = ((CSPropertyDateTime)dateProperty).Value;
						iReturn = 0;
					}
					else
					{
						RallarexTrace.Trace(3,"The property " + strName + " is not a DateTime value");
						iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_TYPE_OF_DATA;
					}
				}
				else
				{
					RallarexTrace.Trace(3,"This property name does not exist : " + strName);
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
				}
			}
			return iReturn;
		}



		/// <summary>
		/// This COM-visible form never synchronises; only the managed overload called with true
		/// reaches SyncProperty.
		/// </summary>
		public int setIntPropertyByName(String strName,int iValue)
		{
			return setIntPropertyByName(strName, iValue, false);
		}
        
		/// <summary>
		/// Unlike the getters, this does not check for a null table, so it must not be called after
		/// Dispose. Availability is not consulted, so an entry flagged read-only or denied is
		/// written as well.
		/// </summary>
		[ComVisible(false)]
		public int setIntPropertyByName(String strName,int iValue, bool synchronise)
		{
			int iReturn = -1;

			if (Properties.ContainsKey(strName))
			{
				CSPropertyLong longProperty = Properties[strName] as CSPropertyLong;
				if (longProperty != null)
				{
					longProperty.Value = iValue;
					if (synchronise)
					{
                        longProperty.SyncProperty();
					}
					iReturn = 0;
				}
				else
				{
					RallarexTrace.Trace(3,"The property " + strName + " is not an integer value");
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_TYPE_OF_DATA;
				}
			}
			else
			{
				RallarexTrace.Trace(3,"This property name does not exist : " + strName);
				iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
			}

			return iReturn;
		}
		/// <summary>
		/// Copies only the Value from the given object into the stored one, keeping the stored
		/// instance and its Availability. Both objects must have exactly the same class: a
		/// CSPropertyString passed for a string entry returns 0, but a CSPropertyLong passed for it
		/// returns the invalid-type code. A null property returns -1 without checking the name, and
		/// no synchronisation is done.
		/// </summary>
		public int setPropertyByName(String strName,CSProperty property)
		{
			int iReturn = -1;

			if (property != null)
			{
				if (Properties.ContainsKey(strName))
				{
					if (Properties[strName].GetType().Equals(typeof(CSPropertyString)) && property.GetType().Equals(typeof(CSPropertyString)))
					{
						((CSPropertyString)Properties[strName]).Value = ((CSPropertyString)property).Value;
						iReturn = 0;
					}
					else
						if (Properties[strName].GetType().Equals(typeof(CSPropertyLong)) && property.GetType().Equals(typeof(CSPropertyLong)))
						{
							((CSPropertyLong)Properties[strName]).Value = ((CSPropertyLong)property).Value;
							iReturn = 0;
						}
						else
							if (Properties[strName].GetType().Equals(typeof(CSPropertyDateTime)) && property.GetType().Equals(typeof(CSPropertyDateTime)))
							{
								((CSPropertyDateTime)Properties[strName]).Value = ((CSPropertyDateTime)property).Value;
								iReturn = 0;
							}
							else
							{
								RallarexTrace.Trace(3,"The property " + strName + " is not a compatible property");
								iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_TYPE_OF_DATA;
							}
				}
				else
				{
					RallarexTrace.Trace(3,"This property name does not exist : " + strName);
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
				}
			}

			return iReturn;
		}

		public int setStringPropertyByName(String strName,String strValue)
		{
			return setStringPropertyByName(strName, strValue, false);
		}
		[ComVisible(false)]
        public int setStringPropertyByName(String strName, String strValue, bool synchronise)
        {
            int iReturn = -1;

            if (Properties.ContainsKey(strName))
			{
                CSPropertyString stringProperty = Properties[strName] as CSPropertyString;
                if (stringProperty != null)
				{
					// Null or zero-length input is replaced by a single space before it is stored,
					// so reading that entry back gives " ".
					String strTmp;
					if (strValue == null || strValue.Length==0)
					{
						strTmp = " ";
					}
					else
					{
						strTmp = strValue;
					}
                    stringProperty.Value = strTmp;
					if (synchronise)
					{
                        stringProperty.SyncProperty();
					}
					iReturn = 0;
				}
				else
				{
					RallarexTrace.Trace(3,"The property " + strName + " is not a string value");
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_TYPE_OF_DATA;
				}
			}
			else
			{
				RallarexTrace.Trace(3,"This property name does not exist : " + strName);
				iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
			}

			return iReturn;
		}
		/// <summary>
		/// Both DateTime setters are hidden from COM, so COM clients cannot set date entries
		/// through this class.
		/// </summary>
		[ComVisible(false)]
		public int setDateTimePropertyByName(String strName,DateTime dtValue)
		{
			return setDateTimePropertyByName(strName, dtValue, false);
		}
		[ComVisible(false)]
		public int setDateTimePropertyByName(String strName, DateTime dtValue, bool synchronise)
		{
			int iReturn = -1;

			if (Properties.ContainsKey(strName))
			{
				CSPropertyDateTime dateProperty = Properties[strName] as CSPropertyDateTime;
				if (dateProperty != null)
				{
					dateProperty.Value = dtValue;
					if (synchronise)
					{
                        dateProperty.SyncProperty();
					}
					iReturn = 0;
				}
				else
				{
					RallarexTrace.Trace(3,"The property " + strName + " is not a DateTime value");
					iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_TYPE_OF_DATA;
				}
			}
			else
			{
				RallarexTrace.Trace(3,"This property name does not exist : " + strName);
				iReturn = (int)AOC_ERROR_CODE.AOC_INVALID_DATA_NAME;
			}

			return iReturn;
		}

		// Flag: Has Dispose already been called?
		bool disposed = false;

		// Protected implementation of Dispose pattern. 
		protected virtual void Dispose(bool disposing)
		{
			// This flag stops the cleanup from running twice when Dispose is called again or the
			// finalizer runs after it.
			if (disposed)
				return; 

			// Only an explicit Dispose clears the table; on the finalizer path, where disposing is
			// false, the table is left for the collector.
			if (disposing) 
			{
				// Free any other managed objects here.
				m_properties.Clear();
				m_properties = null;
            }

			disposed = true;
		}

		// This destructor will run only if the Dispose method does not get called.
		// It gives your base class the opportunity to finalize.
		// Do not provide destructors in types derived from this class.
		~CSData()      
		{
			// Do not re-create Dispose clean-up code here.
			// Calling Dispose(false) is optimal in terms of
			// readability and maintainability.
			Dispose(false);
		}


		public void Dispose()
		{
			// Do not change this code.  Put cleanup code in Dispose(bool disposing) above.
			Dispose(true);
			// Suppressing finalization skips the later Dispose(false) call, which would only set
			// the flag again.
			GC.SuppressFinalize(this);
		}
	}
}
