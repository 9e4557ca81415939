/*
 * Drives phone book synchronization with one site through a SessionManager: it reads the site's
 * phone book into a local list, takes a list to push back, and sends it along with collective
 * speed dial entries, reporting each step through SiteStatusEvent. The three send methods skip
 * their work unless a read has set m_bReadingOK. The Object overloads run one step and then set
 * the AutoResetEvent from GetAutoResetEvent, so a caller can wait for each step to end.
 */
using System;
using System.Collections;
using System.Threading;
using GallaRen;
using JalteVio.MgtSrvService;

namespace JalteVio
{
	public class CSNodeWorker
	{

		public event SiteStatusEventHandler SiteStatusEvent;

		/// <summary>
		/// Progress codes kept in m_Status and sent in events; STATUS_UNSYNCHRONIZED has the same
		/// value as STATUS_SYNCHRONIZE_KO, so the two cannot be told apart.
		/// </summary>
		public static int STATUS_SYNCHRONIZE_KO = 0;
		public static int STATUS_UNSYNCHRONIZED = STATUS_SYNCHRONIZE_KO;
		public static int STATUS_SYNCHRONIZING = 1;
		public static int STATUS_SYNCHRONIZE_OK = 2;
		public static int STATUS_SYNCHRONIZING_SET = 3;
		public static int STATUS_SYNCHRONIZING_GET = 4;
		public static int STATUS_READING_USERS = 5;
		public static int STATUS_READING_USERS_OK = 6;
		public static int STATUS_READING_USERS_KO = 7;

		/// <summary>
		/// Starts unsignalled; as an AutoResetEvent it releases one waiter per Set and then resets
		/// itself.
		/// </summary>
		private AutoResetEvent m_autoResetEvent;

		private SessionManager m_MgtServices;

		private string m_Guid = string.Empty;
		private string m_Name = string.Empty;
		private string m_Info = string.Empty;
		private string m_SyncInfo =string.Empty;


		CSGlobalData m_Node;
		ArrayList m_pbkSpecific,
			m_pbkNormal, m_pbkGlobal;
		CSExternalSubscriber[] m_pbkExternal;

		int m_Status;
		bool m_bReadingOK,
			m_bWritingOK;


		/// <summary>
		/// Builds a worker for a real site, reading Guid, Name and LastSyncDate from the node's
		/// properties and ignoring their result codes.
		/// </summary>
		public CSNodeWorker(CSGlobalData node, SessionManager mgtService)
		{
			m_Node = node;
			m_MgtServices = mgtService;
			m_MgtServices.Timeout = 120000;
			m_pbkNormal = new ArrayList();
			m_pbkSpecific = new ArrayList();
			m_pbkGlobal = new ArrayList();
			m_pbkExternal = null;
			m_Status = STATUS_UNSYNCHRONIZED;
			m_autoResetEvent = new AutoResetEvent(false);
			int iRet = -1;
			string szGuid = String.Empty;
			string szName = String.Empty;
			m_Node.getStringPropertyByName("Guid", out szGuid, out iRet);
			m_Guid = szGuid;
			m_Node.getStringPropertyByName("Name", out szName, out iRet);
			// A blank or whitespace name falls back to the Guid.
			if(szName.Trim() != "")
			{
				m_Name = szName;
			}
			else
			{
				m_Name = szGuid;
			}

			DateTime dateTime;
			m_Node.getDateTimePropertyByName("LastSyncDate", out dateTime, out iRet);
			// A date of 1 January 1970 marks a site that has never synchronized; any other date is
			// shown through DateTime.ToString.
			if(dateTime.Year == 1970 && dateTime.Month == 1 && dateTime.Day == 1)
			{
				SyncInfo = "Never synchronized";
			}
			else
			{
				SyncInfo = dateTime.ToString();
			}

			RaiseSiteStatusEvent("Site Guid : "+m_Guid + " ,Site Name : "+m_Name);
		}


