/*
 * Bridges a COM connection point to .NET event accessors, one add/remove pair per call event. Each
 * add lazily fetches the connection point from the container given to the constructor, advises a
 * new _ICallEvents_SinkHelper that carries a single delegate, and keeps that helper in a shared
 * list. Each remove finds the first helper holding an equal delegate for its event, unadvises it
 * by cookie, and, when that was the last helper, releases the connection point and drops the list.
 * The connection point and the helper list are set together by Init and cleared together, so a
 * null connection point means no live subscriptions. All accessors lock on the instance because
 * they share this state.
 */
namespace rensano
{
	using System;
	using System.Runtime.InteropServices;
	using System.Collections;
	using System.Reflection;

	/// <summary>
	///	Handles adding and removing ICallEventsEventHandler event handlers and when
	///	the first handler is added and the last one is removed, indirectly hooks and
	///	unhooks the corresponding connection point container events
	/// </summary>
	[ClassInterface( ClassInterfaceType.None )]
	internal sealed partial class _ICallEvents_EventProvider : 
		_ICallEvents_Event,
		IDisposable
	{
		//	Connection point container
		private UCOMIConnectionPointContainer m_ConnectionPointContainer = null;

		//	Sink helper is a helper object to provide each connection point with
		//  a unique sink that identifies itself when it passes the event.
		private ArrayList m_aEventSinkHelpers = null;
        
		//	Connection point for ICallEvents events
		private UCOMIConnectionPoint m_ConnectionPoint = null;

		/// <summary>
		///	Connects to IConnectionPoint
		/// </summary>	
		private void Init()
		{
			// Runs lazily from the first add after construction, or after the last remove released
			// the connection point; it creates the helper list together with the connection point,
			// keeping both null or both set.
			UCOMIConnectionPoint tmp = null;
			// Interface identifier passed by reference to FindConnectionPoint, which returns the
			// connection point for that outgoing interface through the out parameter.
			Guid tmpGuid = new Guid( 0x9C9E8885, 0x675C, 0x11D2, 0xAB, 0xCA, 0x00, 0x60, 0x08, 0x72, 0xED, 0x86 );
			// Uses the container cast in the constructor, so that container must be non-null
			// before any handler is added.
			m_ConnectionPointContainer.FindConnectionPoint( ref tmpGuid, out tmp );

			m_ConnectionPoint = (UCOMIConnectionPoint)tmp;
			// A fresh list each time Init runs, so no helper from an earlier, fully torn-down
			// subscription survives.
			m_aEventSinkHelpers = new ArrayList();
		}

		#region ICallEvents event firing

		public void add_ConsultationCleared( _ICallEvents_ConsultationClearedEventHandler NewDelegate )
		{
			// Every add and remove on this provider locks the same object, because all of them
			// share the helper list and the connection point.
			lock( this )
			{
				// A null connection point means there are no subscriptions yet, or the last one
				// was removed, so it has to be looked up again.
				if ( m_ConnectionPoint == null )
					Init();

				// One helper per delegate, so adding three handlers of any events makes three
				// separate Advise connections with three cookies.
				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				// The cookie returned here is the only way to end this connection later, through
				// Unadvise in the matching remove.
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				// Only this event's delegate field is set; removes test their own event's field,
				// so this helper can be matched only by remove_ConsultationCleared.
				EvHelper.m_ConsultationClearedDelegate = NewDelegate;

				// List order is add order, and removes scan from index 0, so the earliest matching
				// handler is removed first.
				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		public void remove_ConsultationCleared( _ICallEvents_ConsultationClearedEventHandler OldDelegate )
		{
			lock( this )
			{
				// Size is taken before any removal; a null list, from no adds or after teardown,
				// gives 0 and the loop is skipped, so removing an unknown handler does nothing.
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					// Delegate Equals compares target and method, so a new delegate built from the
					// same method on the same object still matches the one that was added.
					if( EvHelper.m_ConsultationClearedDelegate != null && 
						EvHelper.m_ConsultationClearedDelegate.Equals( OldDelegate ) )
					{
						// RemoveAt shifts later items down; the break right after keeps the loop
						// from reading past the shortened list with the old Size.
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						// Size is the count before removal, so 1 means the list is now empty; with
						// Size 3 the helper is removed and unadvised but the connection point
						// stays.
						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							// Both fields go null together so the next add runs Init again and
							// gets a new connection point and list.
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same pattern as add_ConsultationCleared, but the helper carries only the ReCalling
		/// delegate; adding the same delegate twice makes two helpers and two advises.
		/// </summary>
		public void add_ReCalling( _ICallEvents_ReCallingEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ReCallingDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// With the same delegate added twice, one call removes only the first helper and its
		/// connection; a second call is needed for the other.
		/// </summary>
		public void remove_ReCalling( _ICallEvents_ReCallingEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ReCallingDelegate != null && 
						EvHelper.m_ReCallingDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						// The cookie comes from the helper itself, so the Advise it was stored
						// from is the one ended here.
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds one more connection even when ReOffering handlers already exist; nothing is shared
		/// between handlers except the connection point.
		/// </summary>
		public void add_ReOffering( _ICallEvents_ReOfferingEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ReOfferingDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Helpers for other events are skipped by the null check on the ReOffering field, even if
		/// they wrap the same delegate object.
		/// </summary>
		public void remove_ReOffering( _ICallEvents_ReOfferingEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ReOfferingDelegate != null && 
						EvHelper.m_ReOfferingDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// For example, after one NewConnected add the list holds one helper; a later add for any
		/// event reuses the same connection point without calling Init.
		/// </summary>
		public void add_NewConnected( _ICallEvents_NewConnectedEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_NewConnectedDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// If this helper is the only one in the list, Size is 1 and removing it releases the
		/// connection point for every event.
		/// </summary>
		public void remove_NewConnected( _ICallEvents_NewConnectedEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_NewConnectedDelegate != null && 
						EvHelper.m_NewConnectedDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Each Conferenced handler gets its own helper and cookie stored before the helper enters
		/// the list.
		/// </summary>
		public void add_Conferenced( _ICallEvents_ConferencedEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ConferencedDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Removes at most one Conferenced helper per call, the first match in add order.
		/// </summary>
		public void remove_Conferenced( _ICallEvents_ConferencedEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ConferencedDelegate != null && 
						EvHelper.m_ConferencedDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same lazy Init on first use; a provider with no handlers never queries the container.
		/// </summary>
		public void add_ConsultationOnHold( _ICallEvents_ConsultationOnHoldEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ConsultationOnHoldDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Example: ConsultationOnHold added, then Offering added; removing ConsultationOnHold sees
		/// Size 2, so the connection point stays for the Offering handler.
		/// </summary>
		public void remove_ConsultationOnHold( _ICallEvents_ConsultationOnHoldEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ConsultationOnHoldDelegate != null && 
						EvHelper.m_ConsultationOnHoldDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Like the other adds, the cookie from Advise is written into the helper before the helper
		/// is kept, so a later remove can always unadvise it.
		/// </summary>
		public void add_ConsultationConnected( _ICallEvents_ConsultationConnectedEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ConsultationConnectedDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Nothing is matched when the list holds only helpers for other events; the loop runs to
		/// Size and returns without change.
		/// </summary>
		public void remove_ConsultationConnected( _ICallEvents_ConsultationConnectedEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ConsultationConnectedDelegate != null && 
						EvHelper.m_ConsultationConnectedDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// A ConsultationAlerting handler joins the shared list; its presence alone keeps the
		/// connection point alive for all events.
		/// </summary>
		public void add_ConsultationAlerting( _ICallEvents_ConsultationAlertingEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ConsultationAlertingDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Last-helper teardown applies here as well, whatever event the remaining helper belonged
		/// to.
		/// </summary>
		public void remove_ConsultationAlerting( _ICallEvents_ConsultationAlertingEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ConsultationAlertingDelegate != null && 
						EvHelper.m_ConsultationAlertingDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a Reconnected helper; repeated adds grow the list and the number of advised
		/// connections one for one.
		/// </summary>
		public void add_Reconnected( _ICallEvents_ReconnectedEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ReconnectedDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Removing a Reconnected handler that was never added leaves the list and connection point
		/// untouched.
		/// </summary>
		public void remove_Reconnected( _ICallEvents_ReconnectedEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ReconnectedDelegate != null && 
						EvHelper.m_ReconnectedDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same as the other adds; only the OnHoldForConsultation field of the new helper is set.
		/// </summary>
		public void add_OnHoldForConsultation( _ICallEvents_OnHoldForConsultationEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_OnHoldForConsultationDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Matches by the OnHoldForConsultation field alone, so an OnHold helper wrapping an equal
		/// delegate is not removed here.
		/// </summary>
		public void remove_OnHoldForConsultation( _ICallEvents_OnHoldForConsultationEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_OnHoldForConsultationDelegate != null && 
						EvHelper.m_OnHoldForConsultationDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// A PropertyChange handler is advised like the rest; its cookie is kept on the helper for
		/// removal.
		/// </summary>
		public void add_PropertyChange( _ICallEvents_PropertyChangeEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_PropertyChangeDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// After the last PropertyChange helper goes, the connection point survives if helpers for
		/// other events remain.
		/// </summary>
		public void remove_PropertyChange( _ICallEvents_PropertyChangeEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_PropertyChangeDelegate != null && 
						EvHelper.m_PropertyChangeDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Each OnHold handler adds one helper and one connection.
		/// </summary>
		public void add_OnHold( _ICallEvents_OnHoldEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_OnHoldDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Removal is scoped to OnHold helpers; OnHoldForConsultation helpers are untouched.
		/// </summary>
		public void remove_OnHold( _ICallEvents_OnHoldEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_OnHoldDelegate != null && 
						EvHelper.m_OnHoldDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Reply handlers follow the same add pattern and share the one connection point.
		/// </summary>
		public void add_Reply( _ICallEvents_ReplyEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ReplyDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Example: two Reply handlers A and B added; removing B sees Size 2, finds it at index 1,
		/// unadvises it and keeps the connection point for A.
		/// </summary>
		public void remove_Reply( _ICallEvents_ReplyEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ReplyDelegate != null && 
						EvHelper.m_ReplyDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Connected handlers get their own helpers; the first add on a fresh provider triggers
		/// Init.
		/// </summary>
		public void add_Connected( _ICallEvents_ConnectedEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ConnectedDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// One matching Connected helper is removed and unadvised per call.
		/// </summary>
		public void remove_Connected( _ICallEvents_ConnectedEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ConnectedDelegate != null && 
						EvHelper.m_ConnectedDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a Cleared helper advised on the shared connection point.
		/// </summary>
		public void add_Cleared( _ICallEvents_ClearedEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_ClearedDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// A Cleared handler that is the last helper of any event ends the whole subscription.
		/// </summary>
		public void remove_Cleared( _ICallEvents_ClearedEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_ClearedDelegate != null && 
						EvHelper.m_ClearedDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Alerting handlers are added the same way, one connection each.
		/// </summary>
		public void add_Alerting( _ICallEvents_AlertingEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_AlertingDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Only the first Alerting helper equal to the argument is removed.
		/// </summary>
		public void remove_Alerting( _ICallEvents_AlertingEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_AlertingDelegate != null && 
						EvHelper.m_AlertingDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Offering handlers use the same lazy Init and per-handler Advise.
		/// </summary>
		public void add_Offering( _ICallEvents_OfferingEventHandler NewDelegate )
		{
			lock( this )
			{
				if ( m_ConnectionPoint == null )
					Init();

				_ICallEvents_SinkHelper EvHelper = new _ICallEvents_SinkHelper();

				int Cookie = 0;
				m_ConnectionPoint.Advise( EvHelper, out Cookie );

				EvHelper.m_dwCookie = Cookie;
				EvHelper.m_OfferingDelegate = NewDelegate;

				m_aEventSinkHelpers.Add( EvHelper );
			}
		}

		/// <summary>
		/// Example: a single Offering handler removed gives Size 1, so the connection point is
		/// released and both fields become null.
		/// </summary>
		public void remove_Offering( _ICallEvents_OfferingEventHandler OldDelegate )
		{
			lock( this )
			{
				int Size = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				for ( int it = 0; it < Size; it++ )
				{
					_ICallEvents_SinkHelper EvHelper = (_ICallEvents_SinkHelper)m_aEventSinkHelpers[it];
					
					if( EvHelper.m_OfferingDelegate != null && 
						EvHelper.m_OfferingDelegate.Equals( OldDelegate ) )
					{
						m_aEventSinkHelpers.RemoveAt( it );
						m_ConnectionPoint.Unadvise( EvHelper.m_dwCookie );

						if ( Size == 1 )
						{
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}
		#endregion
	
		/// <summary>
		///	Constructor
		/// </summary>	
		public _ICallEvents_EventProvider( Object container )
		{
			// The container is only cast and stored here; the cast throws if the object does not
			// implement UCOMIConnectionPointContainer, and no connection point is fetched until
			// the first add.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)container;
		}


		/// <summary>
		///	Dispose logic
		/// </summary>	
		public void Dispose()
		{
			// Resolves a non-public instance method named Finalize through reflection and invokes
			// it on this instance directly.
			GetType().GetMethod( "Finalize", BindingFlags.Instance | BindingFlags.NonPublic ).Invoke( this, null );
			// Stops the runtime from finalizing this object later, since Dispose has already
			// invoked Finalize itself.
			GC.SuppressFinalize(this);
		}

	}
}
