/*
 * Coordinates a phone book synchronization between one reference site and a set of other sites,
 * each driven by a CSNodeWorker. A full run initializes once, reads the reference book on the
 * calling thread, reads the other sites in parallel on the managed thread pool, reads the
 * collective speed dial from the reference site, merges all books into one list, then sends that
 * list and the speed dial back out, reference site first. Parallel phases are joined by waiting on
 * one handle per node worker, collected in the same order as the worker array. Progress and
 * failures go out through GlobalSynchroEvent, and the workers' SiteStatusEvent is re-raised with
 * this object as sender.
 */
using System;
using System.Threading;
using System.Collections;

using GallaRen;

namespace JalteVio
{
	public class CSPhoneBookSynchronizer
	{
		public event GlobalSynchroEventHandler GlobalSynchroEvent;
		public event SiteStatusEventHandler SiteStatusEvent;

		/// <summary>
		/// Merged phone book: after MergePhoneBooks it holds the reference site's entries first,
		/// then each node worker's entries in array order; the same list object is handed to every
		/// worker for sending.
		/// </summary>
		private ArrayList m_pbkGlobalPhoneBook = new ArrayList();

		/// <summary>
		/// One wait handle per node worker, index i belonging to m_NodeWorkers[i]; the reference
		/// worker has none. WaitHandle.WaitAll accepts at most 64 handles, which caps the number of
		/// node workers.
		/// </summary>
		public System.Threading.WaitHandle[] m_autoResetEvents  = null;

		/// <summary>
		/// Collective speed dial read from the reference site by ReadCollectiveSpeedDial and passed
		/// to every worker before sending; GetCollectiveSpeedDial reads it again only while it is
		/// null.
		/// </summary>
		private CSExternalSubscriber[] m_pbkExternal;

		private CSNodeWorker[] m_NodeWorkers;
		private CSNodeWorker m_RefNodeWorker;

		/// <summary>
		/// Set once handlers are attached and handles collected, so a second Initialize does not
		/// attach the event handlers again.
		/// </summary>
		private bool m_bInitOK = false;
			
		public CSPhoneBookSynchronizer()
		{
		}

		/// <summary>
		/// Only sizes the handle array from nodeWorkerArray; the handles themselves are fetched in
		/// Initialize. A null array throws here on Length.
		/// </summary>
		public CSPhoneBookSynchronizer(CSNodeWorker refNodeWorker, CSNodeWorker[] nodeWorkerArray)
		{
			m_RefNodeWorker = refNodeWorker;

			m_NodeWorkers = nodeWorkerArray;

			m_autoResetEvents  = new WaitHandle[m_NodeWorkers.Length];
		}

		/// <summary>
		/// Reports E_OK in every case.
		/// </summary>
		public int GetSynchronizationStatus()
		{
			int result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
            result = GallaRen.RallarexError.E_OK;
			return result;
		}
		
		/// <summary>
		/// Once m_bInitOK is set, later calls return E_OK without touching anything. With no node
		/// workers it raises Synchro_Failed and returns E_PBSYNCHRO before any handler is attached.
		/// </summary>
		public int Initialize()
		{
            int result = GallaRen.RallarexError.E_OK;

			if (!m_bInitOK)
			{
					if ((m_NodeWorkers == null)||(m_NodeWorkers.Length == 0))
					{
						this.RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed,
							"Your topology must contains more than one site.");
						result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
						return result;
					}

				// WaitHandle.WaitAll on several handles is not supported on an STA thread, so this
				// thread is asked for MTA before any wait. Mono refuses the call on any running
				// thread (its threads have no COM apartment), so there it is skipped.
				try
				{
					Thread.CurrentThread.SetApartmentState(ApartmentState.MTA);
				}
				catch (ThreadStateException)
				{
				}

				if (m_RefNodeWorker != null)
				{
					m_RefNodeWorker.SiteStatusEvent += new SiteStatusEventHandler(OnSiteStatusEvent);
				}
				
				// Handle i is taken from worker i, so WaitAll waits on exactly these workers.
				for(int i = 0; i < m_NodeWorkers.Length; i++)
				{
					// Save the AutoResetEvent
					m_autoResetEvents[i] = m_NodeWorkers[i].GetAutoResetEvent();

					m_NodeWorkers[i].SiteStatusEvent += new SiteStatusEventHandler(OnSiteStatusEvent);
				}

				// The Synchro_Ready event carries both worker sets, so a subscriber can reach the
				// workers whose status it will receive.
				if ((m_RefNodeWorker != null)&&(m_NodeWorkers != null))
				{
					if (this.GlobalSynchroEvent != null)
					{
						this.GlobalSynchroEvent(this, new GlobalSynchroEventArgs(
							GlobalSynchroEventArgs.SynchroStatus.Synchro_Ready,
							"Ready for synchronization",
							m_RefNodeWorker,
							m_NodeWorkers) );
					}
					m_bInitOK = true;
					result = GallaRen.RallarexError.E_OK;
				}
			}
			else
			{
                result = GallaRen.RallarexError.E_OK;
			}
			return result;
		}
		