		/// <summary>
		/// Builds a worker without node data or a session; of the work methods, only the Fake ones
		/// avoid m_Node and m_MgtServices.
		/// </summary>
		public CSNodeWorker(string szGuid, string szName)
		{
			m_Name = szName;
			m_Guid = szGuid;
			m_pbkNormal = new ArrayList();
			m_pbkSpecific = new ArrayList();
			m_pbkGlobal = new ArrayList();
			m_pbkExternal = null;
			m_Status = STATUS_UNSYNCHRONIZED;
			m_autoResetEvent = new AutoResetEvent(false);
		}

		/// <summary>
		/// Appends the converted entries to m_pbkNormal without clearing it, so repeated calls
		/// accumulate entries. m_bReadingOK becomes true only when both the call and the conversion
		/// succeed; on failure m_Status stays STATUS_SYNCHRONIZING.
		/// </summary>
		public int RetrieveLocalPhoneBook()
		{
			m_Status = STATUS_SYNCHRONIZING;
			int iRet = 0;
			try
			{
				m_bReadingOK = false;

				RaiseSiteStatusEvent(m_Guid + " -> Get PhoneBook ");

				RallarexPhoneBookDescription[] pabAblePb;
				RallarexStatus rallarexRet = m_MgtServices.GetPhoneBook( (int)PhoneBookType.OxoPhoneBook, true, out pabAblePb);
				iRet = CSTypeMapping.ConvertStatus(rallarexRet.Status);

				if (iRet == ErrorCodes.ECODE_OK)
				{
					CSPhoneBookEntry[] pabListPb;
					iRet = CSTypeMapping.ConvertPhoneBook_FromOXO(pabAblePb, out pabListPb);
					if (iRet == ErrorCodes.ECODE_OK)
					{
						foreach(CSPhoneBookEntry pab in pabListPb)
						{
							m_pbkNormal.Add( pab ) ;
						}
						m_bReadingOK = true;
						RaiseSiteStatusEvent("Get PhoneBook : OK, nb = " + m_pbkNormal.Count);
					}
				}
				else
				{
					RaiseSiteStatusEvent("Get PhoneBook : Failed (code = "+iRet + ")");
				}
			}
			catch(Exception except)
			{
				RallarexTrace.Trace(except.StackTrace);
				iRet = RallarexError.ManageException(except);
				RaiseSiteStatusEvent("Get PhoneBook : Failed, ex : \n" + except.Message + "/" + except.StackTrace);
			}
			return iRet;
		}

		/// <summary>
		/// Same work as RetrieveLocalPhoneBook, which RetrieveAllUsers also calls.
		/// </summary>
		public int RetrieveOutdatedPhoneBook()
		{
			return RetrieveLocalPhoneBook();
		}
		/// <summary>
		/// Signals the event even when the read failed, because failures come back as codes rather
		/// than exceptions; a waiting caller checks IsReadingOK.
		/// </summary>
		public void RetrieveOutdatedPhoneBook(Object obj)
		{
			RetrieveOutdatedPhoneBook();
			this.m_autoResetEvent.Set();
		}

		/// <summary>
		/// Returns the converted list only through the out parameter; it neither stores it in
		/// m_pbkExternal nor touches the read and write flags.
		/// </summary>
		public int ReadCollectiveSpeedDial(out CSExternalSubscriber[] extSubscribers)
		{
			int iRet = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;
			extSubscribers = null;
			try
			{
				RaiseSiteStatusEvent("ReadCollectiveSpeedDial");
				CSExternalSubscriber[] csExtSubscribers;
				RallarexCollectiveSpeedDialDescription[] colCSD;

				RallarexStatus rallarexCoCoSpDialRet = m_MgtServices.GetCollectiveSpeedDial( out colCSD);
				// An empty list comes back as EmptyResult; treating it as OK makes an empty site a
				// success instead of an error code.
				if (rallarexCoCoSpDialRet.Status == MgtSrvService.Status.EmptyResult)
				{
					rallarexCoCoSpDialRet.Status = MgtSrvService.Status.OK;
				}

				iRet = CSTypeMapping.ConvertStatus(rallarexCoCoSpDialRet.Status);

				if(iRet == ErrorCodes.ECODE_OK)
				{
					iRet = CSTypeMapping.ConvertExternalSubscribers_FromOXO(colCSD, out csExtSubscribers);
					if(iRet == ErrorCodes.ECODE_OK)
					{
						extSubscribers = csExtSubscribers;
						RaiseSiteStatusEvent("ReadCollectiveSpeedDial : OK");
					}
				}
				else
				{
					RaiseSiteStatusEvent("ReadCollectiveSpeedDial : Failed (code = "+iRet + ")");
				}
			}
			catch (Exception except)
			{
				RallarexTrace.Trace(except.StackTrace);
				iRet = RallarexError.ManageException(except);
				RaiseSiteStatusEvent("ReadCollectiveSpeedDial : Failed, ex : \n" + except.Message + "/" + except.StackTrace);
			}
			return iRet;
		}

