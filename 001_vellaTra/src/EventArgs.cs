using System;
using System.Runtime.InteropServices;

namespace vellaTra
{
	/// <summary>
	/// Raised by a card when its view changed; PanelChange tells that it moved between the
	/// preferred strip and the cards.
	/// </summary>
	[ComVisible(false)]
	public class ChangedViewEventArgs : EventArgs
	{
		private bool m_bPanelChange;

		public ChangedViewEventArgs(bool bPanelChange)
		{
			m_bPanelChange = bPanelChange;
		}

		public bool PanelChange
		{
			get { return m_bPanelChange; }
		}
	}

	/// <summary>
	/// Raised by a filter list when an item was renamed in place.
	/// </summary>
	[ComVisible(false)]
	public class ListItemChangedEventArgs : EventArgs
	{
		private string m_szOldItem;
		private string m_szNewItem;

		public ListItemChangedEventArgs(string szOldItem, string szNewItem)
		{
			m_szOldItem = szOldItem;
			m_szNewItem = szNewItem;
		}

		public string OldItem
		{
			get { return m_szOldItem; }
		}

		public string NewItem
		{
			get { return m_szNewItem; }
		}
	}

	/// <summary>
	/// Raised before a card's assistant flag changes.
	/// </summary>
	[ComVisible(false)]
	public class AssistantChangingEventArgs : EventArgs
	{
	}
}
