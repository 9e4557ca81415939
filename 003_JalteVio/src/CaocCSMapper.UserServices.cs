/*
 * Implements the user-side calls of the mapper: loading and committing the user profile, reading
 * and writing its properties, paging through the call log, searching the phone book, querying and
 * freeing application licenses, and logging an admin in and out. Each returns an int where 0 means
 * success. Each method that calls a service wrapper directly first calls InitConnection and
 * returns its non-zero code unchanged; otherwise it builds a request carrying the current session
 * id, calls the OXO, phone or admin wrapper, and returns the status code, in most cases also
 * registering the status label with RallarexError.AddMessageWithError. Property reads and writes
 * work only on the cached m_UserData filled by GetUserProperties, and the server sees changes only
 * when CommitUserProperties sends them. GetCallLog records the total and resets the block cache
 * that ReadCallLogAt fills on demand, and GetPhoneBookByName fills the list that ReadPhoneBookAt
 * serves by index.
 */
using System;
using System.Collections;
using GallaRen;
using GallaRen.OxoServiceWrapper;
using GallaRen.OxoService;
using getOXOuserProfileInvoke = GallaRen.OxoServiceWrapper.getOXOuserProfileInvoke;
using OXOuserProfileResult = GallaRen.OxoServiceWrapper.OXOuserProfileResult;
using OXOuserProfile = GallaRen.OxoServiceWrapper.OXOuserProfile;
using setOXOUserProfileInvoke = GallaRen.OxoServiceWrapper.setOXOUserProfileInvoke;
using AdminStatus = GallaRen.OxoServiceWrapper.AdminStatus;
using RallarexGetLicenseResult = GallaRen.OxoServiceWrapper.RallarexGetLicenseResult;
using RallarexLicenseAppInfo = GallaRen.OxoServiceWrapper.RallarexLicenseAppInfo;
using JalteVio.PhoneServiceWrapper;
using JalteVio.AdminService;

namespace JalteVio
{
	/// <summary>
	/// Implementation of IaocCentralServices Interface.
	/// A proxy is used over the high level Web services
	/// to provide a Microsoft COM friendly interface.
	/// </summary>
	public partial class CaocCSMapper : IaocCentralServices, IDisposable, IQueryPrivilageLevel
	{
		#region Implements IaocCentralServices

		#region User Management

		/// <summary>
		/// Retrieves User profile.
		/// This method requests the user profile from the OXO service.
		/// </summary>
		/// <returns>
		/// - 0 if sucessfull
		/// - Error code otherwise
		/// </returns>
		///
		public int GetUserProperties()
		{
			// Starts at the internal-error code; each path below overwrites it with the
			// connection, service or exception code.
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;

			try
			{
				RallarexTrace.Trace ("GetUserProperties");

				// No profile is requested unless InitConnection succeeds; its non-zero code
				// becomes the result.
				Res = InitConnection();
				if (Res == 0)
				{
					int iAvailable = 0;
					string strAOCService = string.Empty;

					// The login name that selects the profile is read from the current m_UserData,
					// so a profile object must already be held; if m_UserData is null the call
					// throws and the catch turns the exception into a ManageException code.
					// iAvailable is filled only because the getter requires it and is not used
					// afterwards.
					getOXOuserProfileInvoke in_getOXOuserProfile = m_oxoServiceFactory.CreategetOXOuserProfileInvoke();

					// Get the login name property value (to know which user profile we need)
					m_UserData.getStringPropertyByName (CSUserData.USER_LOGIN_NAME, out strAOCService, out iAvailable);
					in_getOXOuserProfile.loginName = strAOCService;
					in_getOXOuserProfile.sessionId = m_strSessionId;

					RallarexTrace.Trace (1, "XmlOxoService.getOXOUserProfile");
					OXOuserProfileResult out_getOXOUserProfile = m_xmlOxoService.getOXOUserProfile (in_getOXOuserProfile);
					// The wrapper's status is cast to the common GallaRen.Service.Status to read
					// its code and label; 0 is success, and any other server code is returned to
					// the caller unchanged.
					Res = ((GallaRen.Service.Status)out_getOXOUserProfile.status).code;

					if (Res == 0)
					{
						RallarexTrace.Trace ("getOXOUserProfile OK");
						
						// The received profile is traced and then converted through an out
						// argument, which replaces the object held in m_UserData rather than
						// merging into it.
						RallarexTrace.Trace (1, "Received profile");
						
						// for debug purposes
						printOxoUserProfile (out_getOXOUserProfile.oxoUserProfile);
						
						// convert oxoUserProfile in the format used in the mapper
						CSTypeMapping.ConvertOxoProfile_UserData (out_getOXOUserProfile.oxoUserProfile, out m_UserData);
					}
					else
					{
						RallarexTrace.Trace (3, "getOXOUserProfile Failed : " + ((GallaRen.Service.Status)out_getOXOUserProfile.status).label);
						// A server failure is both returned and registered with RallarexError
						// together with the server's label.
						RallarexError.AddMessageWithError (((GallaRen.Service.Status)out_getOXOUserProfile.status).code, ((GallaRen.Service.Status)out_getOXOUserProfile.status).label); 
					}
				}
				else
				{
					RallarexTrace.Trace(3, "GetUserProperties: InitConnection failed");
				}
			}
			catch (Exception e)
			{
				RallarexTrace.Trace (3, "GetUserProperties failed : " + e.ToString());
				Res = RallarexError.ManageException (e);
			}

			return Res;
		} // End GetUserProperties

		/// <summary>
		/// Reads a user property.
		/// </summary>
		/// <param name="strPropertyName"> Property name to be read </param>
		/// <param name="property"> Property (output)</param>
		/// <returns></returns>
		/// - 0:  OK 
		/// - otherwise : KO
		///
		public int ReadUserProperty(string strPropertyName, out CSProperty property)
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;