		/// <summary>
		/// Sends m_pbkGlobal followed by m_pbkSpecific in one call. With an empty m_pbkGlobal
		/// nothing is sent, yet the status still becomes STATUS_SYNCHRONIZE_OK.
		/// </summary>
		public int SendUpdatedPhoneBook()
		{
			int iRet = 0;
			try
			{
				RaiseSiteStatusEvent("SendUpdatedPhoneBook");

				if(m_bReadingOK)
				{
					m_bWritingOK = false;
					if((m_pbkGlobal != null) && (m_pbkGlobal.Count > 0))
					{
						CSPhoneBookEntry[] csPbk=null;
						CreatePhonebook(out csPbk);

						RallarexPhoneBookDescription[] oxoPhonebook = null;

						iRet = CSTypeMapping.ConvertPhoneBook_ToOXO(csPbk, out oxoPhonebook);
						if(iRet == ErrorCodes.ECODE_OK)
						{
							RaiseSiteStatusEvent("Send Updated PhoneBook : size="+oxoPhonebook.Length);
							RallarexStatus rallarexSetPbkRet = m_MgtServices.SetPhoneBook(oxoPhonebook, true, false);
							iRet = CSTypeMapping.ConvertStatus(rallarexSetPbkRet.Status);
						}
					}

					if(iRet == ErrorCodes.ECODE_OK)
					{
						m_Status = STATUS_SYNCHRONIZE_OK;
						m_bWritingOK = true;
						RaiseSiteStatusEvent("Send Updated PhoneBook : OK");
					}
					else
					{
						m_Status = STATUS_SYNCHRONIZE_KO;
						m_bWritingOK = false;
						RaiseSiteStatusEvent("Send Updated PhoneBook : Failed (code : "+iRet +")");
					}
				}
			}
			catch (Exception except)
			{
				RallarexTrace.Trace(except.StackTrace);
				iRet = RallarexError.ManageException(except);
				RaiseSiteStatusEvent("Send Updated PhoneBook : Failed, ex : \n" + except.Message + "/" + except.StackTrace);
			}
			return iRet;
		}


