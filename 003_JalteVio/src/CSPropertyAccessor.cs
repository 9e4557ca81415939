using System;

using GallaRen;

namespace JalteVio
{
	/// <summary>
	/// Class that allows accessing <see cref="CSProperty"/> in common way
	/// </summary>
	public abstract class CSPropertyAccessor
	{
		/// <summary>
		/// Every public method reports failure through its int result instead of throwing.
		/// Exceptions become a code through RallarexError.ManageException, and 0 means success.
		/// </summary>
		private CSData m_data;
		private IAccessControl m_accessControl;

		/// <summary>
		/// Constructs a <see cref="CSPropertyAccessor"/>
		/// </summary>
		/// <param name="data">Property supplier</param>
		/// <param name="privilage">Privilage level of the user that requests the property (and defines if he is allowed to access it)</param>
		/// <remarks>As constructor can't be virtual, the derived class must set the acces control to the right specific class
		/// <see cref="AccessControlSimple"/> or <see cref="AccessControlRemote"/></remarks>
		public CSPropertyAccessor(CSData data, IQueryPrivilageLevel privilage)
		{
			m_data = data;
			// This is the default rights check. A subclass that needs other rules replaces it
			// through SetAccessControl after this constructor has run.
			m_accessControl = new AccessControlSimple(privilage);
		}
		protected void SetAccessControl(IAccessControl accessControl)
		{
			m_accessControl = accessControl;
		}
		/// <summary>
		/// Reads a property of the subscriber considered as a string
		/// </summary>
		/// <param name="strPropertyName">Name of the property</param>
		/// <param name="strValue">Output parameter : value of the property</param>
		/// <param name="iAccessRights">Output parameter : access rights for the property</param>
		/// <returns>0 if OK, an error code in the other case</returns>
		public int ReadPropertyString(string strPropertyName, out string strValue, out int iAccessRights)
		{
			// Out parameters get defaults first, so callers always see defined values even when
			// the lookup fails or throws.
			int result = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;
			strValue = string.Empty;
			iAccessRights = 0;

			try
			{
				if (m_data != null)
				{
					CSProperty csprop;
					// A nonzero lookup code, such as the one for an unknown name, is returned
					// unchanged.
					result = m_data.getPropertyByName(strPropertyName, out csprop);
					if (result == 0)
					{
						// The kind is checked before the rights, so asking for a property of the
						// wrong kind gives ECODE_WRONG_PARAMETER whether or not it is readable.
						CSPropertyString stringProp = csprop as CSPropertyString;
						if (stringProp != null)
						{
							if (m_accessControl.IsReadable(stringProp))
							{
								// Rights are reported only when the read is allowed; otherwise
								// iAccessRights stays 0.
								iAccessRights = stringProp.Availability;
								// Reads are trimmed, so a value made only of spaces comes back as
								// an empty string. The write methods store the value as given.
								strValue = stringProp.Value.Trim();
							}
							else
							{
								// Not allowed to read this property
								RallarexTrace.Trace(3, "The property is not readable");
								result = ErrorCodes.ECODE_READ_IMPOSSIBLE;
							}
						}
						else
						{
							RallarexTrace.Trace(3, "The property " + strPropertyName + " is not a string value");
							result = ErrorCodes.ECODE_WRONG_PARAMETER;
						}
					}
				}
				else
				{
					RallarexTrace.Trace(3, "The properties have not been retrieved yet");
					// A missing data supplier means the properties were never loaded, and it gets
					// its own code, distinct from the one for an unknown name.
					result = ErrorCodes.ECODE_NOT_AVAIL;
				}
			}
			catch (Exception ex)
			{
				result = RallarexError.ManageException(ex);
			}

			return result;
		}