			// property stays null on every path except a readable match, so callers must test the
			// return code before using it.
			property = null;
			try
			{
				RallarexTrace.Trace ("ReadUserProperty " + strPropertyName);

				if (m_UserData != null)
				{
					// Get the property
					CSProperty prop;
					// A non-zero lookup code is returned as is and skips the privilege check.
					Res = m_UserData.getPropertyByName (strPropertyName, out prop);
					if (Res == 0) 
					{
						// Readability is checked against the privilege level at the time of the
						// call; -34 means the property exists but cannot be read at that level.
						if (prop.IsReadable (GetCurrentPrivilageLevel ()))
						{
							property = prop;
							Res = 0;
						}
						else
						{
							RallarexTrace.Trace (3, "The property is not communicated");
							Res = -34;
						}
					}
				}
				else
				{
					RallarexTrace.Trace(3, "UserData Not Initialized");
					// -39 is returned when no profile object is held in m_UserData.
					Res = -39;
				}

			}
			catch(Exception e)
			{
				Res = RallarexError.ManageException (e);
			}
			return Res;
		}//End of the ReadUserProperty

		/// <summary>
		/// Reads a user property as a string.
		/// </summary>
		/// <param name="strPropertyName"> Property name to read </param>
		/// <param name="strValue"> The property value (Output) </param>
		/// <returns></returns>
		/// - 0:  OK 
		/// - otherwise : KO
		///
		public int ReadUserPropertyString(string strPropertyName, out string strValue, out int iAvailable)
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			// Both outputs get defaults first, so they are defined on every failure path,
			// including exceptions.
			strValue = string.Empty;
			iAvailable = 0;