		/// <summary>
		/// Sends only m_pbkGlobal, one SetPhoneBook call per batch of nbEntryInPbk entries. A
		/// failing batch does not stop the loop, and the code of the last failing batch is
		/// returned.
		/// </summary>
		public int SendUpdatedPhoneBookSplitted(int nbEntryInPbk)
		{
			int iRet = 0;
			try
			{
				RaiseSiteStatusEvent("SendUpdatedPhoneBookSplitted");
				if(m_bReadingOK)
				{
					m_bWritingOK = false;
					if((m_pbkGlobal != null ) && (m_pbkGlobal.Count > 0) )
					{
						// This is integer division. For example, 120 entries in batches of 50 give
						// 2, so the loop runs 3 times for ranges 0-50, 50-100 and 100-120; 100
						// entries give 1, for ranges 0-50 and 50-100. A batch size of 0 throws
						// here, and the catch turns it into an error code.
						int iTotalLoop = (m_pbkGlobal.Count-1)/nbEntryInPbk;
						int iIndex = 0;
						int iIndexTo = 0;
						int iRetFailed = ErrorCodes.ECODE_OK;
						RaiseSiteStatusEvent("Send Updated PhoneBook, Total Size = "+m_pbkGlobal.Count);
						for (int i=0; i < iTotalLoop+1; i++)
						{
							iIndex = i*nbEntryInPbk;
							// Full batches end at iIndex + nbEntryInPbk, and only a short final
							// batch takes the remainder. With 120 entries and 50 per batch, step 2
							// has 150 > 120, so it ends at 100 + 120 % 50 = 120.
							if( ((i+1)*nbEntryInPbk) <= m_pbkGlobal.Count )
							{
								iIndexTo = iIndex + nbEntryInPbk;
							}
							else
							{
								iIndexTo = iIndex + m_pbkGlobal.Count%nbEntryInPbk;
							}

							CSPhoneBookEntry[] csPbk=null;
							CreatePhonebook(out csPbk, iIndex, iIndexTo);

							RallarexPhoneBookDescription[] oxoPhonebook = null;

							iRet = CSTypeMapping.ConvertPhoneBook_ToOXO(csPbk, out oxoPhonebook);
							if(iRet == ErrorCodes.ECODE_OK)
							{
								RaiseSiteStatusEvent("Step : "+i+"/"+iTotalLoop+" size = "+oxoPhonebook.Length+" range = "+iIndex+" - "+iIndexTo);
								RallarexStatus rallarexSetPbkRet = m_MgtServices.SetPhoneBook(oxoPhonebook, true, false);

								iRet = CSTypeMapping.ConvertStatus(rallarexSetPbkRet.Status);
							}
							if(iRet != ErrorCodes.ECODE_OK)
							{
								iRetFailed = iRet;
							}
						}
						iRet = iRetFailed;
					}

					// The final status is OK only when every batch succeeded.
					if(iRet == ErrorCodes.ECODE_OK)
					{
						m_Status = STATUS_SYNCHRONIZE_OK;
						m_bWritingOK = true;
						RaiseSiteStatusEvent("Send Updated PhoneBook : OK");
					}
					else
					{
						m_Status = STATUS_SYNCHRONIZE_KO;
						m_bWritingOK = false;
						RaiseSiteStatusEvent("Send Updated PhoneBook : Failed (code : "+iRet +")");
					}
				}
			}
			catch (Exception except)
			{
				RallarexTrace.Trace(except.StackTrace);
				iRet = RallarexError.ManageException(except);
				RaiseSiteStatusEvent("Send Updated PhoneBook : Failed, ex : \n" + except.Message + "/" + except.StackTrace);
			}
			return iRet;
		}

		/// <summary>
		/// Replaces the site's list: every existing entry is removed first, and then m_pbkExternal
		/// is set. Only the set call's status counts, and m_Status is left unchanged.
		/// </summary>
		public int SendCollectiveSpeedDial()
		{
			int iRet = 0;
			try
			{
				if(m_bReadingOK)
				{
					m_bWritingOK = false;
					if((m_pbkExternal != null ) && (m_pbkExternal.Length > 0) )
					{
						RallarexCollectiveSpeedDialDescription[] oxoExtCollectiveSpeedDial = null;

						iRet = CSTypeMapping.ConvertExternalSubscribers_ToOXO(m_pbkExternal, out oxoExtCollectiveSpeedDial);
						if(iRet == ErrorCodes.ECODE_OK)
						{
							RaiseSiteStatusEvent("Remove Previous Collective Speed Dial");
							m_MgtServices.RemoveAllEntriesInCollectiveSpeedDial();
							RaiseSiteStatusEvent("Send Collective Speed Dial");
							RallarexStatus rallarexSetExtColCSD = m_MgtServices.SetCollectiveSpeedDial(oxoExtCollectiveSpeedDial);
							iRet = CSTypeMapping.ConvertStatus(rallarexSetExtColCSD.Status);
						}
					}

					if(iRet == ErrorCodes.ECODE_OK)
					{
						m_bWritingOK = true;
						RaiseSiteStatusEvent("Send Collective Speed Dial : OK");
					}
					else
					{
						m_bWritingOK = false;
						RaiseSiteStatusEvent("Send Collective Speed Dial : Failed (code : "+iRet +")");
					}
				}
			}
			catch (Exception except)
			{
				RallarexTrace.Trace(except.StackTrace);
				iRet = RallarexError.ManageException(except);
				RaiseSiteStatusEvent("Send Collective Speed Dial : Failed, ex : \n" + except.Message + "/" + except.StackTrace);
			}
			return iRet;
		}