		/// <summary>
		/// Reads a property of the subscriber considered as an integer
		/// </summary>
		/// <param name="strPropertyName">Name of the property</param>
		/// <param name="iValue">Output parameter : value of the property</param>
		/// <param name="iAvailable">Output parameter : access rights for the property</param>
		/// <returns>0 if OK, an error code in the other case</returns>
		public int ReadPropertyInt(string strPropertyName, out int iValue, out int iAvailable)
		{
			int result = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;
			iValue = 0;
			iAvailable = 0;

			try
			{
				if (m_data != null)
				{
					CSProperty csprop;
					result = m_data.getPropertyByName(strPropertyName, out csprop);
					if (result == 0)
					{
						// Integers are held as CSPropertyLong. A string or date property with the
						// same name is refused here.
						CSPropertyLong longProp = csprop as CSPropertyLong;
						if (longProp != null)
						{
							if (m_accessControl.IsReadable(longProp))
							{
								iAvailable = longProp.Availability;
								iValue = longProp.Value;
							}
							else
							{
								RallarexTrace.Trace(3, "The property is not readable");
								result = ErrorCodes.ECODE_READ_IMPOSSIBLE;
							}
						}
						else
						{
							RallarexTrace.Trace(3, "The property " + strPropertyName + " is not an integer value");
							result = ErrorCodes.ECODE_WRONG_PARAMETER;
						}
					}
				}
				else
				{
					RallarexTrace.Trace(3, "The properties have not been retrieved yet");
					result = ErrorCodes.ECODE_NOT_AVAIL;
				}
			}
			catch (Exception ex)
			{
				result = RallarexError.ManageException(ex);
			}

			return result;
		}
		/// <summary>
		/// Reads a property of the subscriber considered as a <see cref="DateTime"/>
		/// </summary>
		/// <param name="strPropertyName">Name of the property</param>
		/// <param name="dtValue">Output parameter : value of the property</param>
		/// <param name="iAvailable">Output parameter : access rights for the property</param>
		/// <returns>0 if OK, an error code in the other case</returns>
		public int ReadPropertyDateTime(string strPropertyName, out DateTime dtValue, out int iAvailable)
		{
			int result = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;
			// DateTime.MinValue is the value left on every failure path.
			dtValue = DateTime.MinValue;
			iAvailable = 0;

			try
			{
				if (m_data != null)
				{
					CSProperty csprop;
					result = m_data.getPropertyByName(strPropertyName, out csprop);
					if (result == 0)
					{
						CSPropertyDateTime dateTimeProp = csprop as CSPropertyDateTime;
						if (dateTimeProp != null)
						{
							if (m_accessControl.IsReadable(dateTimeProp))
							{
								iAvailable = dateTimeProp.Availability;
								dtValue = dateTimeProp.Value;
							}
							else
							{
								RallarexTrace.Trace(3, "The property is not readable");
								result = ErrorCodes.ECODE_READ_IMPOSSIBLE;
							}
						}
						else
						{
							RallarexTrace.Trace(3, "The property " + strPropertyName + " is not a DateTime value");
							result = ErrorCodes.ECODE_WRONG_PARAMETER;
						}
					}
				}
				else
				{
					RallarexTrace.Trace(3, "The properties have not been retrieved yet");
					result = ErrorCodes.ECODE_NOT_AVAIL;
				}
			}
			catch (Exception ex)
			{
				result = RallarexError.ManageException(ex);
			}
			return result;
		}
		/// <summary>
		/// Writes a property of the subscriber considered as an integer
		/// </summary>
		/// <param name="strPropertyName">Name of the property</param>
		/// <param name="iValue">Value of the property</param>
		/// <returns>0 if OK, an error code in the other case</returns>
		public int WritePropertyInt(string strPropertyName, int iValue)
		{
			int result = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;

			try
			{
				if (m_data != null)
				{
					CSProperty csprop;
					result = m_data.getPropertyByName(strPropertyName, out csprop);
					if (result == 0)
					{
						// Check the kind of property
						CSPropertyLong longProp = csprop as CSPropertyLong;
						if (longProp != null)
						{
							// Writes are checked with IsWritable, which can refuse a property that
							// IsReadable allows.
							if (m_accessControl.IsWritable(csprop))
							{
								// The value is set on the property object returned by the lookup,
								// and nothing else is notified here.
								longProp.Value = iValue;
							}
							else
							{
								RallarexTrace.Trace(3, "The property is not writable");
								result = ErrorCodes.ECODE_WRITE_IMPOSSIBLE;
							}
						}
						else
						{
							RallarexTrace.Trace(3, "The property " + strPropertyName + " is not a integer value");
							result = ErrorCodes.ECODE_WRONG_PARAMETER;
						}
					}
				}
				else
				{
					RallarexTrace.Trace(3, "The properties have not been retrieved yet");
					result = ErrorCodes.ECODE_NOT_AVAIL;
				}
			}
			catch (Exception ex)
			{
				result = RallarexError.ManageException(ex);
			}
			return result;
		}
		/// <summary>
		/// Writes a property of the subscriber considered as a string
		/// </summary>
		/// <param name="strPropertyName">Name of the property</param>
		/// <param name="strValue">Value of the property</param>
		/// <returns>0 if OK, an error code in the other case</returns>
		public int WritePropertyString(string strPropertyName, string strValue)
		{
			int result = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;

			try
			{
				if (m_data != null)
				{
					CSProperty csprop;
					result = m_data.getPropertyByName(strPropertyName, out csprop);
					if (result == 0)
					{
						// Check the kind of property
						CSPropertyString stringProp = csprop as CSPropertyString;
						if (stringProp != null)
						{
							if (m_accessControl.IsWritable(csprop))
							{
								stringProp.Value = strValue;
							}
							else
							{
								RallarexTrace.Trace(3, "The property is not writable");
								result = ErrorCodes.ECODE_WRITE_IMPOSSIBLE;
							}
						}
						else
						{
							RallarexTrace.Trace(3, "The property " + strPropertyName + " is not a string value");
							result = ErrorCodes.ECODE_WRONG_PARAMETER;
						}
					}
				}
				else
				{
					RallarexTrace.Trace(3, "The properties have not been retrieved yet");
					result = ErrorCodes.ECODE_NOT_AVAIL;
				}
			}
			catch (Exception ex)
			{
				result = RallarexError.ManageException(ex);
			}
			return result;
		}
		/// <summary>
		/// Writes a property of the subscriber considered as a <see cref="DateTime"/>
		/// </summary>
		/// <param name="strPropertyName">Name of the property</param>
		/// <param name="dtValue">Value of the property</param>
		/// <returns>0 if OK, an error code in the other case</returns>
		public int WritePropertyDateTime(string strPropertyName, DateTime dtValue)
		{
			int result = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;
			try
			{
				if (m_data != null)
				{
					CSProperty csprop;
					result = m_data.getPropertyByName(strPropertyName, out csprop);
					if (result == 0)
					{
						// Check the kind of property
						CSPropertyDateTime dateTimeProp = csprop as CSPropertyDateTime;
						if (dateTimeProp != null)
						{
							if (m_accessControl.IsWritable(csprop))
							{
								dateTimeProp.Value = dtValue;
							}
							else
							{
								RallarexTrace.Trace(3, "The property is not writable");
								result = ErrorCodes.ECODE_WRITE_IMPOSSIBLE;
							}
						}
						else
						{
							RallarexTrace.Trace(3, "The property " + strPropertyName + " is not a DateTime value");
							result = ErrorCodes.ECODE_WRONG_PARAMETER;
						}
					}
				}
				else
				{
					// This branch returns the same code as in the other methods but writes no
					// trace line.
					result = ErrorCodes.ECODE_NOT_AVAIL;
				}
			}
			catch (Exception ex)
			{
				result = RallarexError.ManageException(ex);
			}

			return result;
		}

	}
}
