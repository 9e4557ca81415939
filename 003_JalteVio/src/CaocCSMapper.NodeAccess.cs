/*
 * Holds per-node connection state and several web-service operations for CaocCSMapper.
 * NodeAccessTable maps NodeId to NodeAccess, and LocalNodeAccess is a NodeAccess whose properties
 * read and write the mapper's own fields. The three directory-search methods share one flow:
 * InitConnection, build a request through m_udaServiceFactory with a session id made from the
 * login name, call m_icsUdaService, then return the service result code. The external-subscriber
 * methods resolve a node, log in to its management service, call it and log out in a finally
 * block. Exceptions become int codes through RallarexError.ManageException.
 */
using System;
using System.Collections;
using System.Web.Services.Protocols;
using System.Text.RegularExpressions;
using TorviRen;
using GallaRen;
using JalteVio.AdminService;
using JalteVio.MgtSrvService;
using JalteVio.UdaServiceWrapper;
using GallaRen.OxoServiceWrapper;
using JalteVio.PhoneServiceWrapper;

namespace JalteVio
{
	public partial class CaocCSMapper : IaocCentralServices, IDisposable, IQueryPrivilageLevel
	{
		/// <summary>
		/// Wraps an untyped Hashtable so callers get NodeAccess values keyed by NodeId; lookups
		/// depend on NodeId's Equals and GetHashCode.
		/// </summary>
		internal class NodeAccessTable
		{
			private Hashtable m_hashtable;

			public NodeAccessTable()
			{
				m_hashtable = new Hashtable();
			}

			public bool ContainsKey(NodeId key)
			{
				return m_hashtable.ContainsKey(key);
			}

			public void Remove(NodeId key)
			{
				m_hashtable.Remove(key);
			}

			/// <summary>
			/// The getter returns null for an absent key, as Hashtable's indexer does; the setter
			/// adds or replaces the entry.
			/// </summary>
			public NodeAccess this[NodeId key]
			{
				get
				{
					return (NodeAccess)m_hashtable[key];
				}
				set
				{
					m_hashtable[key] = value;
				}
			}
		}
		/// <summary>
		/// Holds one node's service objects, session ids, address and ports. The properties are
		/// virtual so LocalNodeAccess can redirect them, while the public fields mgtSrvService,
		/// httpPort, httpsPort and local are not redirected and stay per instance.
		/// </summary>
		public class NodeAccess
		{
			private OxoServiceFactory m_oxoServiceFactory = null;
			private PhoneServiceFactory m_phoneServiceFactory = null;
			private UdaServiceWrapper.UdaServiceFactory m_udaServiceFactory = null;
			private UdaServiceWrapper.IcsUdaService m_icsUdaService = null;
			private XmlAdminService m_xmlAdminService = null;
			private XmlOxoService m_xmlOxoService = null;
			private XmlPhoneService m_xmlPhoneService = null;
			/// <summary>
			/// Used by GetExternalSubscribers and SetExternalSubscribers between LoginMgtSrv and
			/// LogoutMgtSrv.
			/// </summary>
			public MgtSrvService.SessionManager mgtSrvService;

			/// <summary>
			/// Strings start as String.Empty, so an unset node yields empty strings rather than
			/// null.
			/// </summary>
			private string m_ipAddress = String.Empty;
			private string m_strWebServiceUrl = String.Empty;
			private string m_strAdminSessionId = String.Empty;
			private string m_strMgtSrvSessionId = String.Empty;
			public int httpPort;
			public int httpsPort;
			public bool local;