		/// <summary>
		/// Runs the whole synchronization on the calling thread, blocking in WaitAll while workers
		/// run. Each step must return E_OK before the next starts; the first failure raises
		/// Synchro_Failed and returns its code. A send failure returns without a Failed event from
		/// here, since SendAllLocalPhoneBooks and its wait helpers raise those.
		/// </summary>
		[MTAThread]
		public int FullSynchronization()
		{
            int result = GallaRen.RallarexError.E_OK;

			if (!m_bInitOK)
			{
				result = this.Initialize();
			}

			if( result != GallaRen.RallarexError.E_OK )
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Initilization Failed");
				return result;
			}

			RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Starting, "Initilization : Done");
			RaiseGlobalStatusEvent("Reading All Local PhoneBooks");
			// The merge below uses the books read here, so this must come before MergePhoneBooks.
			result = RetrieveAllLocalPhoneBooks();
			if( result != GallaRen.RallarexError.E_OK)
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Reading process failed");
				return result;
			}
			
			RaiseGlobalStatusEvent("Reading PhoneBooks : Done");

			RaiseGlobalStatusEvent("Reading collective speedDial");
			// Read before the merge and send so that m_pbkExternal is ready when
			// SendAllLocalPhoneBooks hands it to the workers.
			result = this.ReadCollectiveSpeedDial();
			if( result != GallaRen.RallarexError.E_OK)
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Reading collective speedDial failed");
				return result;
			}
			RaiseGlobalStatusEvent("Reading collective speedDial : Done");

			RaiseGlobalStatusEvent("Merging Phonebooks");
			// A directory number found on two sites fails the merge; see MergePhoneBooks.
			result = this.MergePhoneBooks();
			if( result != GallaRen.RallarexError.E_OK)
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Merging failed, the numbering plan has to be homogeneous.");
				return result;
			}				
			RaiseGlobalStatusEvent("Merge : Done" +" -> Total numbers of entries : "+m_pbkGlobalPhoneBook.Count);
			RaiseGlobalStatusEvent("Dump Phone Book Merge : "+DumpPhoneBook(m_pbkGlobalPhoneBook));
	

			RaiseGlobalStatusEvent("Sending PhoneBooks");
			result = this.SendAllLocalPhoneBooks();
			if( result != GallaRen.RallarexError.E_OK )
			{
				return result;
			}
			RaiseGlobalStatusEvent("Sending PhoneBooks : Done");

			// Timestamps are written only after every send succeeded; the value it returns is not
			// checked here.
			this.UpdateSynchronizationStatus();

			this.RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Success,
				"Synchronization Successfully Done");			
			
			return result;
		}

		/// <summary>
		/// Returns the first non-OK code: the reference read's code, or E_PBSYNCHRO if any node
		/// worker reports a failed read. Each queued RetrieveOutdatedPhoneBook must signal its
		/// worker's handle, since WaitAndVerifyReading waits with no timeout.
		/// </summary>
		public int RetrieveAllLocalPhoneBooks()
		{
			int result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
			
			// Make first, the read of the local site since the global phonebook entries
			// must not contains any entries from local site
			result = m_RefNodeWorker.RetrieveLocalPhoneBook();

			if( result != GallaRen.RallarexError.E_OK )
			{
				return result;
			}

			for(int i = 0;i < m_NodeWorkers.Length; i++)
			{
				Toub.Threading.ManagedThreadPool.QueueUserWorkItem(new WaitCallback(
					m_NodeWorkers[i].RetrieveOutdatedPhoneBook));
			}

			result = WaitAndVerifyReading();
			if( result != GallaRen.RallarexError.E_OK )
			{
				return result;
			}

			return result;
		}

		/// <summary>
		/// Sends in three ordered phases: the reference site gets the merged book on the calling
		/// thread, then the other sites get the speed dial in parallel, then the merged book in
		/// parallel. A failed phase returns before the next starts. The same handles are waited on
		/// in each phase, so each worker task must signal its handle once per phase.
		/// </summary>
		public int SendAllLocalPhoneBooks()
		{
			int result = GallaRen.RallarexError.E_OK;
			
			// The merged book and speed dial are handed to every worker, the reference one
			// included, before any send begins.
			m_RefNodeWorker.SetPhoneBookToSend(m_pbkGlobalPhoneBook);
			m_RefNodeWorker.SetExternalSubscribers(m_pbkExternal);
			for(int i = 0;i < m_NodeWorkers.Length; i++)
			{
				m_NodeWorkers[i].SetPhoneBookToSend(m_pbkGlobalPhoneBook);
				m_NodeWorkers[i].SetExternalSubscribers(m_pbkExternal);
			}

			RaiseGlobalStatusEvent("Sending Updated Phonebook to ref site");
			m_RefNodeWorker.SendUpdatedPhoneBook(null);

			// check if the phone book has been successfully sent and forwarded to all external sites
			if(!m_RefNodeWorker.IsWritingOK())
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed,
					"Sending Updated Phonebook to ref site : Failed");
				return (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
			}
			
			RaiseGlobalStatusEvent("Sending Updated Phonebook to ref site : Done");
			RaiseGlobalStatusEvent("Sending Collective Speed Dial to the other sites");

			for(int i = 0; i < m_NodeWorkers.Length; i++)
			{
				Toub.Threading.ManagedThreadPool.QueueUserWorkItem(
					new WaitCallback(m_NodeWorkers[i].SendCollectiveSpeedDial));
			}

			result = WaitAndVerifyWritingSpeedDial();
			
			if( result != GallaRen.RallarexError.E_OK)
			{
				return result;
			}

			//Send the Phone Book to all sites 
			RaiseGlobalStatusEvent("Sending Updated Phonebook to the other sites");
			for(int i = 0; i < m_NodeWorkers.Length; i++)
			{
				Toub.Threading.ManagedThreadPool.QueueUserWorkItem(
					new WaitCallback(m_NodeWorkers[i].SendUpdatedPhoneBook));
			}

			result = WaitAndVerifyWriting();

			return result;
		}

		/// <summary>
		/// Set the new date and time when syncronization has been done in al sites
		/// </summary>
		public int UpdateSynchronizationStatus()
		{
			int result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;

			System.DateTime dtLastUpdate = System.DateTime.Now;
			
			result = this.m_RefNodeWorker.UpdateSynchronizationStatus(dtLastUpdate);

			if (result == GallaRen.RallarexError.E_OK)
			{
				for(int i = 0;i < m_NodeWorkers.Length; i++)
				{
					result = m_NodeWorkers[i].UpdateSynchronizationStatus(dtLastUpdate);
				}
			}

			return result;
		}

		/// <summary>
		/// Clears m_pbkExternal first, then lets the reference worker fill it; an exception is
		/// turned into an error code by ManageException instead of propagating to the caller.
		/// </summary>
		private int ReadCollectiveSpeedDial() 
		{	
			int result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
			m_pbkExternal = null;
			try
			{
				result = m_RefNodeWorker.ReadCollectiveSpeedDial(out m_pbkExternal);
			}
			catch (Exception e)
			{
				result = GallaRen.RallarexError.ManageException(e);
			}
		
			return result;
		}
		
		/// <summary>
		/// Returns the cached speed dial, reading it from the reference site only while
		/// m_pbkExternal is null. On failure externalSubscribers stays null.
		/// </summary>
		public int GetCollectiveSpeedDial(out CSExternalSubscriber[] externalSubscribers) 
		{	
			int result = GallaRen.RallarexError.E_OK;
			externalSubscribers = null;
			RaiseGlobalStatusEvent("GetCollectiveSpeedDial");
		
			if(m_pbkExternal == null)
				// read the external subscribers not in the local cluster
				result = ReadCollectiveSpeedDial();
			
			if(result == GallaRen.RallarexError.E_OK)
			{
				externalSubscribers = m_pbkExternal;
				RaiseGlobalStatusEvent("GetCollectiveSpeedDial OK : "+externalSubscribers.Length+"entrie(s)");
			}
			else
			{
				RaiseGlobalStatusEvent("GetCollectiveSpeedDial Failed, code = "+result);
			}		

			return result;
		}
		
		/// <summary>
		/// Rebuilds the global book only when it is empty, by reading all books and merging them.
		/// The caller gets a copy without index 0, and null when nothing else remains, while the
		/// result can still be E_OK.
		/// </summary>
		public int GetGlobalPhoneBook(out CSPhoneBookEntry[] phoneBook)
		{
			int result = GallaRen.RallarexError.E_OK;
			phoneBook = null;
			RaiseGlobalStatusEvent("GetGlobalPhoneBook");
		
			if(m_pbkGlobalPhoneBook == null || m_pbkGlobalPhoneBook.Count == 0)
			{
				result = RetrieveAllLocalPhoneBooks();
				if(result == GallaRen.RallarexError.E_OK)
				{
					result = MergePhoneBooks();
				}
				else
				{
					RaiseGlobalStatusEvent("GetGlobalPhoneBook Failed, code = "+result);
				}
			}
			if(result == GallaRen.RallarexError.E_OK)
			{
				// ArrayList.Clone is a shallow copy, so removing index 0 leaves
				// m_pbkGlobalPhoneBook intact while the entry objects stay shared.
				ArrayList pb = (ArrayList)m_pbkGlobalPhoneBook.Clone();
				pb.RemoveAt(0);// remove the reference site number
				if(pb.Count != 0)
				{
					CSPhoneBookEntry entry = new CSPhoneBookEntry();
					phoneBook = (CSPhoneBookEntry[])pb.ToArray(entry.GetType());
					RaiseGlobalStatusEvent("GetGlobalPhoneBook OK : "+phoneBook.Length+"entrie(s)");
				}
			}
			return result;
		}


		/// <summary>
		/// Merges by directory number: the reference site's numbers seed the seen list, then each
		/// node worker's entries are checked in order, and a number already seen, on an earlier
		/// site or earlier in the same site, stops the merge with E_PBSYNCHRO. Sites before the
		/// failing one stay in m_pbkGlobalPhoneBook. Example: reference has 100 and 101, worker 0
		/// has 200, worker 1 has 101; worker 0 is added, worker 1 stops at 101, and the list ends
		/// as 100, 101, 200. Contains scans the list, so checking grows with the square of the
		/// entry count.
		/// </summary>
		private int MergePhoneBooks()
		{
			int result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
			int i = 0, j = 0;
			bool bExistOnTwoSites = false;
			
			// Creation Dynamic list will be used to compare phone books
			ArrayList numberPlanAllSites = new ArrayList();
			
			ArrayList refSitePhonebookList = (ArrayList)this.m_RefNodeWorker.GetPhoneBookEntries();
			ArrayList chSitePhonebookList = null;
			
			for(i = 0;i < refSitePhonebookList.Count;i++)
			{
				CSPhoneBookEntry tmpEntry = (CSPhoneBookEntry)refSitePhonebookList[i];
				numberPlanAllSites.Add( tmpEntry.directoryNumber );
			}
			m_pbkGlobalPhoneBook.Clear();
			m_pbkGlobalPhoneBook.AddRange(this.m_RefNodeWorker.GetPhoneBookEntries());
			
			for(i = 0;i < m_NodeWorkers.Length;i++)
			{
				chSitePhonebookList = (ArrayList)m_NodeWorkers[i].GetPhoneBookEntries();
				for(j = 0;j < chSitePhonebookList.Count;j++)
				{
					CSPhoneBookEntry siteEntry = 
						(CSPhoneBookEntry)chSitePhonebookList[j];
					if(numberPlanAllSites.Contains(siteEntry.directoryNumber))
					{
						bExistOnTwoSites = true;
						break;
					}
					numberPlanAllSites.Add(siteEntry.directoryNumber);
				}

				if(bExistOnTwoSites)
				{
					break;
				}

				// Added only after the whole site passed the check, so a failing site contributes
				// none of its entries.
				m_pbkGlobalPhoneBook.AddRange(m_NodeWorkers[i].GetPhoneBookEntries());
			}

			if(bExistOnTwoSites)
				result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
			else
                result = GallaRen.RallarexError.E_OK;
			return result;
		}
		
		/// <summary>
		/// Pushes one entry to the reference site and to every node worker whose Guid differs from
		/// szGuid, so the site the change came from is skipped. Send results are not checked and
		/// E_OK is returned.
		/// </summary>
		public int SingleSynchronization(CSPhoneBookEntry entry, String szGuid)
		{
			int result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
			
			RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Starting, "Starting Synchronization");

			m_RefNodeWorker.SendPhoneBookEntry(entry);

			for(int i = 0; i < m_NodeWorkers.Length; i++)
			{
				if(m_NodeWorkers[i].Guid != szGuid)
				{
					m_NodeWorkers[i].SendPhoneBookEntry(entry);
				}
			}
			result = GallaRen.RallarexError.E_OK;

			this.RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Success,
				"Synchronization Successfully Done");			
			
			return result;
		}

		public string DumpPhoneBook(ArrayList phoneBook)
		{
			string mergedPhoneBook = "";
			return mergedPhoneBook;
		}

		/// <summary>
		/// Queues user retrieval for the reference worker and every node worker and returns at
		/// once; a caller must wait on the handles itself, as GetAllUsers does.
		/// </summary>
		public void RetrieveUserList()
		{
			Toub.Threading.ManagedThreadPool.QueueUserWorkItem(
				new WaitCallback(m_RefNodeWorker.RetrieveAllUsers));

			for(int i = 0; i < m_NodeWorkers.Length; i++)
			{
				Toub.Threading.ManagedThreadPool.QueueUserWorkItem(
					new WaitCallback(m_NodeWorkers[i].RetrieveAllUsers));
			}
		}		

		/// <summary>
		/// Blocks until every node worker's handle is signalled, then returns E_PBSYNCHRO with
		/// Synchro_Failed if any node worker reports a failed read.
		/// </summary>
		public int GetAllUsers()
		{
            int result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;

			RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Starting, "GetAllUsers");
			
			RetrieveUserList();

			result = this.WaitAndVerifyReading();
			
			if( result != GallaRen.RallarexError.E_OK )
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed,
					"RetrieveUserList failed");
				return result;
			}

			RaiseGlobalStatusEvent("GetAllUsers OK");

			return result;
		}

		public void StartGetAllUsers()
		{
			GetAllUsers();
		}

		// This method will be called when the thread is started.
		public void StartSynchronization()
		{
			FullSynchronization();
		}

		/// <summary>
		/// Runs FullSynchronization on a new thread and returns at once; its outcome reaches
		/// callers only through GlobalSynchroEvent, raised from that thread.
		/// </summary>
		public void StartSynchronizationThread()
		{
			Thread thread = new Thread(new ThreadStart(StartSynchronization));
			thread.Start();
		}

		public void StartFakeSynchronizationThread()
		{
			Thread thread = new Thread(new ThreadStart(FakeFullSynchronization));
			thread.Start();
		}

		/// <summary>
		/// Waits with no timeout for all node worker handles, then checks every worker instead of
		/// stopping at the first failure, so each failed site gets its own Synchro_Failed event
		/// naming it. The result becomes E_PBSYNCHRO if any worker failed and otherwise stays 0.
		/// </summary>
		private int WaitAndVerifyReading()
		{
            int result = 0;
			WaitHandle.WaitAll(m_autoResetEvents);
			for(int i = 0; i < m_NodeWorkers.Length; i++)
			{
                if (m_NodeWorkers[i].IsReadingOK())
                {
                    RaiseGlobalStatusEvent("Getting Phone Book : Done");
                }
                else
                {
                    result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
                    RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed,
                        "Getting Phone Book : Failed (sites : " + m_NodeWorkers[i].Name + ")");
                }
			}

            return result;
		}		

		/// <summary>
		/// Same wait and per-worker check as WaitAndVerifyReading, but reads IsWritingOK after the
		/// phone book send.
		/// </summary>
		private int WaitAndVerifyWriting()
		{
            int result = 0;
			WaitHandle.WaitAll(m_autoResetEvents);
			
			for(int i = 0; i < m_NodeWorkers.Length;i++)
			{			
                if (m_NodeWorkers[i].IsWritingOK())
                {
                    RaiseGlobalStatusEvent("Sending Phone Book : Done");
                }
                else
                {
                    result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
                    RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed,
                        "Sending Phone Book : Failed (sites : " + m_NodeWorkers[i].Name + ")");
                }
			}
			
			return result;
		}		

		/// <summary>
		/// Used after the speed dial send; reads the same IsWritingOK flag as WaitAndVerifyWriting,
		/// with speed dial messages.
		/// </summary>
		private int WaitAndVerifyWritingSpeedDial()
		{
            int result = 0;
			WaitHandle.WaitAll(m_autoResetEvents);
			
			for(int i = 0; i < m_NodeWorkers.Length;i++)
			{			
                if (m_NodeWorkers[i].IsWritingOK())
                {
                    RaiseGlobalStatusEvent("Sending Collective Speed Dial : Done");
                }
                else
                {
                    result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;
                    RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed,
                        "Sending Collective Speed Dial : Failed (sites : " + m_NodeWorkers[i].Name + ")");
                }
			}
			
			return result;
		}		

		/// <summary>
		/// Runs the synchronization steps through the workers' Fake methods, using
		/// FakeInitialize(9) when not yet initialized. Each step reports failure through a
		/// Synchro_Failed event and the sequence goes on to the next step, ending with
		/// Synchro_Success.
		/// </summary>
		public void FakeFullSynchronization()
		{
            int result = (int)GallaRen.RallarexError.E_Code.E_PBSYNCHRO;

			RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Starting, "Starting Fake Synchronization");

			if (!m_bInitOK)
			{
				result = this.FakeInitialize(9);
			}

			if( result != GallaRen.RallarexError.E_OK )
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Initialization failed");
			}
			
			m_RefNodeWorker.FakeRetrieveOutdatedPhoneBook(null);

			for(int i = 0;i < m_NodeWorkers.Length; i++)
			{
				Toub.Threading.ManagedThreadPool.QueueUserWorkItem(new WaitCallback(m_NodeWorkers[i].FakeRetrieveOutdatedPhoneBook));
			}

			result = WaitAndVerifyReading();
			
			if( result != GallaRen.RallarexError.E_OK )
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Reading process failed");
			}
			
			RaiseGlobalStatusEvent("Reading process Done");
			
			result = this.MergePhoneBooks();
			
			if( result != GallaRen.RallarexError.E_OK )
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Merging failed");
			}
			RaiseGlobalStatusEvent("Merging Done");
			
			result = ReadCollectiveSpeedDial();
			
			if( result != GallaRen.RallarexError.E_OK)
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Reading collective speedDial failed");
			}
			RaiseGlobalStatusEvent("Reading collective speedDial Done");

			if( result == GallaRen.RallarexError.E_OK )
			{
				for(int i = 0;i < m_NodeWorkers.Length; i++)
				{
					m_NodeWorkers[i].SetPhoneBookToSend(m_pbkGlobalPhoneBook);
					m_NodeWorkers[i].SetExternalSubscribers(m_pbkExternal);
				}
			}
			m_RefNodeWorker.FakeSendUpdatedPhoneBook(null);
			if( result != GallaRen.RallarexError.E_OK )
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Send updated phonebook to ref site failed");
			}
			RaiseGlobalStatusEvent("Send updated phonebook to ref site Done");

			for(int i = 0;i < m_NodeWorkers.Length; i++)
			{
				Toub.Threading.ManagedThreadPool.QueueUserWorkItem(new WaitCallback(m_NodeWorkers[i].FakeSendUpdatedPhoneBook));
			}

			result = WaitAndVerifyWriting();
			if( result != GallaRen.RallarexError.E_OK)
			{
				RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Failed, "Sending to all site failed");
			}
			RaiseGlobalStatusEvent("Sending to all site Done");			

			this.RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus.Synchro_Success,
				"Synchronization Successfully Done");			
		}

		/// <summary>
		/// Builds a reference worker with id "0" and nbSites - 1 node workers with ids "1" up to
		/// nbSites - 1; for 9 that gives 8 workers, "1" to "8". nbSites must be at least 1, or the
		/// array size is negative. Returns 0.
		/// </summary>
		public int FakeInitialize(int nbSites)
		{
			m_RefNodeWorker = new CSNodeWorker("0", "alzSiteRef");
			m_RefNodeWorker.SiteStatusEvent += new SiteStatusEventHandler(OnSiteStatusEvent);

			m_NodeWorkers = new CSNodeWorker[nbSites - 1];

			// Create the AutoResetEvent
			m_autoResetEvents  = new WaitHandle[nbSites - 1];

			for (int i=0; i<nbSites-1; i++)
			{
				CSNodeWorker nodeWorker = new CSNodeWorker((i+1) + "", "alzSite" + (i+1));
				m_NodeWorkers[i] = nodeWorker;

				// Save the AutoResetEvent
				m_autoResetEvents[i] = nodeWorker.GetAutoResetEvent();

				nodeWorker.SiteStatusEvent += new SiteStatusEventHandler(OnSiteStatusEvent);
			}

			if (this.GlobalSynchroEvent != null)
			{
				this.GlobalSynchroEvent(this, new GlobalSynchroEventArgs(
					GlobalSynchroEventArgs.SynchroStatus.Synchro_Ready,
					"Ready for synchronization",
					m_RefNodeWorker,
					m_NodeWorkers) );

				m_bInitOK = true;
			}
			
			return 0;
		}


		/// <summary>
		/// Forwards each worker's site status with this synchronizer as sender and e unchanged, so
		/// subscribers listen to one source.
		/// </summary>
		public void OnSiteStatusEvent(object sender, SiteStatusEventArgs e)
		{
			if (SiteStatusEvent != null)
			{
				// Invokes the delegates.
				SiteStatusEvent(this, e);
			}
		}

		private void RaiseGlobalStatusEvent(GlobalSynchroEventArgs.SynchroStatus sStatus, String szMsg)
		{
			if (GlobalSynchroEvent != null)
			{
				// Invokes the delegates.
				GlobalSynchroEvent(this, new GlobalSynchroEventArgs(sStatus, szMsg));
			}
		}

		/// <summary>
		/// Message-only progress report, always sent with Synchro_InProgress.
		/// </summary>
		private void RaiseGlobalStatusEvent(String szMsg)
		{
			if (GlobalSynchroEvent != null)
			{
				// Invokes the delegates.
				GlobalSynchroEvent(this, new GlobalSynchroEventArgs(
					GlobalSynchroEventArgs.SynchroStatus.Synchro_InProgress, szMsg));
			}
		}
	}
}