		public int SendPhoneBookEntry(CSPhoneBookEntry entry)
		{
			int iRet = 0;
			if(entry != null)
			{
				CSPhoneBookEntry[] csPbk = { entry };
			}
			return iRet;
		}
		/// <summary>
		/// Uses batches of 50 and signals the event whatever the outcome; IsWritingOK tells whether
		/// the send worked.
		/// </summary>
		public void SendUpdatedPhoneBook(Object obj)
		{
			SendUpdatedPhoneBookSplitted(50);
			this.m_autoResetEvent.Set();
		}
		public void SendCollectiveSpeedDial(Object obj)
		{
			SendCollectiveSpeedDial();
			this.m_autoResetEvent.Set();
		}

		/// <summary>
		/// Writes LastSyncDate and a fixed SyncInfo text to the node. The second write overwrites
		/// iRet, so only its code is returned, and the local SyncInfo property is not updated.
		/// </summary>
		public int UpdateSynchronizationStatus(DateTime dateT)
		{
			int iRet = 0;
			iRet = m_Node.setDateTimePropertyByName("LastSyncDate", dateT);
			iRet = m_Node.setStringPropertyByName("SyncInfo", "Phone Book up to date");
			return iRet;
		}

		/// <summary>
		/// Returns the worker's own list rather than a copy, so changes made by the caller are seen
		/// by the worker.
		/// </summary>
		public ArrayList GetPhoneBookEntries()
		{
			return m_pbkNormal;
		}
		public ArrayList GetSpecificsPhoneBookEntries()
		{
			return m_pbkSpecific;
		}
		public CSExternalSubscriber[] GetCollectiveSpeeDial()
		{
			return m_pbkExternal;
		}
		public bool IsReadingOK()
		{
			return m_bReadingOK;
		}
		public bool IsWritingOK()
		{
			return m_bWritingOK;
		}
		public AutoResetEvent GetAutoResetEvent()
		{
			return m_autoResetEvent;
		}

		/// <summary>
		/// Clears m_pbkGlobal and copies in the references; a null argument makes AddRange throw
		/// after the list has already been emptied.
		/// </summary>
		public int SetPhoneBookToSend(ArrayList pbkToSend)
		{
			m_pbkGlobal.Clear();
			m_pbkGlobal.AddRange(pbkToSend);
			return 0;
		}

		/// <summary>
		/// Stores the caller's array itself, so later changes to it reach SendCollectiveSpeedDial.
		/// </summary>
		public int SetExternalSubscribers(CSExternalSubscriber[] extSubscribers)
		{
			m_pbkExternal = extSubscribers;
			return 0;
		}

		/// <summary>
		/// Clones m_pbkGlobal shallowly so that appending m_pbkSpecific leaves the original list
		/// unchanged. Any exception, such as an item that is not a CSPhoneBookEntry failing the
		/// typed ToArray, is swallowed: the array stays null and 0 is still returned.
		/// </summary>
		private int CreatePhonebook(out CSPhoneBookEntry[] NodePhonebook)
		{
			int iRetCode = 0;
			NodePhonebook=null;
			try
			{
				ArrayList pbt = (m_pbkGlobal.Clone() as ArrayList);
				pbt.AddRange(m_pbkSpecific);

				if(pbt.Count>0)
				{
					NodePhonebook = (CSPhoneBookEntry[])pbt.ToArray(new CSPhoneBookEntry().GetType());
				}
			}
			catch(Exception)
			{
			}
			return iRetCode;
		}

		/// <summary>
		/// Copies positions indexFrom up to but not including indexTo; an index past the end
		/// throws, which is swallowed and leaves the array null.
		/// </summary>
		private int CreatePhonebook(out CSPhoneBookEntry[] NodePhonebook, int indexFrom, int indexTo)
		{
			int iRetCode = 0;
			NodePhonebook=null;
			try
			{
				ArrayList pbt = new ArrayList();
				for (int i=indexFrom; i < indexTo; i++)
				{
					pbt.Add(m_pbkGlobal[i]);
				}

				if(pbt.Count>0)
				{
					NodePhonebook = (CSPhoneBookEntry[])pbt.ToArray(new CSPhoneBookEntry().GetType());
				}
			}
			catch(Exception)
			{
			}
			return iRetCode;
		}