			public virtual OxoServiceFactory oxoServiceFactory
			{
				get { return m_oxoServiceFactory; }
				set { m_oxoServiceFactory = value; }
			}
			public virtual PhoneServiceFactory phoneServiceFactory
			{
				get { return m_phoneServiceFactory; }
				set { m_phoneServiceFactory = value; }
			}
			public virtual UdaServiceWrapper.UdaServiceFactory udaServiceFactory
			{
				get { return m_udaServiceFactory; }
				set { m_udaServiceFactory = value; }
			}
			public virtual UdaServiceWrapper.IcsUdaService icsUdaService
			{
				get { return m_icsUdaService; }
				set { m_icsUdaService = value; }
			}
			public virtual XmlAdminService xmlAdminService
			{
				get { return m_xmlAdminService; }
				set { m_xmlAdminService = value; }
			}
			public virtual XmlOxoService xmlOxoService
			{
				get { return m_xmlOxoService; }
				set { m_xmlOxoService = value; }
			}
			public virtual XmlPhoneService xmlPhoneService
			{
				get { return m_xmlPhoneService; }
				set { m_xmlPhoneService = value; }
			}
			public virtual string ipAddress
			{
				get { return m_ipAddress; }
				set { m_ipAddress = value; }
			}
			public virtual string strWebServiceUrl
			{
				get { return m_strWebServiceUrl; }
				set { m_strWebServiceUrl = value; }
			}
			public virtual string strAdminSessionId
			{
				get { return m_strAdminSessionId; }
				set { m_strAdminSessionId = value; }
			}
			public virtual string strMgtSrvSessionId
			{
				get { return m_strMgtSrvSessionId; }
				set { m_strMgtSrvSessionId = value; }
			}
		}

		/// <summary>
		/// Every overridden property reads and writes the matching field of the containing
		/// CaocCSMapper. Setting a service or session id through this object therefore changes the
		/// mapper itself, and changes made by the mapper show here.
		/// </summary>
		internal class LocalNodeAccess : NodeAccess
		{
			private CaocCSMapper m_containingObject;

			public LocalNodeAccess(CaocCSMapper containingObject)
			{
				m_containingObject = containingObject;
			}

			public override OxoServiceFactory oxoServiceFactory
			{
				get { return m_containingObject.m_oxoServiceFactory; }
				set { m_containingObject.m_oxoServiceFactory = value; }
			}
			public override PhoneServiceFactory phoneServiceFactory
			{
				get { return m_containingObject.m_phoneServiceFactory; }
				set { m_containingObject.m_phoneServiceFactory = value; }
			}
			public override UdaServiceWrapper.UdaServiceFactory udaServiceFactory
			{
				get { return m_containingObject.m_udaServiceFactory; }
				set { m_containingObject.m_udaServiceFactory = value; }
			}
			public override UdaServiceWrapper.IcsUdaService icsUdaService
			{
				get { return m_containingObject.m_icsUdaService; }
				set { m_containingObject.m_icsUdaService = value; }
			}
			public override XmlAdminService xmlAdminService
			{
				get { return m_containingObject.m_xmlAdminService; }
				set { m_containingObject.m_xmlAdminService = value; }
			}
			public override XmlOxoService xmlOxoService
			{
				get { return m_containingObject.m_xmlOxoService; }
				set { m_containingObject.m_xmlOxoService = value; }
			}
			public override XmlPhoneService xmlPhoneService
			{
				get { return m_containingObject.m_xmlPhoneService; }
				set { m_containingObject.m_xmlPhoneService = value; }
			}
			public override string strAdminSessionId
			{
				get { return m_containingObject.m_strAdminSessionId; }
				set { m_containingObject.m_strAdminSessionId = value; }
			}
			public override string strMgtSrvSessionId
			{
				get { return m_containingObject.m_strMgtSrvSessionId; }
				set { m_containingObject.m_strMgtSrvSessionId = value; }
			}
			/// <summary>
			/// Backed by the mapper's m_strIPAddress, not by the base class's m_ipAddress.
			/// </summary>
			public override string ipAddress
			{
				get { return m_containingObject.m_strIPAddress; }
				set { m_containingObject.m_strIPAddress = value; }
			}
			public override string strWebServiceUrl
			{
				get { return m_containingObject.m_strWebServiceUrl; }
				set { m_containingObject.m_strWebServiceUrl = value; }
			}
		}


		private enum ConnectionParametersType
		{
			/// <summary>
			/// UNDEFINED is pinned to 0, so an uninitialised field of this enum reads as UNDEFINED.
			/// </summary>
			UNDEFINED = 0,
			VERSION1,
			VERSION2
		}

