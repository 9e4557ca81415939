/*
 * Forwards COM event callbacks to .NET delegates and declares an imported COM class whose methods
 * are dispatched by DispId. Each sink helper implements one event interface; when the COM object
 * calls one of its methods, the helper invokes the matching delegate field, or does nothing if
 * that field is null. Each helper also keeps an integer cookie field for the connection it belongs
 * to. ACTClass has no managed bodies: the runtime binds its extern members to the COM object
 * identified by its Guid.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace rensano {

	#region IExtensionItemEvents_SinkHelper

	/// <summary>
	/// ClassInterfaceType.None exposes only the implemented event interface to COM, with no
	/// generated class interface.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IExtensionItemEvents_SinkHelper : _IExtensionItemEvents
	{
		/// <summary>
		/// Each delegate field starts null and is public, so the code that connects the sink
		/// assigns whichever handlers it needs.
		/// </summary>
		public _IExtensionItemEvents_ConnectionErrorEventHandler m_ConnectionErrorDelegate;
		public _IExtensionItemEvents_PropertyChangeEventHandler m_PropertyChangeDelegate;
		public _IExtensionItemEvents_NewCallEventHandler m_NewCallDelegate;
		public _IExtensionItemEvents_ReplyEventHandler m_ReplyDelegate;
		public _IExtensionItemEvents_MonitoringStopEventHandler m_MonitoringStopDelegate;
		public _IExtensionItemEvents_MonitoringEventHandler m_MonitoringDelegate;

		/// <summary>
		/// Connection cookie, zero after construction; the sink methods never read it.
		/// </summary>
		public int m_dwCookie;

		public void ConnectionError(int a, int b)
		{
			// The null check turns an event with no handler into a no-op, so a COM callback for an
			// unsubscribed event does not raise a NullReferenceException inside the callback.
			if (m_ConnectionErrorDelegate != null) 
			{
				m_ConnectionErrorDelegate(a, b);
			}
			else 
			{
				return;
			}
		}

		public void PropertyChange(int a, int b)
		{
			if (m_PropertyChangeDelegate != null) 
			{
				m_PropertyChangeDelegate(a, b);
			}
			else 
			{
				return;
			}
		}

		public void NewCall(int a)
		{
			if (m_NewCallDelegate != null) 
			{
				m_NewCallDelegate(a);
			}
			else 
			{
				return;
			}
		}

		public void Reply(string a, string b)
		{
			if (m_ReplyDelegate != null) 
			{
				m_ReplyDelegate(a, b);
			}
			else 
			{
				return;
			}
		}

		public void MonitoringStop(string a)
		{
			if (m_MonitoringStopDelegate != null) 
			{
				m_MonitoringStopDelegate(a);
			}
			else 
			{
				return;
			}
		}

		public void Monitoring(string a)
		{
			if (m_MonitoringDelegate != null) 
			{
				m_MonitoringDelegate(a);
			}
			else 
			{
				return;
			}
		}

		/// <summary>
		/// Being internal, sinks can only be created inside this assembly, and each one starts with
		/// no handlers and a zero cookie.
		/// </summary>
		internal _IExtensionItemEvents_SinkHelper() 
		{
			m_dwCookie = 0;
			m_ConnectionErrorDelegate = null;
			m_PropertyChangeDelegate = null;
			m_NewCallDelegate = null;
			m_ReplyDelegate = null;
			m_MonitoringStopDelegate = null;
			m_MonitoringDelegate = null;
		}
	}
	#endregion

	#region IACTEvents_SinkHelper

	/// <summary>
	/// Same forwarding pattern as above, for the single PropertyChange callback of _IACTEvents.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IACTEvents_SinkHelper : _IACTEvents
	{
		public _IACTEvents_PropertyChangeEventHandler m_PropertyChangeDelegate;

		public int m_dwCookie;

		public void PropertyChange(int a, int b)
		{
			if (m_PropertyChangeDelegate != null) 
			{
				m_PropertyChangeDelegate(a, b);
			}
			else 
			{
				return;
			}
		}

		internal _IACTEvents_SinkHelper() 
		{
			m_dwCookie = 0;
			m_PropertyChangeDelegate = null;
		}
	}
	#endregion

	#region IDeviceEvents_SinkHelper

	/// <summary>
	/// Same forwarding pattern, for the single StateChange callback of _IDeviceEvents.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IDeviceEvents_SinkHelper : _IDeviceEvents
	{
		public _IDeviceEvents_StateChangeEventHandler m_StateChangeDelegate;

		public int m_dwCookie;

		public void StateChange(int a, int b)
		{
			if (m_StateChangeDelegate != null) 
			{
				m_StateChangeDelegate(a, b);
			}
			else 
			{
				return;
			}
		}

		internal _IDeviceEvents_SinkHelper() 
		{
			m_dwCookie = 0;
			m_StateChangeDelegate = null;
		}
	}
	#endregion

	/// <summary>
	/// ComImport with this Guid makes creating ACTClass create the COM object, and
	/// ComSourceInterfaces names _IACTEvents as its outgoing event interface.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None), Guid("7358FE82-45C3-11D3-BA51-0008C7EAB200"), TypeLibType(2)]
	[ComSourceInterfaces("rensano._IACTEvents\0\0")]
	[ComImport]
	public class ACTClass : IACT, ACT, _IACTEvents_Event
	{
		[DispId(1)]
		public virtual extern void Initialize();
		/// <summary>
		/// SpecialName marks get_ methods as property accessors, so the DispId call is a property
		/// read indexed by the line number.
		/// </summary>
		[DispId(4), SpecialName]
		public virtual extern int get_LineType(int iLine);
		[return: MarshalAs(UnmanagedType.BStr)]
		[DispId(5), SpecialName]
		public virtual extern string get_LineAddress(int iLine);
		[return: MarshalAs(UnmanagedType.BStr)]
		[DispId(10), SpecialName]
		public virtual extern string get_PhoneName(int iPhone);
		[DispId(12)]
		public virtual extern void Terminate();
		[DispId(13)]
		public virtual extern void LineConfig(int iLine);
		[DispId(14)]
		public virtual extern void LineRulesConfig(int iLine);
		[DispId(15), SpecialName]
		public virtual extern int get_LineCaps(int iLine);
		[return: MarshalAs(UnmanagedType.BStr)]
		[DispId(17), SpecialName]
		public virtual extern string get_ProviderName(int iProvider);
		[return: MarshalAs(UnmanagedType.BStr)]
		[DispId(19), SpecialName]
		public virtual extern string get_ProviderSwitchInfo(int iLine);
		[DispId(22)]
		public virtual extern void ProviderConfig(int ProviderID);
		[DispId(23)]
		public virtual extern void AddALine(int iLine);
		/// <summary>
		/// Returns one BSTR directly and two more through out parameters, all three converted to
		/// .NET strings.
		/// </summary>
		[return: MarshalAs(UnmanagedType.BStr)]
		[DispId(24), SpecialName]
		public virtual extern string get_ProviderSwitchInfoExt(int iLine, [MarshalAs(UnmanagedType.BStr), Out] out string pVal2, [MarshalAs(UnmanagedType.BStr), Out] out string pVal3);

		/// <summary>
		/// Handlers attached here receive the object's PropertyChange notifications from the
		/// _IACTEvents source interface.
		/// </summary>
		public virtual extern event _IACTEvents_PropertyChangeEventHandler PropertyChange;
	}
}