		public string Name
		{
			get { return m_Name; }
		}
		public int Status
		{
			get { return m_Status; }
		}
		public string Guid
		{
			get { return m_Guid; }
		}
		public string SyncInfo
		{
			get { return m_SyncInfo; }
			set { m_SyncInfo = value;}
		}

		public int RetrieveUsers()
		{
			int iRet = 0;
			try
			{
				m_Status = STATUS_READING_USERS;
				m_bReadingOK = false;
				if(iRet == ErrorCodes.ECODE_OK)
				{
					m_bReadingOK = true;
					m_Status = STATUS_READING_USERS_OK;
					if(SiteStatusEvent!=null)
						SiteStatusEvent(this, new SiteStatusEventArgs(m_Guid, m_Status, "Retrieve User : OK"));
				}
				else
				{
					m_Status = STATUS_READING_USERS_KO;
				}
			}
			catch(Exception)
			{
			}
			return iRet;
		}

		public int RetrieveAllUsers()
		{
			return RetrieveLocalPhoneBook();
		}
		public void RetrieveAllUsers(Object obj)
		{
			RetrieveAllUsers();
			this.m_autoResetEvent.Set();
		}

		/// <summary>
		/// Simulates a read without the session: it sets m_bReadingOK, sleeps a random 1000 to 4999
		/// ms between a start event and an end event, then signals.
		/// </summary>
		public void FakeRetrieveOutdatedPhoneBook(Object obj)
		{
			m_Status = STATUS_SYNCHRONIZING_GET;
			m_bReadingOK = true;
			if(SiteStatusEvent!=null)
				SiteStatusEvent(this, new SiteStatusEventArgs(m_Guid, m_Status, "Retrieve Outdated PhoneBook"));

			// Adds the Guid, parsed as an int and scaled, to the clock ticks, so workers with
			// different Guids seeded in the same tick get different seeds; m_Guid must parse as an
			// int.
			Random r = new Random((int)DateTime.Now.Ticks + int.Parse(m_Guid)*17);
			int iSleep = r.Next(1000, 5000);
			System.Threading.Thread.Sleep( iSleep);

			m_Status = STATUS_SYNCHRONIZING;
			m_bReadingOK = true;
			if(SiteStatusEvent!=null)
				SiteStatusEvent(this, new SiteStatusEventArgs(m_Guid, m_Status, "Retrieve Outdated PhoneBook : OK"));

			this.m_autoResetEvent.Set();
		}

		/// <summary>
		/// Simulates a send the same way, ending with STATUS_SYNCHRONIZE_OK and m_bWritingOK set.
		/// </summary>
		public void FakeSendUpdatedPhoneBook(Object obj)
		{
			m_Status = STATUS_SYNCHRONIZING_SET;
			m_bWritingOK = true;
			if(SiteStatusEvent!=null)
				SiteStatusEvent(this, new SiteStatusEventArgs(m_Guid, m_Status, "Sending Updated PhoneBook"));

			Random r = new Random((int)DateTime.Now.Ticks + int.Parse(m_Guid)*13);
			int iSleep = r.Next(1000, 5000);
			System.Threading.Thread.Sleep( iSleep);

			m_bWritingOK = true;
			m_Status = STATUS_SYNCHRONIZE_OK;
			if(SiteStatusEvent!=null)
				SiteStatusEvent(this, new SiteStatusEventArgs(m_Guid, m_Status, "Sending Updated PhoneBook : OK"));
			this.m_autoResetEvent.Set();
		}

		/// <summary>
		/// Takes the status explicitly, while the overload below sends the current m_Status; both
		/// do nothing when no handler is attached.
		/// </summary>
		void RaiseSiteStatusEvent(int iStatus, String szMsg)
		{
			if(SiteStatusEvent!=null)
				SiteStatusEvent(this, new SiteStatusEventArgs(m_Guid, iStatus, szMsg));
		}
		void RaiseSiteStatusEvent(String szMsg)
		{
			if(SiteStatusEvent!=null)
				SiteStatusEvent(this, new SiteStatusEventArgs(m_Guid, m_Status, szMsg));
		}
	}
}
