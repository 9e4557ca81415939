namespace vellaTra
{
	using System;
	using System.Collections.Specialized;
	using System.Drawing;
	using System.Reflection;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;

	/// <summary>
	/// The list of a filter tab. Each item is a value of one card property (FilterValue): the
	/// first letter of it for an Alpha list, the whole value for a Names list. Selecting an item
	/// shows the cards that have that value; with no item selected every card shows. An editable
	/// list lets the user add, rename and delete items from its menu.
	/// </summary>
	[ComVisible(false)]
	public class FilterControl : System.Windows.Forms.UserControl, IBlfFilter
	{
		[ComVisible(false)]
		public enum elistType
		{
			Alpha,
			Names
		}

		public event EventHandler FilterChanged;
		public event ListItemChangedEventHandler ListItemChanged;

		protected ListBox listFilter;
		private TextBox textEdit;
		private ContextMenu contextEditMenu;

		private string m_szFilterValue = "LastName";
		private elistType m_ListType = elistType.Names;
		private bool m_bEditable;
		private bool m_bOwnerDrawnMode;
		private string m_szLocalSite = string.Empty;
		private string m_szReferenceSite = string.Empty;
		private SortingMode m_SortingMode = SortingMode.Ascending;
		private TitleMode m_TitleMode = TitleMode.Name;
		private StringCollection m_OutOfService = new StringCollection();
		private bool m_bSelecting;
		private int m_iEditIndex = -1;

		public FilterControl()
		{
			this.listFilter = new ListBox();
			this.textEdit = new TextBox();
			this.listFilter.Dock = DockStyle.Fill;
			this.listFilter.IntegralHeight = false;
			this.listFilter.Sorted = true;
			this.listFilter.ItemHeight = 16;
			this.listFilter.SelectedIndexChanged += new EventHandler(this.listFilter_SelectedIndexChanged);
			this.listFilter.DrawItem += new DrawItemEventHandler(this.listFilter_DrawItem);
			this.listFilter.MouseDown += new MouseEventHandler(this.listFilter_MouseDown);
			this.listFilter.DragOver += new DragEventHandler(this.listFilter_DragOver);
			this.listFilter.DragDrop += new DragEventHandler(this.listFilter_DragDrop);
			this.textEdit.Visible = false;
			this.textEdit.KeyDown += new KeyEventHandler(this.textEdit_KeyDown);
			this.textEdit.LostFocus += new EventHandler(this.textEdit_LostFocus);
			this.Controls.Add(this.textEdit);
			this.Controls.Add(this.listFilter);
			this.Name = "FilterControl";
		}

		#region Properties

		/// <summary>
		/// Name of the card property the list filters on.
		/// </summary>
		public string FilterValue
		{
			get { return m_szFilterValue; }
			set { m_szFilterValue = value; }
		}

		public elistType ListType
		{
			get { return m_ListType; }
			set { m_ListType = value; }
		}

		/// <summary>
		/// An editable list has a menu to add, rename and delete its items.
		/// </summary>
		public bool Editable
		{
			get { return m_bEditable; }
			set
			{
				m_bEditable = value;
				if (m_bEditable && contextEditMenu == null)
				{
					contextEditMenu = new ContextMenu(new MenuItem[] {
						new MenuItem("New", new EventHandler(this.menuNew_Click)),
						new MenuItem("Rename", new EventHandler(this.menuRename_Click)),
						new MenuItem("Delete", new EventHandler(this.menuDelete_Click)) });
					contextEditMenu.Popup += new EventHandler(this.contextEditMenu_Popup);
				}
				if (m_bEditable)
				{
					this.ContextMenu = contextEditMenu;
				}
			}
		}

		/// <summary>
		/// Owner-drawn items show the local site in bold and the sites out of service greyed.
		/// </summary>
		public bool OwnerDrawnMode
		{
			get { return m_bOwnerDrawnMode; }
			set
			{
				m_bOwnerDrawnMode = value;
				listFilter.DrawMode = value ? DrawMode.OwnerDrawFixed : DrawMode.Normal;
			}
		}

		public string LocalSite
		{
			get { return m_szLocalSite; }
			set
			{
				m_szLocalSite = value == null ? string.Empty : value;
				listFilter.Invalidate();
			}
		}

		public string ReferenceSite
		{
			get { return m_szReferenceSite; }
			set
			{
				m_szReferenceSite = value == null ? string.Empty : value;
				listFilter.Invalidate();
			}
		}

		/// <summary>
		/// The selected item, empty when none. Setting it selects the item and applies the
		/// filter; an unknown item selects none.
		/// </summary>
		public string SelectedItem
		{
			get { return listFilter.SelectedItem == null ? string.Empty : listFilter.SelectedItem.ToString(); }
			set
			{
				int index = value == null ? -1 : listFilter.Items.IndexOf(value);
				if (index != listFilter.SelectedIndex)
				{
					listFilter.SelectedIndex = index;
				}
				else
				{
					ApplyFilter();
				}
			}
		}

		public SortingMode CurrentSortingMode
		{
			get { return m_SortingMode; }
			set { m_SortingMode = value; }
		}

		public TitleMode CurrentTitleMode
		{
			get { return m_TitleMode; }
			set { m_TitleMode = value; }
		}

		#endregion Properties

		#region List

		/// <summary>
		/// The item a card falls under: its FilterValue property, or the first letter of it for
		/// an Alpha list.
		/// </summary>
		protected string GetItem(UserControl User)
		{
			PropertyInfo property = typeof(UserControl).GetProperty(m_szFilterValue);
			object value = property == null ? null : property.GetValue(User, null);
			string szItem = value == null ? string.Empty : value.ToString().Trim();
			if (m_ListType == elistType.Alpha)
			{
				szItem = szItem.Length > 0 ? szItem.Substring(0, 1).ToUpper() : string.Empty;
			}
			return szItem;
		}

		public void AddToList(UserControl User)
		{
			AddToList(GetItem(User));
		}

		public void AddToList(string szNewTeam)
		{
			AddToList(szNewTeam, false);
		}

		/// <summary>
		/// An empty or known item is not added again.
		/// </summary>
		public void AddToList(string szNewTeam, bool bSelectRequest)
		{
			if (this.InvokeRequired)
			{
				this.Invoke(new Action<string, bool>(this.AddToList), new object[] { szNewTeam, bSelectRequest });
				return;
			}
			if (szNewTeam != null && szNewTeam != string.Empty && !listFilter.Items.Contains(szNewTeam))
			{
				listFilter.Items.Add(szNewTeam);
			}
			if (bSelectRequest)
			{
				SelectedItem = szNewTeam;
			}
		}

		public void RemoveFromList(string szItem)
		{
			if (this.InvokeRequired)
			{
				this.Invoke(new Action<string>(this.RemoveFromList), new object[] { szItem });
				return;
			}
			listFilter.Items.Remove(szItem);
			m_OutOfService.Remove(szItem);
		}

		public void RemoveFromList(UserControl User)
		{
			RemoveFromList(GetItem(User));
		}

		public StringCollection GetList()
		{
			StringCollection list = new StringCollection();
			foreach (object item in listFilter.Items)
			{
				list.Add(item.ToString());
			}
			return list;
		}

		public bool IsSameFilterValue(UserControl user1, UserControl user2)
		{
			return GetItem(user1) == GetItem(user2);
		}

		/// <summary>
		/// Shows the cards of the selected item, or all cards when none is selected.
		/// </summary>
		public void ApplyFilter()
		{
			BlfForm form = this.ParentForm as BlfForm;
			if (form != null)
			{
				string szSelected = SelectedItem;
				foreach (UserControl User in form.m_UserArray)
				{
					User.FilterVisible = szSelected == string.Empty || GetItem(User) == szSelected;
				}
			}
			if (FilterChanged != null)
			{
				FilterChanged(this, EventArgs.Empty);
			}
		}

		/// <summary>
		/// The default item is no selection.
		/// </summary>
		public bool IsDefaultItem()
		{
			return listFilter.SelectedIndex == -1;
		}

		/// <summary>
		/// Clears the selection without filtering again, so the cards a search chose stay.
		/// </summary>
		public void SelectDefaultItem()
		{
			m_bSelecting = true;
			listFilter.SelectedIndex = -1;
			m_bSelecting = false;
		}

		public void AddSiteOutOfService(string szSite)
		{
			AddToList(szSite);
			if (!m_OutOfService.Contains(szSite))
			{
				m_OutOfService.Add(szSite);
			}
			listFilter.Invalidate();
		}

		public void RemoveSiteOutOfService(string szSite)
		{
			AddToList(szSite);
			m_OutOfService.Remove(szSite);
			listFilter.Invalidate();
		}

		#endregion List

		#region Editing

		/// <summary>
		/// Gives a new item a free name ("New 2" when "New" is taken) and opens it for editing.
		/// </summary>
		private void menuNew_Click(object sender, EventArgs e)
		{
			string szItem = "New";
			for (int i = 2; listFilter.Items.Contains(szItem); i++)
			{
				szItem = "New " + i;
			}
			AddToList(szItem, true);
			OnItemAdded(szItem);
			BeginEdit(listFilter.Items.IndexOf(szItem));
		}

		private void menuRename_Click(object sender, EventArgs e)
		{
			BeginEdit(listFilter.SelectedIndex);
		}

		private void menuDelete_Click(object sender, EventArgs e)
		{
			string szItem = SelectedItem;
			if (szItem != string.Empty)
			{
				RemoveFromList(szItem);
				RenameItem(szItem, string.Empty);
				ApplyFilter();
			}
		}

		private void contextEditMenu_Popup(object sender, EventArgs e)
		{
			contextEditMenu.MenuItems[1].Enabled = listFilter.SelectedIndex != -1;
			contextEditMenu.MenuItems[2].Enabled = listFilter.SelectedIndex != -1;
		}

		private void BeginEdit(int index)
		{
			if (index < 0)
			{
				return;
			}
			m_iEditIndex = index;
			Rectangle rect = listFilter.GetItemRectangle(index);
			textEdit.Bounds = new Rectangle(listFilter.Left + rect.Left, listFilter.Top + rect.Top, rect.Width, rect.Height + 4);
			textEdit.Text = listFilter.Items[index].ToString();
			textEdit.Visible = true;
			textEdit.BringToFront();
			textEdit.Focus();
			textEdit.SelectAll();
		}

		private void EndEdit(bool bCommit)
		{
			if (m_iEditIndex < 0)
			{
				return;
			}
			string szOld = listFilter.Items[m_iEditIndex].ToString();
			string szNew = textEdit.Text.Trim();
			m_iEditIndex = -1;
			textEdit.Visible = false;
			if (bCommit && szNew != string.Empty && szNew != szOld && !listFilter.Items.Contains(szNew))
			{
				listFilter.Items.Remove(szOld);
				AddToList(szNew, true);
				RenameItem(szOld, szNew);
				ApplyFilter();
			}
		}

		/// <summary>
		/// An item was renamed, or deleted when szNewItem is empty.
		/// </summary>
		protected virtual void RenameItem(string szOldItem, string szNewItem)
		{
			if (ListItemChanged != null)
			{
				ListItemChanged(this, new ListItemChangedEventArgs(szOldItem, szNewItem));
			}
		}

		protected virtual void OnItemAdded(string szItem)
		{
		}

		private void textEdit_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Enter || e.KeyCode == Keys.Escape)
			{
				EndEdit(e.KeyCode == Keys.Enter);
				e.Handled = true;
			}
		}

		private void textEdit_LostFocus(object sender, EventArgs e)
		{
			EndEdit(true);
		}

		#endregion Editing

		#region Event handlers

		private void listFilter_SelectedIndexChanged(object sender, EventArgs e)
		{
			if (!m_bSelecting)
			{
				ApplyFilter();
			}
		}

		/// <summary>
		/// A right click selects the item under the mouse before the menu opens.
		/// </summary>
		private void listFilter_MouseDown(object sender, MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Right)
			{
				int index = listFilter.IndexFromPoint(e.Location);
				if (index != ListBox.NoMatches && index != listFilter.SelectedIndex)
				{
					listFilter.SelectedIndex = index;
				}
			}
		}

		private void listFilter_DrawItem(object sender, DrawItemEventArgs e)
		{
			e.DrawBackground();
			if (e.Index >= 0)
			{
				string szItem = listFilter.Items[e.Index].ToString();
				FontStyle style = szItem == m_szLocalSite && szItem != string.Empty ? FontStyle.Bold : FontStyle.Regular;
				if (szItem == m_szReferenceSite && szItem != string.Empty)
				{
					style |= FontStyle.Underline;
				}
				Color color = m_OutOfService.Contains(szItem) ? Color.Gray : e.ForeColor;
				using (Font font = new Font(e.Font, style))
				using (Brush brush = new SolidBrush(color))
				{
					e.Graphics.DrawString(szItem, font, brush, e.Bounds.Left + 2, e.Bounds.Top + 1);
				}
			}
			e.DrawFocusRectangle();
		}

		protected virtual void listFilter_DragOver(object sender, DragEventArgs e)
		{
		}

		protected virtual void listFilter_DragDrop(object sender, DragEventArgs e)
		{
		}

		protected override void OnContextMenuChanged(EventArgs e)
		{
			base.OnContextMenuChanged(e);
			listFilter.ContextMenu = this.ContextMenu;
		}

		#endregion Event handlers
	}
}