			try
			{
				RallarexTrace.Trace ("ReadUserPropertyString " + strPropertyName);

				if (m_UserData != null)
				{
					// Get the property
					CSProperty prop;
					Res = m_UserData.getPropertyByName (strPropertyName, out prop);
					if (Res == 0) 
					{
						// The as-cast gives null for any other property class, so reading a
						// numeric property through this method returns -37 instead of throwing.
						CSPropertyString propString = prop as CSPropertyString;
						if (propString == null)
						{
							RallarexTrace.Trace (3,"The property " + strPropertyName + " is not a string value");
							Res = -37;
						}
						else 
						{
							// The same privilege level is used for the readability check and for
							// the availability output, so the two answers refer to one level.
							int iprivilageLevel = GetCurrentPrivilageLevel ();
							if (propString.IsReadable(iprivilageLevel))
							{
								iAvailable = propString.AvailabilityForPrivilageLevel (iprivilageLevel);
								strValue = propString.Value;
								Res = 0;
							}
							else
							{
								RallarexTrace.Trace (3, "The property is not readable");
								Res = -34;
							}
						}
					}
				}
				else
				{
					// Res is not reassigned here, so with no profile object held, the
					// internal-error code set at the start is returned.
					RallarexTrace.Trace(3, "UserData Not Initialized");
				}
			}
			catch(Exception e)
			{
				Res = RallarexError.ManageException (e);
			}
			return Res;
		}//End of the ReadUserPropertyString

		/// <summary>
		/// Reads a use property as an integer
		/// </summary>
		/// <param name="strPropertyName"> Property name to read </param>
		/// <param name="iValue"> The property value (Output) </param>
		/// <returns></returns>
		/// - 0:  OK 
		/// - otherwise : KO
		///
		public int ReadUserPropertyInt(string strPropertyName, out int iValue, out int iAvailable)
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			iValue = 0;
			iAvailable = 0;
			try
			{
				RallarexTrace.Trace ("ReadUserPropertyInt " + strPropertyName);
				if (m_UserData != null)
				{
					// Get the perperty
					CSProperty prop;
					Res = m_UserData.getPropertyByName (strPropertyName, out prop);
					if (Res == 0)
					{
						// Integer properties are expected as CSPropertyLong; any other class gives
						// -37.
						CSPropertyLong propLong = prop as CSPropertyLong;
						if (propLong == null)
						{
							RallarexTrace.Trace (3, "The property " + strPropertyName + " is not an integer value");
							Res = -37;
						}
						else
						{
							int iprivilageLevel = GetCurrentPrivilageLevel ();
							if (propLong.IsReadable(iprivilageLevel))
							{
								iAvailable = propLong.AvailabilityForPrivilageLevel (iprivilageLevel);
								iValue = propLong.Value;
								Res = 0;
							}
							else
							{
								RallarexTrace.Trace (3, "The property is not readable");
								Res = -34;
							}
						}
					}
				}
				else
				{
					// Here a missing profile object gives -39, as in ReadUserProperty.
					RallarexTrace.Trace(3, "The global properties have not been retrieved yet");
					Res = -39;
				}
			}
			catch(Exception e)
			{
				Res = RallarexError.ManageException (e);
			}
			return Res;
		}//End of the ReadUserPropertyInt

		/// <summary>
		/// Updates a user property.
		/// </summary>
		/// <param name="strPropertyName"> Property name to change </param>
		/// <param name="value"> New value for the property </param>
		/// <returns></returns>
		/// - 0:  OK 
		/// - otherwise : KO
		///
		public int WriteUserProperty(string strPropertyName, CSProperty property)
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			try
			{
				RallarexTrace.Trace(("WriteUserProperty " + strPropertyName));
				if (m_UserData != null)
				{
					// Get the property
					CSProperty prop;
					// The lookup is used only to check the stored property's privileges; the
					// property object passed in is then given to setPropertyByName, whose code
					// becomes the result. No type check is made between the stored and the new
					// property.
					Res = m_UserData.getPropertyByName (strPropertyName, out prop);
					if (Res == 0) 
					{
						int iprivilageLevel = GetCurrentPrivilageLevel ();
						if (prop.IsWritable(iprivilageLevel))
						{
							Res = m_UserData.setPropertyByName (strPropertyName, property);
						}
						else
						{
							// A property that is not writable is split by readability: visible but
							// not writable gives -35, not visible gives -34, so callers can tell
							// read-only from hidden.
							if (prop.IsReadable(iprivilageLevel))
							{
								RallarexTrace.Trace (3, "The property is read only");
								Res = -35;
							}
							else
							{
								RallarexTrace.Trace (3, "The property is not communicated");
								Res = -34;
							}
						}
					}
				}
				else
				{
					// Res is not reassigned here, so with no profile object held, the
					// internal-error code is returned.
					RallarexTrace.Trace(3, "UserData Not Initialized");
				}
			}
			catch(Exception e)
			{
				Res = RallarexError.ManageException (e);
			}
			return Res;
		}//End of the WriteUserProperty

		/// <summary>
		/// Updates a user property (string).
		/// </summary>
		/// <param name="strPropertyName"> Property name to change </param>
		/// <param name="value"> New value for the property </param>
		/// <returns></returns>
		/// - 0:  OK 
		/// - otherwise : KO
		///
		public int WriteUserPropertyString(string strPropertyName, string strValue)
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			try
			{
				RallarexTrace.Trace ("WriteUserPropertyString " + strPropertyName + ", " + strValue);
				if (m_UserData != null)
				{
					// Get the property
					CSProperty prop;
					Res = m_UserData.getPropertyByName (strPropertyName, out prop);
					if (Res == 0)
					{
						CSPropertyString propString = prop as CSPropertyString;
						if (propString == null) 
						{
							RallarexTrace.Trace (3, "The property " + strPropertyName + " is not a string value");
							Res = -37;
						}
						else {
							// The privilege level is read once and used for both the writable and
							// the readable checks below.
							int iProperLoinLevel = GetCurrentPrivilageLevel ();
							if (prop.IsWritable (iProperLoinLevel))
							{
								// The value is set on the property object returned by the lookup
								// and nothing is sent to the server; Res stays 0 from the
								// successful lookup. CommitUserProperties is the call that sends
								// m_UserData.
								propString.Value = strValue;
							}
							else
							{
								if (prop.IsReadable(iProperLoinLevel))
								{
									RallarexTrace.Trace (3, "The property is read only");
									Res = -35;
								}
								else
								{
									RallarexTrace.Trace (3, "The property is not communicated");
									Res = -34;
								}
							}
						}
					}

				}
				else
				{
					// As in the other write methods, no profile object held means the
					// internal-error code is returned.
					RallarexTrace.Trace(3, "UserData Not Initialized");
				}
			}
			catch(Exception e)
			{
				Res = RallarexError.ManageException (e);
			}
			return Res;
		}//End of the WriteUserPropertyString

		/// <summary>
		/// Updates a user property (int value).
		/// </summary>
		/// <param name="strPropertyName"> Property name to change </param>
		/// <param name="iValue"> New value for the property </param>
		/// <returns></returns>
		/// - 0:  OK 
		/// - otherwise : KO
		///
		public int WriteUserPropertyInt(string strPropertyName, int iValue)
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			try
			{
				RallarexTrace.Trace ("WriteUserPropertyInt " + strPropertyName + ", " + iValue);
				if (m_UserData != null)
				{
					// Get the property
					CSProperty prop;
					Res = m_UserData.getPropertyByName (strPropertyName, out prop);
					if (Res == 0)
					{
						CSPropertyLong propLong = prop as CSPropertyLong;
						if (propLong == null)
						{
							RallarexTrace.Trace (3, "The property " + strPropertyName + " is not an integer value");
							Res = -37;
						}
						else
						{
							int iProperLoinLevel = GetCurrentPrivilageLevel ();
							if (prop.IsWritable (iProperLoinLevel))
							{
								// Only the looked-up object changes here, and only
								// CommitUserProperties sends it; unlike the string variant, Res is
								// set to 0 explicitly.
								propLong.Value = iValue;
								Res = 0;
							}
							else
							{
								if (prop.IsReadable(iProperLoinLevel))
								{
									RallarexTrace.Trace (3, "The property is read only");
									Res = -35;
								}
								else
								{
									RallarexTrace.Trace (3, "The property is not communicated");
									Res = -34;
								}
							}
						}
					}
				}
				else
				{
					// No profile object held leaves Res at the internal-error code.
					RallarexTrace.Trace(3, "UserData Not Initialized");
				}
			}
			catch(Exception e)
			{
				Res = RallarexError.ManageException (e);
			}
			return Res;
		}//End of the WriteUserPropertyInt


		/// <summary>
		/// Commits user properties.
		/// </summary>
		/// <returns></returns>
		/// - 0:  OK 
		/// - otherwise : KO
		///
		public int CommitUserProperties()
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			try
			{
				RallarexTrace.Trace ("CommitUserProperties");

				// Committing also needs a live connection; on failure nothing is converted or
				// sent.
				Res = InitConnection();
				if (Res == 0)
				{

					// A factory-made profile is filled from m_UserData by reference; a non-zero
					// conversion code or a null profile skips the request and that code is
					// returned.
					OXOuserProfile oxoUserProfile = m_oxoServiceFactory.CreateOXOuserProfile();
					Res = CSTypeMapping.ConvertUserData_OxoProfile (m_UserData, ref oxoUserProfile, m_oxoServiceFactory); 
					if ((Res == 0) && (oxoUserProfile != null))
					{
						string strAOCService = string.Empty;
						int iAvailable = 0;
						if (m_UserData != null)
						{
							// The login name read back from m_UserData addresses the profile being
							// written, in the same way GetUserProperties chose which profile to
							// fetch.
							m_UserData.getStringPropertyByName (CSUserData.USER_LOGIN_NAME, out strAOCService, out iAvailable);

							setOXOUserProfileInvoke setOXOUserProfile = m_oxoServiceFactory.CreatesetOXOUserProfileInvoke();
							setOXOUserProfile.oxoUserProfile = oxoUserProfile;
							setOXOUserProfile.loginName = strAOCService;
							setOXOUserProfile.sessionId = m_strSessionId;
							
							RallarexTrace.Trace("----------------- Sent profile -----------------");
							CSTypeMapping.DumpUserProfile (oxoUserProfile);
							RallarexTrace.Trace("------------------------------------------------");
							
							RallarexTrace.Trace(1, "XmlOxoService.setOXOUserProfile");
							AdminStatus out_setOXOUserprofile = m_xmlOxoService.setOXOUserProfile (setOXOUserProfile);
							// The set request's AdminStatus is cast to the common Status; 0 is
							// success, and any other code is returned and registered.
							Res = ((GallaRen.Service.Status)out_setOXOUserprofile.status).code;
							if (Res == 0)
							{
								RallarexTrace.Trace("setOXOUserProfile OK");
							}
							else
							{
								RallarexTrace.Trace(3, "setOXOUserProfile Failed : " + ((GallaRen.Service.Status)out_setOXOUserprofile.status).label);
								RallarexError.AddMessageWithError (((GallaRen.Service.Status)out_setOXOUserprofile.status).code, ((GallaRen.Service.Status)out_setOXOUserprofile.status).label); 
							}
						}
						else
						{
							RallarexTrace.Trace (3,"User Data not initialized");
						}
					}
					else
					{
						RallarexTrace.Trace (3, "Cannot convert User Data to OXOUserProfile");
					}
				}
				else
				{
					RallarexTrace.Trace(3, "CommitUserProperties: InitConnection failed");
				}
			}
			catch (ArgumentOutOfRangeException e)
			{
				// An ArgumentOutOfRangeException or InvalidOperationException thrown anywhere in
				// the try block, during conversion or during the service call, is traced and
				// turned into 0, so the caller gets 0 whether or not the request completed.
				RallarexTrace.Trace (3, "For the moment we return ok for this error (for compatibility)");
				RallarexTrace.Trace (3, e.ToString());
				Res = 0; 
			}
			catch (System.InvalidOperationException e)
			{
				RallarexTrace.Trace (3, "For the moment we return ok for this error (for compatibility)");
				RallarexTrace.Trace (3, "Convertion RallarexStatus -> Status");
				RallarexTrace.Trace (3, e.ToString());
				Res = 0; 
			}
			catch (Exception e)
			{
				RallarexTrace.Trace (3, "CommitUserProperties failed : " + e.ToString());
				// Every other exception type goes through ManageException, as in the other
				// methods.
				Res = RallarexError.ManageException (e);
			}

			return Res;

		}//End of the CommitUserProperties

		#endregion User Management

		#region CallLog

		/// <summary>
		/// Gets the number of calls contained in the CallLog.
		/// </summary>
		/// <param name="num"></param>
		/// <returns></returns>
		public int GetCallLog(out int num)
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			// The output and the cached entry count are both zeroed first, so after a failed call
			// ReadCallLogAt sees zero entries.
			m_iNumCallLogEntries = num = 0;
			
			try
			{
				RallarexTrace.Trace ("GetCallLog");
				RallarexTrace.Trace ("Session ID : " + m_strSessionId);


				Res = InitConnection();
				if (Res == 0)
				{
					GetCallLogInvoke in_CallLog = m_phoneServiceFactory.CreateGetCallLogInvoke();
					in_CallLog.sessionId = m_strSessionId;

					CallLogSelector callLogSelector = m_phoneServiceFactory.CreateCallLogSelector();
					in_CallLog.selector = callLogSelector;

					// With filterActivated, index and nbItems all 0, only the total is read from
					// the reply; no entries are taken from it.
					callLogSelector.filterActivated = 0;
					callLogSelector.index = 0;
					callLogSelector.nbItems = 0;
				
					RallarexTrace.Trace (1, "XmlPhoneService.getCallLog");
					CallLogResult out_CallLog = m_xmlPhoneService.getCallLog (in_CallLog);
					// Common status
					Res = out_CallLog.status.code;
					if (Res == 0)
					{
						// Total number of CallLogs
						num = out_CallLog.total;
						RallarexTrace.Trace (1, "Number of call logs " + num.ToString());

						// Keep it
						m_iNumCallLogEntries = num;

						// Reset the entry cache
						m_vCallLog = new ArrayList();
						// Replacing the list and resetting its base index to 0 leaves an empty
						// cache, so the next ReadCallLogAt always fetches a fresh block instead of
						// serving entries from an earlier listing.
						m_iIndexFirstCallLogEntry = 0;
					}
					else
					{
						// Error
						RallarexTrace.Trace (3, "CannotRetrieve CallLog : " + out_CallLog.status.label);
						// The error is registered, and m_iNumCallLogEntries stays at 0 from the
						// reset above.
						RallarexError.AddMessageWithError (out_CallLog.status.code, out_CallLog.status.label); 
					}
				}
				else
				{
					RallarexTrace.Trace (3, "GetCallLog: InitConnection failed" + Res);
				}
			}
			catch (Exception e)
			{
				RallarexTrace.Trace (3, "GetCallLog failed : " + e.ToString());
				Res = RallarexError.ManageException (e);
			}

			return Res;
		}//End of the GetCallLog

		/// <summary>
		/// Retrieves a call log.
		/// </summary>
		/// <param name="index"> Call Log index </param>
		/// <param name="callLog"> The call log entry on Output </param>
		/// <returns></returns>
		public int ReadCallLogAt(int index, out CSCallLog callLog)
		{
			// callLog is null except when an entry is finally taken from the cache.
			callLog = null;
			// Common status
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
	
			try
			{
				RallarexTrace.Trace ("ReadCallLogAt index : " + index);

				Res = InitConnection();
				if (Res == 0)
				{
					// [1] If index == 0, implicit GetCallLog is necessary
					// (if the primary handle was not opened or the cache was
					// not prefetched.
					if ((index == 0)  && (m_iNumCallLogEntries == 0))
					{
						int num;
						Res = GetCallLog(out num);
						// The implicit GetCallLog also resets the cache; a call log with no
						// entries gives -70 and no block is fetched.
						if ((Res == 0) && (num == 0))
						{
							Res = -70;
						}
					}

					// [2] If the index is not in cache, retrieve the right subset
					if (Res == 0)
					{
						// Index 0 always refetches the first block; any other index refetches only
						// when it lies outside the cached range from m_iIndexFirstCallLogEntry up
						// to but not including m_iIndexFirstCallLogEntry + m_vCallLog.Count. With
						// the block starting at 20 and 10 entries cached, index 25 is served from
						// slot 5, while index 30 or 19 triggers a fetch.
						if ((index == 0) || (index < m_iIndexFirstCallLogEntry) || (index >= m_iIndexFirstCallLogEntry + m_vCallLog.Count))
						{
							// Clear the cache first
							m_vCallLog = new ArrayList();
							// The cache is emptied before the new request, so if the request fails
							// or throws, the old block is no longer served.
							m_iIndexFirstCallLogEntry = 0;
						
							// if index == 0, we fetch
							// - the first call log in order to get the primary handle
							// - the next ones (if any)
							
							// Fetch bloc by bloc the call entry from the server (1 out of m_iCallLogCacheSize)
							// which contains the asked index.
							// Note that the bloc begins at a multiple of m_iCallLogCacheSize.
							m_iIndexFirstCallLogEntry = (index / m_iCallLogCacheSize) * m_iCallLogCacheSize;
							// Retrieve
							int iNumEltToRetrieve = Math.Min (m_iNumCallLogEntries - m_iIndexFirstCallLogEntry, m_iCallLogCacheSize);

							// The block start is index rounded down to a multiple of
							// m_iCallLogCacheSize, and its size is capped by the remaining
							// entries. With a cache size of 10 and 25 entries, index 23 gives
							// start 20 and Min(25 - 20, 10) = 5 entries, so the request covers
							// indexes 20 to 24.
							GetCallLogInvoke in_CallLog = m_phoneServiceFactory.CreateGetCallLogInvoke();
							in_CallLog.sessionId = m_strSessionId;

                            CallLogSelector callLogSelector =
                                   m_phoneServiceFactory.CreateCallLogSelector();
                            in_CallLog.selector = callLogSelector;

                            callLogSelector.filterActivated = 0;
                            // The selector asks for exactly the aligned block computed above,
                            // unlike the total-only request in GetCallLog.
                            callLogSelector.index = m_iIndexFirstCallLogEntry;
                            callLogSelector.nbItems = iNumEltToRetrieve;

							RallarexTrace.Trace ("Reading call log entries from " + m_iIndexFirstCallLogEntry + 
								" to " + (m_iIndexFirstCallLogEntry + iNumEltToRetrieve - 1));

							RallarexTrace.Trace (1, "XmlPhoneService.getCallLog");
							CallLogResult out_CallLog = m_xmlPhoneService.getCallLog (in_CallLog);
							// A failure status here is returned without being registered through
							// AddMessageWithError.
							Res = out_CallLog.status.code;

							if (Res == 0)
							{
								// Convert to C# CallLog entry and put in the cache
								foreach (CallLogElt call in out_CallLog.getContent())
								{
									// Each element becomes a CSCallLog: booleans become 1 or 0,
									// cause and number types go through CSCallLog's converters,
									// item ids go through Convert.ToInt32, and dates become
									// strings. A value that Convert.ToInt32 cannot hold throws,
									// and the outer catch returns a ManageException code with
									// callLog null.
									CSCallLog entry = new CSCallLog();

									entry.Acknowledged			= (call.acknowledged ? 1 : 0);
									entry.Calltype_answered		= (call.calltype.answered ? 1 : 0);
									entry.Calltype_external		= (call.calltype.external ? 1 : 0);
									entry.Calltype_incoming		= (call.calltype.incoming ? 1 : 0);
									entry.Calltype_redirected	= (call.calltype.redirected ? 1 : 0);
									entry.Cause					= CSCallLog.CallCauseToInt(call.cause);
									entry.CorrNumberType		= CSCallLog.NumberTypeToInt(call.corrNumber.type);
									entry.DiffId				= Convert.ToInt32(call.itemId.diffId);
									entry.InitialNumberType		= CSCallLog.NumberTypeToInt(call.initialNumber.type);
									entry.InitialNumber			= call.initialNumber.number;
									entry.TimeId				= Convert.ToInt32(call.itemId.timeId);

									entry.CorrFirstName	= call.corrFirstName;
									entry.CorrName		= call.corrName;
									entry.CorrNumber	= call.corrNumber.number;
									entry.DateOfBegin	= call.dateOfBegin.ToString();
									entry.DateOfConvers = call.dateOfConvers.ToString();
									entry.DateOfEnd	= call.dateOfEnd.ToString();
									entry.DirNumber		= call.dirNumber;
									entry.InitialNumber = call.initialNumber.number;
									entry.NewDestNumber = call.newDestNumber;

									// Entries are appended in reply order, so slot k of the list
									// holds call log index m_iIndexFirstCallLogEntry + k.
									m_vCallLog.Add (entry);
								}
							}
						} // End if cache invalidation, and cache filling

						// The entry is read at index minus the block start. If the server returned
						// fewer entries than the block covers, the ArrayList access throws
						// ArgumentOutOfRangeException and the catch returns the ManageException
						// code with callLog null.
						if (Res == 0)
						{
							// Retrieve call log entry from the cache
							callLog = (CSCallLog) m_vCallLog[index - m_iIndexFirstCallLogEntry];
						}
					}
				}
				else
				{
					RallarexTrace.Trace (3, "ReadCallLogAt: InitConnection failed" + Res);
				}
			}
			catch (Exception e)
			{
				// callLog is reset because the exception may come after it was already assigned.
				callLog = null;
				RallarexTrace.Trace (3, "ReadCallLogAt failed : " + e.ToString());
				Res = RallarexError.ManageException (e);
			}

			return Res;
		}//End of the ReadCallLogAt

		#endregion CallLog

		#region PhoneBook

		/// <summary>
		/// Retrieve phoneBook entries with the reqeusted name.
		/// </summary>
		/// <param name="strName"> The regexp for entries to restrieve. </param>
		/// <param name="num"></param>
		/// <returns></returns>
		///
		public int GetPhoneBookByName(string strName, out int num)
		{
			// num is zeroed on entry and again on every failure path, so it is non-zero only after
			// a successful reply.
			int Res =  RallarexError.REJ_CS_INTERNAL_ERROR;
			num = 0;

			try
			{
				RallarexTrace.Trace ("GetPhoneBookByName : " + strName);

				Res = InitConnection();
				if (Res == 0)
				{
					GetPhoneBookInvoke in_PB = m_phoneServiceFactory.CreateGetPhoneBookInvoke();
					Selector select = m_phoneServiceFactory.CreateSelector();

                    // Up to 500 entries matching strName are requested from index 0 in a single
                    // call; nothing here requests later entries.
                    select.nbItems = 500;
					select.name = strName;
					select.index = 0;
					in_PB.selector = select;
					in_PB.sessionId = m_strSessionId;

					RallarexTrace.Trace (1, "WS => XmlPhoneService.getPhoneBook()");
					PhoneBookResult out_PB = m_xmlPhoneService.getPhoneBook (in_PB);
					Res = out_PB.status.code;
					if (Res == 0)
					{
						// num reports the server's total, which can exceed the number of entries
						// actually stored, while ReadPhoneBookAt is bounded by the stored count.
						num = out_PB.total;
						RallarexTrace.Trace (1, "Num of phoneBook : " + num);
						// The previous result list is cleared only when the reply succeeds, so
						// after a failed search the old entries stay readable through
						// ReadPhoneBookAt even though num is 0.
						m_vPhoneBook.Clear();
						PhoneBookElt[] out_pb_phoneBook = out_PB.getContent();

						// The loop stops at the end of the returned content, which may hold fewer
						// entries than total.
						for (int i = 0; i < num && i < out_pb_phoneBook.Length; i++)
						{
							PhoneBookElt out_pb = out_pb_phoneBook[i];
							CSPhoneBook pb = new CSPhoneBook();
							pb.DirNumber = out_pb.dirNumber;
							pb.LastName = out_pb.lastName;
							pb.FirstName = out_pb.firstName;

							m_vPhoneBook.Add (pb);
						}
					}
					else
					{
						num = 0;
						// Error
						RallarexTrace.Trace (3, "Cannot Retrieved PhoneBook : " + out_PB.status.label);
						RallarexError.AddMessageWithError (out_PB.status.code, out_PB.status.label); 
					}
				}
				else
				{
					RallarexTrace.Trace (3, "GetPhoneBookByName: InitConnection failed");
				}
			}
			catch (Exception e)
			{
				num = 0;
				RallarexTrace.Trace (3, "GetPhoneBookByName failed : " + e.ToString());
				Res = RallarexError.ManageException (e);
			}
			return Res;
		}//End of the GetPhoneBookByName

		/// <summary>
		/// ReadPhoneBookAt
		/// </summary>
		/// <param name="index"></param>
		/// <param name="phonebook"></param>
		/// <returns></returns>
		///
		public int ReadPhoneBookAt(int index, out CSPhoneBook phonebook)
		{
			// Reads only the list filled by the last successful GetPhoneBookByName and makes no
			// server call.
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;

			try
			{
				RallarexTrace.Trace ("ReadPhoneBookAt index : " + index);

				// Valid indexes run from 0 to m_vPhoneBook.Count - 1; after a search that stored 3
				// entries, index 3 or -1 gives -70 and a null phonebook.
				if ((index < m_vPhoneBook.Count) && (index >= 0))
				{
					Res = 0;
					phonebook = (CSPhoneBook) m_vPhoneBook[index];
				}
				else
				{
					Res = -70; // Out of range
                    RallarexTrace.Trace (3, "Index of PhoneBook out of range : " + index);
					phonebook = null;

				}
			} 
			catch (Exception e)
			{
				Res = RallarexError.ManageException (e);
                phonebook = null;
			}
			return Res;
		}//End of the ReadPhoneBookAt

		#endregion PhoneBook

		#region AppLicense

		/// <summary>
		/// GetAppLicense
		/// </summary>
		/// <param name="Res"></param>
		/// <param name="SoftWareRelease"></param>
		/// <param name="LicObtained"></param>
		/// <param name="LicRequested"></param>
		/// <param name="LicType"></param>
		/// <param name="Expiration"></param>
		/// <returns></returns>
		///
		public int GetAppLicense(
			out int			Res, 
			out int			SoftWareRelease,
			out int			LicObtained,  
			out int			LicRequested,  
			out int			LicType,  
			out int         Expiration)  
		{

			// Status is the method's return code, while the out parameter Res carries license
			// validity; every output gets a default first, so all are defined when the connection
			// or request fails.
			int Status = RallarexError.REJ_CS_INTERNAL_ERROR;
			SoftWareRelease = 0;
			// LicRequested and LicType keep 65535 when the server value matches none of the listed
			// cases below.
			LicObtained = 65535;
			LicRequested = 65535;
			LicType = 65535;
			Expiration = 0;
			Res = 0;

			try
			{
				RallarexTrace.Trace ("GetAppLicense start");
				
				Status = InitConnection();
				if (Status == 0)
				{
					RallarexTrace.Trace (1, "XmlOxoService.GetOXOAppLicense");
					RallarexGetLicenseResult out_getOXOAppLicense = m_xmlOxoService.GetOXOAppLicense (m_strSessionId);
					Status = ((GallaRen.Service.Status)out_getOXOAppLicense.status).code;
					if (Status == 0)
					{
						RallarexTrace.Trace ("GetAppLicense OK");

						RallarexTrace.Trace (1, "License received");

						// Each known requested profile is copied as its enum value; an unlisted
						// value leaves LicRequested at its initial 65535.
						switch (out_getOXOAppLicense.licAppRequested)
						{
							case RallarexProfileType.BASIC:
								LicRequested = (int) RallarexProfileType.BASIC;
								RallarexTrace.Trace (1, "License requested BASIC");
								break;
							case RallarexProfileType.PRO:
								LicRequested = (int) RallarexProfileType.PRO;
								RallarexTrace.Trace (1, "License requested PRO");
								break;
							case RallarexProfileType.TEAM:
								LicRequested = (int) RallarexProfileType.TEAM;
								RallarexTrace.Trace (1, "License requested TEAM");
								break;
							case RallarexProfileType.OPERATOR:
								LicRequested = (int) RallarexProfileType.OPERATOR;
								RallarexTrace.Trace (1, "License requested OPERATOR");
								break;
							default:
								LicObtained = 65535;
								RallarexTrace.Trace (1, "License requested UNKNOWN");
								break;
						}

						// The software release is copied whatever the profile switches decide.
						SoftWareRelease = out_getOXOAppLicense.licSoftRelease;
						RallarexTrace.Trace (1, "Software release  " + SoftWareRelease.ToString());

						// An unlisted obtained profile is reported as BASIC, whereas the requested
						// profile and the license type keep 65535 in that case.
						switch (out_getOXOAppLicense.licAppObtained)
						{
							case RallarexProfileType.BASIC:
								LicObtained = (int) RallarexProfileType.BASIC;
								RallarexTrace.Trace (1, "License obtained  BASIC");
								break;
							case RallarexProfileType.PRO:
								LicObtained = (int) RallarexProfileType.PRO;
								RallarexTrace.Trace (1, "License obtained  PRO");
								break;
							case RallarexProfileType.TEAM:
								LicObtained = (int) RallarexProfileType.TEAM;
								RallarexTrace.Trace (1, "License obtained  TEAM");
								break;
							case RallarexProfileType.OPERATOR:
								LicObtained = (int) RallarexProfileType.OPERATOR;
								RallarexTrace.Trace (1, "License obtained  OPERATOR");
								break;
							default:
								LicObtained = (int) RallarexProfileType.BASIC;
								RallarexTrace.Trace (1, "License obtained  BASIC forced");
								break;
						}

						// Only APPLICATION and TRY_AND_BUY are recognised; any other license type
						// gives 65535.
						switch (out_getOXOAppLicense.licType)
						{
							case RallarexLicenseType.APPLICATION:
								LicType = (int) RallarexLicenseType.APPLICATION;
								RallarexTrace.Trace (1, "License type      Application");
								break;
							case RallarexLicenseType.TRY_AND_BUY:
								LicType = (int) RallarexLicenseType.TRY_AND_BUY;
								RallarexTrace.Trace (1, "License type      Try and Buy");
								break;
							default:
								LicType = 65535;
								RallarexTrace.Trace (1, "License type      Unknown");
								break;
						}

						// Expiration is copied straight from licAppValidity with no conversion.
						Expiration = out_getOXOAppLicense.licAppValidity;

						// Res is 1 when the server reports RallarexLicenseResultInfo.OK and 34
						// otherwise; both cases return Status 0, so callers must read Res to learn
						// the validity.
						if (out_getOXOAppLicense.result == RallarexLicenseResultInfo.OK)
						{
							Res = 1;
							RallarexTrace.Trace (1, "License validity  available");
						}
						else
						{
							Res = 34;
							RallarexTrace.Trace (1, "License validity  not available");
						}
					}
					else
					{
						RallarexTrace.Trace (3, "Cannot get Application License : " + ((GallaRen.Service.Status)out_getOXOAppLicense.status).label);
						RallarexError.AddMessageWithError (((GallaRen.Service.Status)out_getOXOAppLicense.status).code, ((GallaRen.Service.Status)out_getOXOAppLicense.status).label); 
					}
				}
				else
				{
					RallarexTrace.Trace(3,"GetAppLicense: InitConnection failed");
				}
			}
			catch (Exception e)
			{
				RallarexTrace.Trace (3, "GetAppLicense failed : " + e.ToString());
				Status = RallarexError.ManageException (e);
			}
			RallarexTrace.Trace ("GetAppLicense end");
			return Status;
		}//End of the GetAppLicense

		/// <summary>
		/// FreeAppLicense
		/// </summary>
		/// <returns></returns>
		/// - 0: OK 
		/// -  Error code
		///
		public int FreeAppLicense()
		{

			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;

			try
			{
				RallarexTrace.Trace ("FreeAppLicense");
				
				Res = InitConnection();
				if (Res == 0)
				{

					RallarexTrace.Trace (1, "XmlOxoService.FreeOxoLicense");
					// The free call returns a bare status object, which is cast to the common
					// Status to read code and label; no output or cached state is changed here.
					GallaRen.OxoServiceWrapper.RallarexStatus out_FreeOXOLicense = m_xmlOxoService.FreeOxoAppLicense (m_strSessionId);
					
					Res = ((GallaRen.Service.Status)out_FreeOXOLicense).code;
					if (Res != 0)
					{
						RallarexTrace.Trace (3, "Cannot Free Application License : " + ((GallaRen.Service.Status)out_FreeOXOLicense).label);
						RallarexError.AddMessageWithError (((GallaRen.Service.Status)out_FreeOXOLicense).code, ((GallaRen.Service.Status)out_FreeOXOLicense).label); 
					}
				}
				else
				{
					RallarexTrace.Trace(3,"FreeAppLicense: InitConnection failed");
				}
			}
			catch (Exception e)
			{
				RallarexTrace.Trace (3, "FreeAppLicense failed : " + e.ToString());
				Res = RallarexError.ManageException (e);
			} 

			return Res;

		}//End of the FreeAppLicense

		/// <summary>
		/// GetInfoAppLicense
		/// </summary>
		/// <param name="licType"></param>
		/// <param name="licId"></param>
		/// <param name="licAppConsumed"></param>
		/// <param name="licAppTotal"></param>
		/// <param name="licAppValidity"></param>
		/// <returns></returns>
		/// - 0: Ok
		/// - Error code
		///
		public int GetInfoAppLicense(
			int				licType , 
			int				licId , 
			out int			licAppConsumed,
			out int  		licAppTotal,
			out int			licAppValidity)
		{

			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;

			// The two counts default to 65535 and validity to 0 until a successful reply
			// overwrites all three.
			licAppConsumed = 65535;
			licAppTotal = 65535;
			licAppValidity = 0;

			try
			{
				RallarexTrace.Trace ("GetInfoAppLicense");
				
				Res = InitConnection();
				if (Res == 0)
				{

					RallarexTrace.Trace (1, "XmlOxoService.GetOxoAppLicenseInfo");
					// In the default unchecked context, licType and licId are cast to ushort
					// without a range check, so values outside 0 to 65535 wrap: -1 becomes 65535
					// and 70000 becomes 4464.
					RallarexLicenseAppInfo out_GetOxoAppLicenseInfo = m_xmlOxoService.GetOxoAppLicenseInfo (m_strSessionId, (ushort) licType, (ushort) licId);
					
					Res = ((GallaRen.Service.Status)out_GetOxoAppLicenseInfo.status).code;
					if (Res == 0)
					{
						// The three values are copied from the reply only on status 0; on failure
						// the defaults remain.
						licAppConsumed = out_GetOxoAppLicenseInfo.licAppConsumed;
						licAppTotal = out_GetOxoAppLicenseInfo.licAppTotal;
						licAppValidity = out_GetOxoAppLicenseInfo.licAppValidity;
					}
					else
					{
						RallarexTrace.Trace (3, "Cannot Get information for Application License : " + ((GallaRen.Service.Status)out_GetOxoAppLicenseInfo.status).label);
						RallarexError.AddMessageWithError (((GallaRen.Service.Status)out_GetOxoAppLicenseInfo.status).code, ((GallaRen.Service.Status)out_GetOxoAppLicenseInfo.status).label); 
					}
				}
				else
				{
					RallarexTrace.Trace(3,"GetInfoAppLicense: InitConnection failed");
				}
			}
			catch (Exception e)
			{
				RallarexTrace.Trace (3, "GetInfoAppLicense failed : " + e.ToString());
				Res = RallarexError.ManageException (e);
			}

			return Res;
		}//End of the GetInfoAppLicense


		#endregion AppLicense

		#region Admin Login

		/// <summary>
		/// Login an Admin
		/// </summary>
		/// <param name="strLoginName"> the user Login name (Admin) </param>
		/// <param name="strPassword"> The password </param>
		/// <returns></returns>
		/// - 0:  OK 
		/// - otherwise : KO
		///
		public  int LoginAdmin(
			string				strLoginName,
			string				strPassword)
		{

			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			
			try
			{
				// A null or empty login name is rejected before connecting and returns the
				// internal-error code; the password is not checked here and is sent as given.
				if ((strLoginName == null) || (strLoginName.Length == 0) )
				{
					RallarexTrace.Trace (3, "The admin Login Name is NULL or empty");
				}
				else
				{
					RallarexTrace.Trace ("LoginAdmin " + strLoginName);

					// The connection is opened only after the name check passes.
					Res = InitConnection();
					if (Res == 0)
					{
						AdminLogin adminLogin = new AdminLogin();

						adminLogin.loginName = strLoginName;
						adminLogin.password = strPassword;
						RallarexTrace.Trace (1, "WS => XmlAdminService.loginAdmin()");
						RallarexLogonAdminResult out_Login = m_xmlAdminService.loginAdmin (adminLogin);
						Res = out_Login.status.code;
						if (Res == 0)
						{
							// On success the admin session id, login name and password are stored
							// in fields; LogoutAdmin later sends the stored session id.
							m_strAdminSessionId	= out_Login.sessionId;
							m_strAdminLoginName = strLoginName;
							m_strAdminLoginPwd	= strPassword;
						}
						else
						{
							RallarexTrace.Trace (3, "Admin Login Failed : " + out_Login.status.label);
							RallarexError.AddMessageWithError (out_Login.status.code, out_Login.status.label); 
						}
					}
					else
					{
						RallarexTrace.Trace (3, "LoginAdmin: InitConnection failed");
					}
				}
			}
			catch (Exception e)
			{
				RallarexTrace.Trace (3, "Admin Login Failed : " + e.ToString());
				Res = RallarexError.ManageException (e);
			} 
			return Res;
		}//End of the LoginAdmin

		/// <summary>
		/// Logout the Admin.
		/// </summary>
		/// <returns> - 0: OK 
		/// - Error code
		///
		public int LogoutAdmin()
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;

			try
			{
				RallarexTrace.Trace ("LogoutAdmin");
				Res = InitConnection();
				if (Res == 0)
				{
					RallarexTrace.Trace (1, "WS => XmlAdminService.logoutAdmin()");
					// The session id stored by LoginAdmin is sent and is cleared only when the
					// server accepts the logout, so after a failed logout the id is still held for
					// another attempt.
					JalteVio.AdminService.RallarexStatus out_Status = m_xmlAdminService.logoutAdmin (m_strAdminSessionId);
					Res = out_Status.code;
					if (Res == 0)
					{
						RallarexTrace.Trace (1, "Admin Logout OK");
						m_strAdminSessionId = string.Empty;
					}
					else
					{
						RallarexTrace.Trace (3, "Admin Logout Failed : " + out_Status.label);
						RallarexError.AddMessageWithError (out_Status.code, out_Status.label); 
					}
				}
				else
				{
					RallarexTrace.Trace (3, "LogoutUser: InitConnection failed");
				}
			}
			catch (Exception e)
			{
				RallarexTrace.Trace (3, "LogoutUser failed : " + e.ToString());
				Res = RallarexError.ManageException (e);
			}

			return Res;
		} ///End of the LogoutAdmin

		#endregion Admin Login

		public int LoginMgtSrvLocal()
		{
			// Logs in to the management server through m_localNodeAccess and returns LoginMgtSrv's
			// code unchanged.
			return LoginMgtSrv (m_localNodeAccess);
		}
		public int LoginMgtSrvRemote(NodeId nodeId)
		{
			int Res = RallarexError.REJ_CS_INTERNAL_ERROR;
			// An unknown nodeId returns the internal-error code without any login attempt; a known
			// one logs in through that node's NodeAccess entry.
			if (m_nodeAccess.ContainsKey (nodeId))
			{
				CaocCSMapper.NodeAccess nodeAccess = m_nodeAccess[nodeId];
				Res = LoginMgtSrv (nodeAccess);
			}
			return Res;
		}

		#endregion Implements IaocCentralServices
	}
}