		/// <summary>
		/// Starts a search in the phonebook and LDAP directories. Results are fetched afterwards
		/// with GetNextResults. Returns 0 on success, the service result code, or the code from
		/// RallarexError.ManageException.
		/// </summary>
		public int SearchByFullName(String strName)
		{
			#region implementation
			// InitConnection's result replaces this before any request is built; the
			// internal-error value survives only if InitConnection throws first.
			int iError = RallarexError.REJ_CS_INTERNAL_ERROR;
			try
			{
				RallarexTrace.Trace("SearchByFullName - SearchString:" + strName);
				iError = InitConnection();
				if (iError == 0)
				{
					RallarexTrace.Trace("SearchByFullName - InitConnection successful");
					// When the factory returns null, only a trace is written and the method
					// returns InitConnection's 0.
					UdaServiceWrapper.searchByFullNameRequest rq = m_udaServiceFactory.CreatesearchByFullNameRequest();
					if (rq != null)
					{
						RallarexTrace.Trace("SearchByFullName - searchByFullNameRequest is not null");
						RallarexTrace.Trace("before session id----uda");
						RallarexTrace.Trace("m_strloging name--uda" + this.m_strLoginName);

						// The session id is the fixed prefix plus the login name; GetNextResults
						// and StopSearch build the same string, so they send the id this search
						// started with.
						rq.fwSessionId = "OXOWebServices_ACD_" + this.m_strLoginName;

						RallarexTrace.Trace("fwsessionid -- uda ");


						RallarexTrace.Trace("SearchByFullName - SessionID(sessionless) : " + rq.fwSessionId);

						rq.fullName = strName;
						// Ten attributes are requested; GetNextResults maps these to contact
						// fields when reading the results.
						UdaServiceWrapper.Attribute[] attrArray = new UdaServiceWrapper.Attribute[]{UdaServiceWrapper.Attribute.SN, 
																   UdaServiceWrapper.Attribute.GIVENNAME, 
																   UdaServiceWrapper.Attribute.TELEPHONENUMBER, 
																   UdaServiceWrapper.Attribute.MAIL, 
																   UdaServiceWrapper.Attribute.LOGIN, 
																   UdaServiceWrapper.Attribute.ATTRIBUTE1, 
																   UdaServiceWrapper.Attribute.ATTRIBUTE2, 
																   UdaServiceWrapper.Attribute.ATTRIBUTE3, 
																   UdaServiceWrapper.Attribute.ATTRIBUTE4,
																   UdaServiceWrapper.Attribute.ATTRIBUTE5};
						rq.setAttributes(attrArray);

						String[] directories = new String[2];
						//The directories PHONEBOOK and LDAP must be set here
						directories[0] = "PHONEBOOK";
						directories[1] = "LDAP";
						rq.setDirectories(directories);

						m_GLog.Add(Assembly.comObjxoCS, Severity.verbose, Category.UT, "WS => IcsUdaService.searchByFullName()");

						// Sending request to Uda Service
						UdaServiceWrapper.searchByFullNameResponse rsp = this.m_icsUdaService.searchByFullName(rq);

						m_GLog.Add(Assembly.comObjxoCS, Severity.verbose, Category.UT, "before ret ");

						// The service result code becomes the return value; on non-zero,
						// rsp.comment is logged and passed to RallarexError together with the
						// code.
						iError = (int)rsp.resultCode;

						m_GLog.Add(Assembly.comObjxoCS, Severity.verbose, Category.UT, "after ret ");
						if (iError == 0)
						{
							m_GLog.Add(Assembly.comObjxoCS, Severity.verbose, Category.UT, "SearchByFullName WS Response : Success");
						}
						else
						{
							m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "SearchByFullName WS Response Not Success, Reason: "+rsp.comment);
							RallarexError.AddMessageWithError((int)rsp.resultCode, rsp.comment);
						}
					}
					else
					{
						RallarexTrace.Trace("SearchByFullName - searchByFullNameRequest is null");
					}
				}//end if
				else
					m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "SearchByFullName WS: InitConnection failed");
			}
			catch (Exception ex)
			{
				m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "SearchByFullName failed : " + ex.ToString());
				// Any exception, including a null response dereferenced above, is turned into a
				// code here rather than rethrown.
				iError = RallarexError.ManageException(ex);
			}
			return iError;
			#endregion implementation
		}

		public int GetNextResults(out int searchStatus, out CSUdaContact[] csUdaContacts)
		{
			#region implementation
			int iError = RallarexError.REJ_CS_INTERNAL_ERROR;
			// Preset so that callers see null contacts and status -1 whenever the call does not
			// succeed.
			csUdaContacts = null;
			searchStatus = -1;
			try
			{
				iError = this.InitConnection();
				if (iError == 0)
				{
					UdaServiceWrapper.getNextResultsRequest getNextResultsRequest = m_udaServiceFactory.CreategetNextResultsRequest();

					// The same session id as SearchByFullName, so these results belong to the
					// search it started.
					getNextResultsRequest.fwSessionId = "OXOWebServices_ACD_" + this.m_strLoginName;

					RallarexTrace.Trace("GetNextResults - SessionID(sessionless): " + getNextResultsRequest.fwSessionId);

					m_GLog.Add(Assembly.comObjxoCS, Severity.verbose, Category.UT, "WS => IcsUdaService.getNextResults()");

					UdaServiceWrapper.getNextResultsResponse getNextResultsResponse = m_icsUdaService.getNextResults(getNextResultsRequest);

					iError = (int)getNextResultsResponse.resultCode;
					if (iError == 0)
					{
						searchStatus = (int)getNextResultsResponse.status;
						UdaServiceWrapper.SearchResult[] arrSearchResult = getNextResultsResponse.getResults();
						// One contact per search result, kept in the service's order.
						csUdaContacts = new CSUdaContact[arrSearchResult.Length];
						for (int i = 0; i < arrSearchResult.Length; ++i)
						{
							SearchResult oSearchResult = arrSearchResult[i];
							CSUdaContact oCSUdaContact = new CSUdaContact();

							oCSUdaContact.DirSource = oSearchResult.directorySource;
							// Only the first value of each attribute is read. SN is trimmed and
							// upper-cased, ATTRIBUTE5 is kept untrimmed, and ATTRIBUTE1, though
							// requested by SearchByFullName, has no case and falls to default.
							foreach (AttributeValue oAttributeValue in oSearchResult.getValues())
							{
								UdaServiceWrapper.Attribute eAttribute = oAttributeValue.attribute;
								switch (eAttribute)
								{
									case UdaServiceWrapper.Attribute.SN:
										oCSUdaContact.LastName = oAttributeValue.getValues()[0].Trim().ToUpper();
										break;
									case UdaServiceWrapper.Attribute.GIVENNAME:
										oCSUdaContact.FirstName = oAttributeValue.getValues()[0].Trim();
										break;
									case UdaServiceWrapper.Attribute.TELEPHONENUMBER:
										String telephoneNumber = String.Empty;
										telephoneNumber = oAttributeValue.getValues()[0].Trim();

										// A number holding both a quote and '<' is reformatted.
										// Example: "1098"<12345> loses its first character, then
										// the next quote, giving 1098<12345>; the brackets become
										// parentheses, 1098(12345); '(' is at 4 and ')' at 10, so
										// ShortCode is the five characters 12345, and a space
										// inserted at 4 gives 1098 (12345).
										if (telephoneNumber.IndexOf("\"") != -1 & (telephoneNumber.IndexOf("<") != -1))
										{
											//cut out quotes
											telephoneNumber = telephoneNumber.Remove(0, 1);
											int endQuotesPos = telephoneNumber.IndexOf("\"");
											telephoneNumber = telephoneNumber.Remove(endQuotesPos, 1);

											//replace <> with ()
											telephoneNumber = telephoneNumber.Replace('<', '(');
											telephoneNumber = telephoneNumber.Replace('>', ')');

											//now telephoneNumber has the form: 1098 (12345)

											//insert a blank between number and ()
											int startPos = telephoneNumber.IndexOf("(");
											int endPos = telephoneNumber.IndexOf(")");
											int shortCodeLength = endPos - startPos - 1;

											oCSUdaContact.ShortCode = telephoneNumber.Substring(startPos + 1, shortCodeLength);
											telephoneNumber = telephoneNumber.Insert(startPos, " ");

											oCSUdaContact.MainTelNumber = telephoneNumber;
										}
										else oCSUdaContact.MainTelNumber = telephoneNumber;

										break;
									case UdaServiceWrapper.Attribute.MAIL:
										oCSUdaContact.EmailAddress = oAttributeValue.getValues()[0].Trim();
										break;
									case UdaServiceWrapper.Attribute.LOGIN:
										oCSUdaContact.Login = oAttributeValue.getValues()[0].Trim();
										break;
									case UdaServiceWrapper.Attribute.ATTRIBUTE2:
										oCSUdaContact.MobileNumber = oAttributeValue.getValues()[0].Trim();
										break;
									case UdaServiceWrapper.Attribute.ATTRIBUTE3:
										oCSUdaContact.HomeTelNumber = oAttributeValue.getValues()[0].Trim();
										break;
									case UdaServiceWrapper.Attribute.ATTRIBUTE4:
										oCSUdaContact.CompanyName = oAttributeValue.getValues()[0].Trim();
										break;

									case UdaServiceWrapper.Attribute.ATTRIBUTE5:
										oCSUdaContact.PhotoUrl = oAttributeValue.getValues()[0];
										break;
									default:
										RallarexTrace.Trace("An Unkown attribute is received for the UdaContact");
										break;
								}
							}//foreach				

							// Concatenate Last Name and First Name, if any
							if (oCSUdaContact.FirstName.Length != 0)
							{
								// For example, LastName DOE and FirstName John give "DOE, John";
								// with an empty first name FullName is the upper-cased last name
								// alone.
								oCSUdaContact.FullName = oCSUdaContact.LastName+", "+oCSUdaContact.FirstName;
							}
							else
								oCSUdaContact.FullName = oCSUdaContact.LastName;

							csUdaContacts[i] = oCSUdaContact;
						}//for
					}//end if success
					else
					{
						m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "GetNextResults WS Response Not Success, Reason: "+getNextResultsResponse.comment);
						RallarexError.AddMessageWithError((int)getNextResultsResponse.resultCode, getNextResultsResponse.comment);
					}
				}//end if
				else
					m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "GetNextResults: InitConnection failed");
			}
			catch (Exception ex)
			{
				m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "GetNextResults failed : " + ex.ToString());
				iError = RallarexError.ManageException(ex);
			}
			return iError;
		}
		#endregion implementation

		public int StopSearch(out bool stopped)
		{
			#region implementation
			int iError = RallarexError.REJ_CS_INTERNAL_ERROR;
			// Preset false, so stopped is true only when the result code is 0 and the response
			// reports stopped.
			stopped = false;
			try
			{
				iError = this.InitConnection();
				if (iError == 0)
				{
					UdaServiceWrapper.stopSearchRequest rq = m_udaServiceFactory.CreatestopSearchRequest();

					rq.fwSessionId = "OXOWebServices_ACD_" + this.m_strLoginName;

					RallarexTrace.Trace("StopSearch - SessionID(sessionless) : " + rq.fwSessionId);

					m_GLog.Add(Assembly.comObjxoCS, Severity.verbose, Category.UT, "WS => IcsUdaService.StopSearch()");

					// Uses the same session id as the search, so the stop applies to that session.
					UdaServiceWrapper.stopSearchResponse rsp = m_icsUdaService.stopSearch(rq);

					iError = (int)rsp.resultCode;
					if (iError == 0)
					{
						if (rsp.stopped)
						{
							stopped = rsp.stopped;

							m_GLog.Add(Assembly.comObjxoCS, Severity.verbose, Category.UT, "Search is Stopped");
						}
						else
						{
							stopped = false;

							m_GLog.Add(Assembly.comObjxoCS, Severity.verbose, Category.UT, "Search is not Stopped, due to some problem");
						}
					}//end if
					else
					{
						m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "StopSearch WS Response Not Success, Reason: "+rsp.comment);
						RallarexError.AddMessageWithError((int)rsp.resultCode, rsp.comment);
					}
				}//end if
				else
					m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "StopSearch: InitConnection failed");
			}
			catch (Exception ex)
			{
				m_GLog.Add(Assembly.comObjxoCS, Severity.Error, Category.UT, "StopSearch failed : " + ex.ToString());
				iError = RallarexError.ManageException(ex);
			}
			return iError;
		}
		#endregion implementation

		public int GetExternalSubscribers(NodeId nodeId, out CSExternalSubscriber[] csExternalSubscribers)
		{
			int iError = RallarexError.REJ_CS_INTERNAL_ERROR;
			csExternalSubscribers = null;

			try
			{
				// A null node returns the internal-error code before any node lookup or login.
				if (nodeId == null)
				{
					RallarexTrace.Trace(3, "NodeId was null");
					return iError;
				}

				NodeAccess access;
				// A non-zero code or a null access entry ends the call before any login happens.
				iError = GetNodeAccess(nodeId, true, out access);
				if (iError != 0)
					return iError;

				if (access == null)
				{
					RallarexTrace.Trace(3, "NodeAccess was null");
					iError = RallarexError.REJ_CS_INTERNAL_ERROR;
					return iError;
				}

				// A failed login returns at once, outside the inner try, so LogoutMgtSrv runs only
				// after a successful login.
				iError = LoginMgtSrv(access);
				if (iError != 0)
				{
					RallarexTrace.Trace(3, "MgtSrv Login failed for node: " + nodeId.ToString());
					return iError;
				}
				try
				{
					RallarexCollectiveSpeedDialDescription[] externalSubscribers;

					RallarexTrace.Trace(1, "WS => SessionManager.GetCollectiveSpeedDial()");
					MgtSrvService.RallarexStatus status = access.mgtSrvService.GetCollectiveSpeedDial(out externalSubscribers);
					// An empty speed-dial list comes back as EmptyResult; rewriting it to OK makes
					// an empty list a success that converts to an empty or null array rather than
					// an error.
					if (status.Status == JalteVio.MgtSrvService.Status.EmptyResult)
					{
						status.Status = JalteVio.MgtSrvService.Status.OK;
					}

					iError = CSTypeMapping.ConvertStatus(status.Status);
					if (iError != 0)
						return iError;

					CSExternalSubscriber[] convertedSubscribers;
					// On a conversion failure csExternalSubscribers stays null; the early returns
					// inside this try still run the logout in finally.
					iError = CSTypeMapping.ConvertExternalSubscribers_FromOXO(externalSubscribers, out convertedSubscribers);
					if (iError != 0)
						return iError;

					csExternalSubscribers = convertedSubscribers;
				}
				finally
				{
					// A logout failure is only traced and does not change the returned code.
					if (LogoutMgtSrv(access) != 0)
					{
						RallarexTrace.Trace(3, "MgtSrv Logout failed for node: " + nodeId.ToString());
					}
				}
			}
			catch (Exception ex)
			{
				RallarexTrace.Trace(3, "GetExternalSubscribers failed : " + ex.ToString());
				iError = RallarexError.ManageException(ex);
			}
			return iError;
		}

		public int SetExternalSubscribers(NodeId nodeId, CSExternalSubscriber[] csExternalSubscribers)
		{
			int iError = RallarexError.REJ_CS_INTERNAL_ERROR;
			try
			{
				if (nodeId == null)
				{
					RallarexTrace.Trace(3, "NodeId was null");
					return iError;
				}

				NodeAccess access;
				iError = GetNodeAccess(nodeId, true, out access);
				if (iError != 0)
					return iError;

				if (access == null)
				{
					RallarexTrace.Trace(3, "NodeAccess was null");
					iError = RallarexError.REJ_CS_INTERNAL_ERROR;
					return iError;
				}

				iError = LoginMgtSrv(access);
				if (iError != 0)
				{
					RallarexTrace.Trace(3, "MgtSrv Login failed for node: " + nodeId.ToString());
					return iError;
				}

				try
				{
					RallarexCollectiveSpeedDialDescription[] externalSubscribers = null;
					// Conversion happens after login; if it fails the service is not called, its
					// code is returned and logout still runs.
					iError = CSTypeMapping.ConvertExternalSubscribers_ToOXO(csExternalSubscribers, out externalSubscribers);
					if (iError == 0)
					{
						RallarexTrace.Trace(1, "WS => SessionManager.SetCollectiveSpeedDial()");
						MgtSrvService.RallarexStatus status = access.mgtSrvService.SetCollectiveSpeedDial(externalSubscribers);

						// The management status is mapped to this module's codes and returned.
						iError = CSTypeMapping.ConvertStatus(status.Status);
					}
				}
				finally
				{
					if (LogoutMgtSrv(access) != 0)
					{
						RallarexTrace.Trace(3, "MgtSrv Logout failed for node: " + nodeId.ToString());
					}

				}
			}
			catch (Exception ex)
			{
				RallarexTrace.Trace(3, "SetExternalSubscribers failed : " + ex.ToString());
				iError = RallarexError.ManageException(ex);
			}
			return iError;
		}

		public int GetOxoRelease(out int iRelease)
		{
			// "@#version R5.6%SMB.VS/3.0-00"
			int iError = RallarexError.REJ_CS_INTERNAL_ERROR;
			// iRelease stays 0 unless a release number is parsed below.
			iRelease = 0;
			try
			{	
				String property;
				int l_Value;
				// This code is returned even when the regex finds nothing, leaving iRelease at 0.
				// A null property makes Match throw, which the outer catch turns into a code.
				iError = ReadGlobalPropertyString("OXO_release", out property, out l_Value);
//R5.6 and R6.6
				Regex l_reg = new Regex(@"^[^/]*?[A-Za-z](\d+)");
				Match l_Match = l_reg.Match(property);
				if (l_Match.Success)
				{
					int l_release = 0;
					try
					{	l_release = Int32.Parse(l_Match.Groups[1].Value);
					}
					catch
					{
					}
					iRelease = l_release;
				}
			}
			catch (Exception ex)
			{
				RallarexTrace.Trace(3, "GetOXORelease failed");
				iError = RallarexError.ManageException(ex);
			}
			return iError;
		}

        /// <summary>
        /// Retrieve OXO target in string format
        /// </summary>
        public int GetOxoTarget(out string iTarget)
		{
			// "@#bulid R5.6%SMB.VS/3.0-00"
			int iError = RallarexError.REJ_CS_INTERNAL_ERROR;
			// Left empty when reading or slicing the property fails.
			iTarget = String.Empty;
			
			try
			{	
				String property;
				int l_Value;
				string strTarget = String.Empty;			
				iError = ReadGlobalPropertyString("OXO_release", out property, out l_Value);
				// Takes two characters starting at index 16; a property that is null or shorter
				// than 18 characters throws, and the catch maps it to an error code.
				strTarget = property.Substring(16,2);
				iTarget = strTarget;
				m_GLog.Add(Assembly.comObjxoCS,Severity.verbose,Category.Trace, "in GetOxoTarget try block");
			}
			catch (Exception ex)
			{
				m_GLog.Add(Assembly.comObjxoCS,Severity.Error,Category.Exception, "GetOXOTarget failed");
				iError = RallarexError.ManageException(ex);
			}

			return iError;
		}

		public int TestConnectionEx(String strIPAddressList, String strPortList, String strSecureList, int TimeOut)
		{	return 0;
		}

        #region Dispose
        /// <summary>
        /// Disposes each service wrapper and data object that is set and nulls it, then clears
        /// connection settings, credentials and the cached call log and phone book. Everything sits
        /// in one try, so an exception skips the remaining steps and is only traced.
        /// </summary>
        public void Dispose()
		{
			try
			{
				if (this.m_xmlOxoService != null)
				{
					((GallaRen.Service.ServiceWrapper)this.m_xmlOxoService).Dispose();
					this.m_xmlOxoService = null;
				}

				if (this.m_xmlPhoneService != null)
				{
					this.m_xmlPhoneService.Dispose();
					this.m_xmlPhoneService = null;
				}

				if (this.m_icsUdaService != null)
				{
					this.m_icsUdaService.Dispose();
					this.m_icsUdaService = null;
				}

				if (this.m_xmlAdminService != null)
				{
					this.m_xmlAdminService.Dispose();
					this.m_xmlAdminService = null;
				}

				if (this.m_UserData != null)
				{
					this.m_UserData.Dispose();
					this.m_UserData = null;
				}

				if (this.m_GlobalData != null)
				{
					this.m_GlobalData.Dispose();
					this.m_GlobalData = null;
				}

				m_strSessionId = String.Empty;
				m_strAdminSessionId = String.Empty;

				m_iPort = 0;
				m_iTimeOut = 0;
				
				m_strIPAddress = String.Empty;
				m_strProxyAddress = String.Empty;
				m_strProxyLogin = String.Empty;
				m_strProxyPassword = String.Empty;
				m_iProxyPort = 0;
				m_strLoginName = String.Empty;
				m_strLoginPwd = String.Empty;
				m_strAdminLoginName = String.Empty;
				m_strAdminLoginPwd = String.Empty;
				m_vCallLog.Clear();
				m_vPhoneBook.Clear();

				// The log reference is released last, after every other field has been reset.
				m_GLog = null;
			}	
			catch(Exception e)
			{	RallarexTrace.Trace(4, e.ToString());
			}
			
		}//Dispose()

		/// <summary>
		/// The finalizer runs the same Dispose, so the services are released even when Dispose is
		/// never called explicitly.
		/// </summary>
		~CaocCSMapper()
		{
			Dispose();
		}
		#endregion Dispose
	}
}
