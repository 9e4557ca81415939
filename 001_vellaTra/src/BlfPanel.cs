/*
 * Lays out two scrollable groups of contact cards taken from the parent BlfForm's user array. The
 * top strip holds cards flagged Preferred and fills left to right, wrapping to new rows. The lower
 * cards area fills top to bottom and starts a new column to the right when a column is full. A
 * context menu chooses name or phone titles and ascending or descending order; each choice updates
 * the attached IBlfFilter's modes, re-sorts the Cards array with the matching comparer and runs
 * layout again. Layout entry points go through SetUserControls, which moves the call to the UI
 * thread before _SetUserControls positions each array, and a splitter between the groups can be
 * double-clicked to fit the strip's height to its cards.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace vellaTra
{
	/// <summary>
	/// Summary description for blfPanel.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("DCB97C67-4FCA-416d-912C-531CE8465978")]
	[ComVisible(false)]
	public class BlfPanel : System.Windows.Forms.UserControl
	{
		/// <summary>
		/// Pixel gaps UserControlsLayout leaves between cards and from the display origin, so the
		/// first card of a layout sits at (4, 4).
		/// </summary>
		private const int displayXMargin = 4;
		private const int displayYMargin = 4;

		// Delegate definition
		[ComVisibleAttribute(false)]
		private delegate void SetUserControlsDelegate(bool bUpdateHeight);

		/// <summary>
		/// Signature matching the two-argument SetUserControls overload, so that overload's worker
		/// can be passed to Control.Invoke.
		/// </summary>
		private delegate void SetUserControlsDelegate2(bool bUpdateHeight, UserArray.eArray eArrayToCount);

        private System.Windows.Forms.Panel panelBaseBlf;
        protected System.Windows.Forms.ContextMenu TabContextMenu;
        private System.Windows.Forms.MenuItem tabMenuNames;
        private System.Windows.Forms.MenuItem tabMenuPhones;
        private System.Windows.Forms.MenuItem menuItem3;
        private System.Windows.Forms.MenuItem tabMenuAscending;
        private System.Windows.Forms.MenuItem tabMenuDescending;
		/// <summary>
		/// Comparers handed to m_UserArray.Sort; all four cast both arguments to UserControl and
		/// read their fields.
		/// </summary>
		public System.Collections.IComparer CompareNameAscending = new compareLastNameAscending();
		public System.Collections.IComparer CompareNameDescending = new compareLastNameDescending();
		public System.Collections.IComparer ComparePhoneAscending = new comparePhoneAscending();
		public System.Collections.IComparer ComparePhoneDescending = new comparePhoneDescending();
		/// <summary>
		/// The comparer matching the checked menu items; the constructor starts it at name
		/// ascending, which agrees with the items the designer checks.
		/// </summary>
		public System.Collections.IComparer CurrentComparer;
		/// <summary>
		/// Set only by the compact and full-size menu items, which the designer creates hidden.
		/// </summary>
		public bool CompactCards = false;

		private string m_szTeamManagement = string.Empty;
		private bool m_bEditableTeams = false;
		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.MenuItem tabMenuFullSizeCards;
		private System.Windows.Forms.MenuItem tabMenuCompactCards;
		private string m_szTitle = string.Empty;
		
		/// <summary>
		/// Orders cards by their Edn values alone; the descending class swaps the operands rather
		/// than negating the result.
		/// </summary>
		private class comparePhoneAscending : IComparer 
		{
			int IComparer.Compare(object x, object y) 
			{
				return ((UserControl)x).Edn.CompareTo(((UserControl)y).Edn);
			}
		}

		private class comparePhoneDescending : IComparer 
		{
			int IComparer.Compare(object x, object y) 
			{
				return ((UserControl)y).Edn.CompareTo(((UserControl)x).Edn);
			}
		}


		/// <summary>
		/// Orders by last name, then first name, then Edn, so two cards with the same full name are
		/// ordered by Edn. Both arguments must be non-null cards with non-null names, because `as`
		/// yields null for any other type and the names are dereferenced.
		/// </summary>
		private class compareLastNameAscending : IComparer 
		{
			int IComparer.Compare(object x, object y) 
			{
				UserControl userX = x as UserControl;
				UserControl userY = y as UserControl;
				int comp= 0;
				comp = userX.LastName.CompareTo(userY.LastName);
				if(comp==0) 
				{
					comp = userX.FirstName.CompareTo(userY.FirstName);
					if(comp == 0)
						comp = userX.Edn.CompareTo(userY.Edn);
				}
				return comp;
			}
		}

		/// <summary>
		/// Same three-key chain as the ascending class with the operands swapped, so every key is
		/// reversed, not only the last name.
		/// </summary>
		private class compareLastNameDescending  : IComparer 
		{
			int IComparer.Compare(object x, object y) 
			{
				UserControl userX = x as UserControl;
				UserControl userY = y as UserControl;
				int comp = 0;
				comp = userY.LastName.CompareTo(userX.LastName);
				if(comp==0) 
				{
					comp = userY.FirstName.CompareTo(userX.FirstName);
					if(comp == 0)
						comp = userY.Edn.CompareTo(userX.Edn);
				}
				return comp;
			}
		}

		private System.Windows.Forms.Panel cardsPanel;
		private System.Windows.Forms.Panel preferredPanel;
		private System.Windows.Forms.Splitter splitter1;
		private System.Windows.Forms.Panel panel1;
		/// <summary>
		/// Strip width recorded just before each strip layout; preferredPanel_Resize runs layout
		/// again only when the width differs from it.
		/// </summary>
		private int m_currentPreferredPanelWidth = 0;

        /// <summary>
        /// Capacities start at -1, a count ComputeDisplayableControlsNb never returns, so the first
        /// ComputeCapacity call always reports a change.
        /// </summary>
        private int m_PreferredPanelCapacity = -1;
        private int m_CardsPanelCapacity = -1;
        /// <summary>
        /// Receives added and removed cards and holds the current title and sort modes. It stays
        /// null until SetFilterControl is called, and most members that use it skip it while it is
        /// null.
        /// </summary>
        private IBlfFilter m_Filter;
        private Hashtable m_hashScrollPos = new Hashtable();
		/// <summary>
		/// At construction the control has no parent form, so the closing SetUserControls call
		/// returns before any layout. The strip and splitter start hidden, with the strip at zero
		/// height, until a card is added to the strip.
		/// </summary>
		public BlfPanel()
		{
			InitializeComponent();
            cLocalizeBlf.Localizer.LocalizeMenu(this.TabContextMenu);
			CurrentComparer = CompareNameAscending;
            this.preferredPanel.ControlAdded += new ControlEventHandler(preferredPanel_ControlAdded);
            this.preferredPanel.ControlRemoved += new ControlEventHandler(preferredPanel_ControlRemoved);
            this.preferredPanel.Visible = false;
            this.preferredPanel.Height = 0;
            this.splitter1.Visible = false;
            this.SetUserControls();
		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
            base.Dispose(disposing);
		}
		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent() {
            this.panelBaseBlf = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.cardsPanel = new System.Windows.Forms.Panel();
            this.splitter1 = new System.Windows.Forms.Splitter();
            this.preferredPanel = new System.Windows.Forms.Panel();
            this.TabContextMenu = new System.Windows.Forms.ContextMenu();
            this.tabMenuNames = new System.Windows.Forms.MenuItem();
            this.tabMenuPhones = new System.Windows.Forms.MenuItem();
            this.menuItem3 = new System.Windows.Forms.MenuItem();
            this.tabMenuAscending = new System.Windows.Forms.MenuItem();
            this.tabMenuDescending = new System.Windows.Forms.MenuItem();
            this.menuItem1 = new System.Windows.Forms.MenuItem();
            this.tabMenuCompactCards = new System.Windows.Forms.MenuItem();
            this.tabMenuFullSizeCards = new System.Windows.Forms.MenuItem();
            this.panelBaseBlf.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panelBaseBlf
            // 
            this.panelBaseBlf.Controls.Add(this.panel1);
            this.panelBaseBlf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelBaseBlf.Location = new System.Drawing.Point(0, 0);
            this.panelBaseBlf.Name = "panelBaseBlf";
            this.panelBaseBlf.Size = new System.Drawing.Size(869, 553);
            this.panelBaseBlf.TabIndex = 0;
            // 
            // panel1
            // 
            this.panel1.AutoScroll = true;
            this.panel1.Controls.Add(this.cardsPanel);
            this.panel1.Controls.Add(this.splitter1);
            this.panel1.Controls.Add(this.preferredPanel);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(869, 553);
            this.panel1.TabIndex = 3;
            // 
            // cardsPanel
            // 
            this.cardsPanel.AutoScroll = true;
            this.cardsPanel.BackColor = System.Drawing.Color.White;
            this.cardsPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.cardsPanel.Location = new System.Drawing.Point(0, 13);
            this.cardsPanel.Name = "cardsPanel";
            this.cardsPanel.Size = new System.Drawing.Size(869, 540);
            this.cardsPanel.TabIndex = 2;
            this.cardsPanel.Layout += new System.Windows.Forms.LayoutEventHandler(this.cardsPanel_Layout);
            // 
            // splitter1
            // 
            this.splitter1.Dock = System.Windows.Forms.DockStyle.Top;
            this.splitter1.Location = new System.Drawing.Point(0, 10);
            this.splitter1.Name = "splitter1";
            this.splitter1.Size = new System.Drawing.Size(869, 3);
            this.splitter1.TabIndex = 7;
            this.splitter1.TabStop = false;
            this.splitter1.SplitterMoved += new System.Windows.Forms.SplitterEventHandler(this.splitter1_SplitterMoved);
            this.splitter1.Move += new System.EventHandler(this.splitter1_Move);
            this.splitter1.DoubleClick += new System.EventHandler(this.splitter1_DoubleClick);
            // 
            // preferredPanel
            // 
            this.preferredPanel.AutoScroll = true;
            this.preferredPanel.BackColor = System.Drawing.Color.WhiteSmoke;
            this.preferredPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.preferredPanel.Location = new System.Drawing.Point(0, 0);
            this.preferredPanel.Name = "preferredPanel";
            this.preferredPanel.Size = new System.Drawing.Size(869, 10);
            this.preferredPanel.TabIndex = 4;
            this.preferredPanel.Resize += new System.EventHandler(this.preferredPanel_Resize);
            this.preferredPanel.Layout += new System.Windows.Forms.LayoutEventHandler(this.preferredPanel_Layout);
            // 
            // TabContextMenu
            // 
            this.TabContextMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.tabMenuNames,
            this.tabMenuPhones,
            this.menuItem3,
            this.tabMenuAscending,
            this.tabMenuDescending,
            this.menuItem1,
            this.tabMenuCompactCards,
            this.tabMenuFullSizeCards});
            // 
            // tabMenuNames
            // 
            this.tabMenuNames.Checked = true;
            this.tabMenuNames.Index = 0;
            this.tabMenuNames.Text = "2150=Names";
            this.tabMenuNames.Click += new System.EventHandler(this.tabMenuNames_Click);
            // 
            // tabMenuPhones
            // 
            this.tabMenuPhones.Index = 1;
            this.tabMenuPhones.Text = "2151=Phones";
            this.tabMenuPhones.Click += new System.EventHandler(this.tabMenuPhones_Click);
            // 
            // menuItem3
            // 
            this.menuItem3.Index = 2;
            this.menuItem3.Text = "-";
            // 
            // tabMenuAscending
            // 
            this.tabMenuAscending.Checked = true;
            this.tabMenuAscending.Index = 3;
            this.tabMenuAscending.Text = "2152=Sort Ascending";
            this.tabMenuAscending.Click += new System.EventHandler(this.tabMenuAscending_Click);
            // 
            // tabMenuDescending
            // 
            this.tabMenuDescending.Index = 4;
            this.tabMenuDescending.Text = "2153=Sort Descending";
            this.tabMenuDescending.Click += new System.EventHandler(this.tabMenuDescending_Click);
            // 
            // menuItem1
            // 
            this.menuItem1.Index = 5;
            this.menuItem1.Text = "-";
            this.menuItem1.Visible = false;
            // 
            // tabMenuCompactCards
            // 
            this.tabMenuCompactCards.Checked = true;
            this.tabMenuCompactCards.Index = 6;
            this.tabMenuCompactCards.Text = "2156=Compact Cards";
            this.tabMenuCompactCards.Visible = false;
            this.tabMenuCompactCards.Click += new System.EventHandler(this.tabMenuCompactCards_Click);
            // 
            // tabMenuFullSizeCards
            // 
            this.tabMenuFullSizeCards.Index = 7;
            this.tabMenuFullSizeCards.Text = "2155=Full-Size Cards";
            this.tabMenuFullSizeCards.Visible = false;
            this.tabMenuFullSizeCards.Click += new System.EventHandler(this.tabMenuFullSizeCards_Click);
            // 
            // BlfPanel
            // 
            this.ContextMenu = this.TabContextMenu;
            this.Controls.Add(this.panelBaseBlf);
            this.Name = "BlfPanel";
            this.Size = new System.Drawing.Size(869, 553);
            this.VisibleChanged += new System.EventHandler(this.BlfPanel_VisibleChanged);
            this.Load += new System.EventHandler(this.BlfPanel_Load);
            this.panelBaseBlf.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);

		}
		#endregion

		#region Controls

		/// <summary>
		/// Hands the card to the filter only and changes neither panel; does nothing when no filter
		/// is set.
		/// </summary>
		public virtual void AddControl(UserControl User)
		{
			if(m_Filter!=null)
			{
				m_Filter.AddToList(User);
			}
		}
		
		/// <summary>
		/// Removes the card from the filter's list only when no card still in the form's user array
		/// shares its filter value, so a value another card still uses stays listed. The card is
		/// then taken out of both panels; removing it from the panel that does not hold it has no
		/// effect.
		/// </summary>
		public virtual void RemoveControl(UserControl User)
		{
			bool bDisplayed = false;
			foreach(UserControl uc in ((BlfForm)ParentForm).m_UserArray)
			{
				if(m_Filter.IsSameFilterValue(User,uc))
				{
					bDisplayed = true;
					break;
				}
			}


			if(!bDisplayed)
			{
				// this control is not in the array anymore,
				// so it is gone.
				if(m_Filter!=null)
				{
                    m_Filter.RemoveFromList(User);
				}
			}

            preferredPanel.Controls.Remove(User);
			cardsPanel.Controls.Remove(User);
		}

		/// <summary>
		/// Lays out both groups, then fits the strip's height to its cards through the splitter
		/// double-click logic.
		/// </summary>
		public void UserChangedList()
		{
			SetUserControls();
			splitter1_DoubleClick(this,new EventArgs());
		}


		/// <summary>
		/// Any exception thrown by the filter is swallowed here.
		/// </summary>
		public void ApplyFilter()
		{
			try
			{	
				if(m_Filter!=null)
				{
					m_Filter.ApplyFilter();
				}
			}
			catch{}
		}

		// Called to set BLFPanel.
		internal void AddUserControlsToPanel()
		{
			// Places each card in the strip or the cards area by its Preferred flag; Controls.Add
			// moves a card out of any previous parent.
			foreach(UserControl uc in ((BlfForm)ParentForm).m_UserArray)
			{
				if(uc.Preferred)
				{
					preferredPanel.Controls.Add(uc);
				}
				else
				{
					cardsPanel.Controls.Add(uc);
				}
			}
		}

		/// <summary>
		/// Preferred cards are always shown, and a card whose device site is Remote is shown while
		/// phone titles are selected. Any other card needs non-null first and last names with at
		/// least one of them non-empty: first name "" with last name "X" is shown, while a null
		/// first name hides the card.
		/// </summary>
		private bool ShouldBeDisplayed(UserControl CurrentControl)
		{
			bool bDisplay = false;
			
			if(CurrentControl.Preferred || (CurrentControl.Device.Site.Location == ValtaZa.Supervision.SiteLocation.Remote && !tabMenuNames.Checked ))
			{
				bDisplay = true;
			}
			else if(CurrentControl.FirstName!=null && CurrentControl.LastName!=null)
			{
				if(CurrentControl.FirstName.Length>0 || CurrentControl.LastName.Length>0)
				{
					bDisplay = true;
				}
			}
			return bDisplay;
			
		}


		/// <summary>
		/// Positions every card of one array inside currentPanel, moving it there first when
		/// needed. Cards not flagged Preferred flow downward in columns: each goes under the
		/// previous one, and when the next card would pass richHeight it starts a new column at the
		/// top, right of the previous card. Preferred cards flow rightward in rows and wrap under
		/// the previous card when richWidth would be passed.
		/// </summary>
		private void UserControlsLayout(ArrayList arrayControls,System.Windows.Forms.Panel currentPanel,int Height,System.Windows.Forms.HScrollBar currentHScrollBar,int Capacity,bool bUpdateHeight)
		{

			// Reserves room for a horizontal scroll bar plus one pixel; with a 540-pixel panel and
			// a 17-pixel bar, columns must end by 522.
			int richHeight = currentPanel.Height - System.Windows.Forms.SystemInformation.HorizontalScrollBarHeight-1;
			int richWidth = currentPanel.Width ;
			// We use the DisplayRectangle instead of the ClientRectangle to get the actual
			// size when the scrollbar is showed
            Rectangle displayRangRect = new Rectangle(currentPanel.DisplayRectangle.X, currentPanel.DisplayRectangle.Y, 0, 0); 
			// displayRangRect tracks the bounds of the last placed card and starts empty at the
			// display origin, so each new position is the previous card's edge plus a margin.
			Point current = new Point(0,0);
           
			IEnumerator eArrayControls = arrayControls.GetEnumerator();
            UserControl CurrentControl = null;
			// Lets the first card take the margin on the axis that would otherwise start flush
			// with the edge: X in the cards area, Y in the strip.
			bool IsFirst = true;

            // Rebuild Panel from scratch

			eArrayControls.Reset(); 
            // Detached even while the cards area is laid out, and attached again once the loop
            // ends.
            this.preferredPanel.Resize -= new EventHandler(preferredPanel_Resize);

            /*
             * In each case, computing the new panel control layout should not trigger a
             * new computing due to an update of the panel size.
             * preferredPanel is too small -> scrollbar appears -> displayable surface is smaller
             * -> add new controls to last line
             * -> scrollbar appears -> baf
             * => update of the panel size must be disabled during computation
             */
            while (eArrayControls.MoveNext())
            {
                CurrentControl = eArrayControls.Current as UserControl;

                // A card whose parent is some other control is moved into this panel before it is
                // positioned.
                if (CurrentControl.Parent != currentPanel)
                {
                    // Shown first: under Mono a card that has a window, added to the hidden strip,
                    // keeps its window out of the strip when the strip shows.
                    currentPanel.Visible = true;
                    currentPanel.Controls.Add(CurrentControl);
                }

                if (!CurrentControl.Preferred)
                {

                    // A card hidden by the filter or by ShouldBeDisplayed keeps its old Location
                    // and does not advance displayRangRect, so the next visible card closes the
                    // gap.
                    if ((CurrentControl.FilterVisible) && ShouldBeDisplayed(CurrentControl))
                    {
                        // cards panel
                        if ((displayRangRect.Bottom + CurrentControl.Height + displayYMargin) > richHeight)
                        {
                            // New column: with richHeight 100 and 148 by 20 cards, the first
                            // column holds Y 4, 28, 52 and 76. A fifth card would reach 96 + 20 +
                            // 4 = 120, so it goes to X 156 (the previous Right of 152 plus 4) and
                            // Y 4.
                            current.X = displayRangRect.Right + displayXMargin;
                            current.Y = displayYMargin;
                            CurrentControl.Location = current;
                            displayRangRect.Location = CurrentControl.Location;
                            displayRangRect.Size = CurrentControl.Size;
                        }
                        else
                        {
                            if (IsFirst == true)
                            {
                                current.X = displayRangRect.X + displayXMargin;
                                IsFirst = false;
                            }
                            else
                            {
                                // Later cards in a column reuse the previous card's X, which
                                // already includes the margin.
                                current.X = displayRangRect.X;
                            }

                            current.Y = displayRangRect.Bottom + displayYMargin;

                            CurrentControl.Location = current;
                            displayRangRect.Location = CurrentControl.Location;
                            displayRangRect.Size = CurrentControl.Size;
                        }
                        CurrentControl.Visible = true;
                    }
                    else
                    {
                        CurrentControl.Visible = false;
                    }
                }
                else
                {
                    // Preferred Contacts panel
                       
                        if (ShouldBeDisplayed(CurrentControl))
                        {

                            // The strip skips the FilterVisible test; ShouldBeDisplayed alone
                            // decides. A wrapped row starts at X 4 under the previous card's
                            // bottom, so row spacing follows the last card placed rather than the
                            // tallest card in the row.
                            if ((displayRangRect.Right + CurrentControl.Width + displayXMargin) > richWidth)
                            {
                                current.X = displayXMargin;
                                current.Y = displayRangRect.Bottom + displayYMargin;
                                CurrentControl.Location = current;
                                displayRangRect.Location = CurrentControl.Location;
                                displayRangRect.Size = CurrentControl.Size;
                            }
                            else
                            {
                                current.X = displayRangRect.Right + displayXMargin;
                                // Within a row, Y takes the margin only for the first card; later
                                // cards reuse the previous card's Y.
                                if (IsFirst == true)
                                {
                                    current.Y = displayRangRect.Y + displayYMargin;
                                    IsFirst = false;
                                }
                                else
                                {
                                    current.Y = displayRangRect.Y;
                                }

                                CurrentControl.Location = current;
                                displayRangRect.Location = CurrentControl.Location;
                                displayRangRect.Size = CurrentControl.Size;

                            }
                            CurrentControl.Visible = true;
                        }
                        else
                        {
                            CurrentControl.Visible = false;
                        }

                    // Requested for every card in the strip's array on each layout pass, whether
                    // it was shown or hidden.
                    CurrentControl.GetPartialUserProfile();
                }
            }

            eArrayControls.Reset(); 
            this.preferredPanel.Resize += new EventHandler(preferredPanel_Resize);
		}
		
		private void SetUserControls()
		{
			// Lays out both groups with bUpdateHeight set.
			SetUserControls(true);
		}

		/// <summary>
		/// From another thread the call goes through the synchronous Invoke, so callers return only
		/// after the layout has finished on the UI thread.
		/// </summary>
		private void SetUserControls(bool bUpdateHeight)  
		{

			if(this.InvokeRequired)
			{
				SetUserControlsDelegate d;
				d = new SetUserControlsDelegate(_SetUserControls);
				this.Invoke(d, new object[] { bUpdateHeight } );
			}
			else
			{
				_SetUserControls(bUpdateHeight);
			}
		}

		/// <summary>
		/// Same thread handling as above, for a single array.
		/// </summary>
		private void SetUserControls(bool bUpdateHeight,UserArray.eArray eArrayToCount)
		{

			if(this.InvokeRequired)
			{
				SetUserControlsDelegate2 d;
				d = new SetUserControlsDelegate2(_SetUserControls);
				this.Invoke(d, new object[] {bUpdateHeight,eArrayToCount} );
			}
			else
			{
				_SetUserControls(bUpdateHeight,eArrayToCount);
			}
		}

		/// <summary>
		/// Lays out the strip before the cards area.
		/// </summary>
		private void _SetUserControls(bool bUpdateHeight)
		{
			_SetUserControls(bUpdateHeight,UserArray.eArray.Preferred);
			_SetUserControls(bUpdateHeight,UserArray.eArray.Cards);
		}

		// Delegate for _SetUserControls
		private delegate void _SetUserControlsDelegate(bool bUpdateHeight,UserArray.eArray eArrayToCount);


		/// <summary>
		/// Positions one array. It returns without doing anything until the panel sits on a form,
		/// because the card arrays belong to the parent BlfForm. Exceptions are logged when the log
		/// exists and are not rethrown.
		/// </summary>
		private void _SetUserControls(bool bUpdateHeight,UserArray.eArray eArrayToCount)
		{

			// Logs an error and still marshals, so the layout runs on the UI thread regardless.
			if(this.InvokeRequired)
			{
				// Direct invoke on UI thread shouldn't happen, thread checks should catch it before.
				if (BlfForm.m_GLog != null)
					BlfForm.m_GLog.Add(TorviRen.Assembly.Blf,TorviRen.Severity.Error,TorviRen.Category.ApplicationData,this.ToString() + " _SetUserControls() bad thread.");
				_SetUserControlsDelegate d;
				d = new _SetUserControlsDelegate(_SetUserControls);
				this.Invoke(d, new object[] {bUpdateHeight,eArrayToCount} );
				return;
			}
			if(this.ParentForm == null) 
			{
				return;
			}



			try 
			{
				switch(eArrayToCount)
				{
					case UserArray.eArray.Preferred:
						// An empty preferred array hides the strip and splitter without touching
						// the controls they hold.
						if ( ((BlfForm)this.ParentForm).m_UserArray.ArrayCount(UserArray.eArray.Preferred) == 0 )
						{
							splitter1.Visible = false;
							preferredPanel.Visible = false;
						}
						else
						{
							// SuspendLayout is mandatory see "Microsoft .NET Framework 
							// Managed Code and the Container Freeze" KB306147
							preferredPanel.SuspendLayout();
							this.m_currentPreferredPanelWidth = this.preferredPanel.Width;
							UserControlsLayout(((BlfForm)this.ParentForm).m_UserArray.GetArray(UserArray.eArray.Preferred),preferredPanel,20,null,m_PreferredPanelCapacity,bUpdateHeight);
							preferredPanel.ResumeLayout();
						}
						break;

					case UserArray.eArray.Cards:
						// The cards area is laid out even when its array is empty.
						cardsPanel.SuspendLayout();
                        UserControlsLayout(((BlfForm)this.ParentForm).m_UserArray.GetArray(UserArray.eArray.Cards), cardsPanel, 20, null, m_CardsPanelCapacity, bUpdateHeight);
						cardsPanel.ResumeLayout();
						break;
				}
			}
			catch (Exception e)
			{
				if (BlfForm.m_GLog != null)
					BlfForm.m_GLog.Add(TorviRen.Assembly.Blf,TorviRen.Severity.Error,TorviRen.Category.ApplicationData,this.ToString() + "Error in SetUserControls: " + e.Message);
			}
			catch {}
			
		}


        #endregion

		#region Options
		public void SetListFilterWidth(int Width)
		{
		}
		#endregion

		/// <summary>
		/// Applies the title mode chosen in the menu to every card in the form's user array and
		/// refreshes each card's title; a parent BlfForm must be present.
		/// </summary>
		public void UpdateTitles()
		{
			UserControl.eTitleDisplayMode mode = UserControl.eTitleDisplayMode.Name;
			if (tabMenuNames.Checked)
			{
				mode = UserControl.eTitleDisplayMode.Name;
			}
			else
			{
				mode = UserControl.eTitleDisplayMode.Phone;
			}
			
			foreach(UserControl current in ((BlfForm)ParentForm).m_UserArray)
			{
				current.TitleDisplayMode = mode;
				current.UpdateTitleDisplay();
			}
				
		}

		/// <summary>
		/// Returns Phone whenever Names is unchecked.
		/// </summary>
		public UserControl.eTitleDisplayMode GetTitleMode()
		{
			UserControl.eTitleDisplayMode mode = UserControl.eTitleDisplayMode.Name;
			if (tabMenuNames.Checked)
			{
				mode = UserControl.eTitleDisplayMode.Name;
			}
			else
			{
				mode = UserControl.eTitleDisplayMode.Phone;
			}

			return mode;
		}
		#region Sorting
		/// <summary>
		/// Each sort handler sets the checks on its pair of menu items and copies the choice into
		/// the filter. It picks the comparer that combines this choice with the other pair's
		/// current choice, re-sorts only the Cards array and runs layout again; the strip keeps its
		/// order.
		/// </summary>
		private void tabMenuNames_Click(object sender, System.EventArgs e)
		{
			tabMenuPhones.Checked = false;
			tabMenuNames.Checked = true;
			if (m_Filter != null)
			{
				m_Filter.CurrentTitleMode = TitleMode.Name;
			}
			this.UpdateTitles();
			if (tabMenuAscending.Checked == true)
			{
				CurrentComparer = CompareNameAscending;
			}
			else
			{
				CurrentComparer = CompareNameDescending;
			}
			((BlfForm)this.ParentForm).m_UserArray.Sort(CurrentComparer, UserArray.eArray.Cards);
			SetUserControls();
		}

		private void tabMenuPhones_Click(object sender, System.EventArgs e)
		{
			tabMenuPhones.Checked = true;
			tabMenuNames.Checked = false;
			if (m_Filter != null)
			{
				m_Filter.CurrentTitleMode = TitleMode.Phone;
			}
			this.UpdateTitles();
			if (tabMenuAscending.Checked == true)
			{
				CurrentComparer = ComparePhoneAscending;
			}
			else
			{
				CurrentComparer = ComparePhoneDescending;
			}
			((BlfForm)this.ParentForm).m_UserArray.Sort(CurrentComparer, UserArray.eArray.Cards);
			SetUserControls();
		}

		private void tabMenuAscending_Click(object sender, System.EventArgs e)
		{
			tabMenuAscending.Checked = true;
			tabMenuDescending.Checked = false;
			if (m_Filter != null)
			{
				m_Filter.CurrentSortingMode = SortingMode.Ascending;
			}
			// Keeps the current title axis and changes only the direction.
			if (tabMenuNames.Checked == true)
			{
				CurrentComparer = CompareNameAscending;
			}
			else
			{
				CurrentComparer = ComparePhoneAscending;
			}
			((BlfForm)this.ParentForm).m_UserArray.Sort(CurrentComparer, UserArray.eArray.Cards);
			SetUserControls();
		}

		private void tabMenuDescending_Click(object sender, System.EventArgs e)
		{
			tabMenuAscending.Checked = false;
			tabMenuDescending.Checked = true;
			if (m_Filter != null)
			{
				m_Filter.CurrentSortingMode = SortingMode.Descending;
			}
			if (tabMenuNames.Checked == true)
			{
				CurrentComparer = CompareNameDescending;
			}
			else
			{
				CurrentComparer = ComparePhoneDescending;
			}
			((BlfForm)this.ParentForm).m_UserArray.Sort(CurrentComparer, UserArray.eArray.Cards);
			SetUserControls();
		}
		#endregion
	
		#region Membres de BlfGUIControl
		public string TeamManagement
		{
			get
			{
				return m_szTeamManagement;
			}
			set
			{
				m_szTeamManagement = value;
			}
		}

		public bool EditableTeams
		{
			get
			{
				return m_bEditableTeams; 
			}
			set
			{
				m_bEditableTeams = value ;
			}
		}

		public string Title
		{
			get
			{
				return m_szTitle;
			}
			set
			{
				m_szTitle = value;
			}
		}

		#endregion
	
		/// <summary>
		/// Hooked to the filter's FilterChanged event in SetFilterControl; lays out only the cards
		/// area, with bUpdateHeight false.
		/// </summary>
		private void m_Filter_SizeChanged(object sender, System.EventArgs e)
		{
			SetUserControls(false,UserArray.eArray.Cards);
		}

		#region ContextMenu
		/// <summary>
		/// Only the menu checks and CompactCards change here; no layout runs.
		/// </summary>
		private void tabMenuFullSizeCards_Click(object sender, System.EventArgs e)
		{
			CompactCards = false;
			tabMenuCompactCards.Checked = CompactCards;
			tabMenuFullSizeCards.Checked = !CompactCards;
		}

		private void tabMenuCompactCards_Click(object sender, System.EventArgs e)
		{
			CompactCards = true;
			tabMenuCompactCards.Checked = CompactCards;
			tabMenuFullSizeCards.Checked = !CompactCards;
		}

		#endregion

		#region Resizing

		/// <summary>
		/// A visibility change in either direction starts a full layout.
		/// </summary>
		private void BlfPanel_VisibleChanged(object sender, System.EventArgs e)
		{
			SetUserControls();
		}


		/// <summary>
		/// Hooked to Resize only once the control has loaded; lays out both groups without updating
		/// height and swallows any exception.
		/// </summary>
		public void BlfPanel_Resize(object sender, System.EventArgs e)
		{
			try
			{
				SetUserControls(false);
			}
			catch{}
		}

		/// <summary>
		/// Dragging the splitter lays out both groups again with height updating.
		/// </summary>
		private void splitter1_SplitterMoved(object sender, System.Windows.Forms.SplitterEventArgs e)
		{
			try
			{
				SetUserControls(true);
			}
			catch{}
		}

		private void filterControl_FilterChanged(object sender, System.EventArgs e)
		{
			try
			{
				SetUserControls();
				cardsPanel.Focus();
			}
			catch{}
		}

		#endregion

		#region Scrollbar

		/// <summary>
		/// Both scroll handlers run layout again without a height update and swallow any error.
		/// </summary>
		private void vScrollBar_ValueChanged(object sender, System.EventArgs e)
		{

			try
			{
				SetUserControls(false);
			}
			catch{}
		}

		private void CardsScrollBar_ValueChanged(object sender, System.EventArgs e)
		{
			try
			{
				SetUserControls(false);
			}
			catch{}
		}

		#endregion

		/// <summary>
		/// Forwards to BlfPanel_Resize, so it behaves like a resize of the whole control.
		/// </summary>
		private void splitter_SplitterMoved(object sender, System.Windows.Forms.SplitterEventArgs e)
		{
			try
			{
				BlfPanel_Resize(sender,EventArgs.Empty);
			}
			catch{}
		}

		/// <summary>
		/// Attaches the filter, which must be non-null, and copies its saved sort direction and
		/// title mode into the menu checks and CurrentComparer, covering all four combinations. The
		/// user array is not re-sorted here.
		/// </summary>
		public void SetFilterControl(IBlfFilter blfFilter)
		{
			m_Filter = blfFilter;
			m_Filter.FilterChanged += new EventHandler(m_Filter_SizeChanged);
			if (m_Filter.CurrentSortingMode==SortingMode.Descending)
			{
				tabMenuDescending.Checked = true;
				tabMenuAscending.Checked = false;
				if (m_Filter.CurrentTitleMode == TitleMode.Phone)
				{
					tabMenuPhones.Checked = true;
					tabMenuNames.Checked = false;
					CurrentComparer = ComparePhoneDescending;
				}
				else
				{
					tabMenuPhones.Checked = false;
					tabMenuNames.Checked = true;
					CurrentComparer = CompareNameDescending;
				}
			}
			else
			{
				tabMenuDescending.Checked = false;
				tabMenuAscending.Checked = true;
				if (m_Filter.CurrentTitleMode == TitleMode.Phone)
				{
					tabMenuPhones.Checked = true;
					tabMenuNames.Checked = false;
					CurrentComparer = ComparePhoneAscending;
				}
				else
				{
					tabMenuPhones.Checked = false;
					tabMenuNames.Checked = true;
					CurrentComparer = CompareNameAscending;
				}
			}
		}

		private void BlfPanel_Load(object sender, System.EventArgs e)
		{
			// Painting styles are set at load, and layout driven by resizing is hooked only from
			// this point.
			this.SetStyle(ControlStyles.Opaque,true);
			this.SetStyle(ControlStyles.DoubleBuffer,true);
			this.Resize += new EventHandler(BlfPanel_Resize);
		}

		/// <summary>
		/// Cards-area width seen at the last layout event; it starts at 0, so the first event with
		/// a non-zero width always sets the scroll minimum.
		/// </summary>
		private int oldCardsPanelWidth;
		/// <summary>
		/// Runs on every layout event of the cards area but acts only after a width change; the
		/// zero minimum height sets no vertical minimum.
		/// </summary>
		private void cardsPanel_Layout(object sender, LayoutEventArgs e)
		{
			if (this.oldCardsPanelWidth != cardsPanel.Width)
			{
				// Ajout de 5 ---> pour contrer un buf de l'affichage avec scrollbar
				cardsPanel.AutoScrollMinSize = new Size(cardsPanel.Width+5,0);
				this.oldCardsPanelWidth = cardsPanel.Width;
				
			}
		}
		/// <summary>
		/// Strip height from the last fit; splitter1_Move restores it as the splitter's MinSize, so
		/// the strip cannot be dragged smaller than its cards.
		/// </summary>
		private int minPanelHeight = 0;

		private void preferredPanel_Layout(object sender, LayoutEventArgs e)
		{
		}

		/// <summary>
		/// Fits the strip's height to its cards, using the lowest card bottom plus 4: cards ending
		/// at 24 and 48 give 52. With no cards it turns off scrolling and collapses the strip to 0.
		/// A non-zero height is applied only when it differs from the current one, and then it also
		/// sets the splitter's minimum and runs a full layout.
		/// </summary>
		private void splitter1_DoubleClick(object sender, System.EventArgs e)
		{
			int nBottom = 0;
			UserControl uc = null;
			// Iterate percontrol
			foreach( Control c in this.preferredPanel.Controls )
			{
				uc = null;
				if (c is UserControl) 
				{
					uc = c as UserControl;
					if (uc.Bottom + 4 > nBottom)
						nBottom = uc.Bottom + 4;
				}
			}

			if(nBottom == 0)
			{
				preferredPanel.AutoScroll = false;
				preferredPanel.Height = 0;
				SetUserControls(true);

			}
			else
			{
				if(preferredPanel.Height != nBottom)
				{
					preferredPanel.Height = nBottom;
					minPanelHeight = nBottom;
					splitter1.MinSize = minPanelHeight;
					SetUserControls(true);
				}
			}
		}

		private void splitter1_Move(object sender, System.EventArgs e)
		{
			splitter1.MinSize = minPanelHeight;
		}

        /// <summary>
        /// Counts card slots that fit in the panel's display rectangle by walking a point 148
        /// pixels across and one row height down (68 in the strip, 20 otherwise). It wraps when X
        /// plus 296 reaches the width and stops once a slot's far corner falls outside.
        /// Rectangle.Contains excludes the right and bottom edges, so a 500 by 40 area at the
        /// origin gives slots at X 0, 148 and 296, then wraps to Y 20, finds (148, 40) outside and
        /// returns 3.
        /// </summary>
        private int ComputeDisplayableControlsNb(System.Windows.Forms.Panel currentPanel)
        {
            Point pDisplayRangePoint = new Point(0, 0);
            int DisplayWidth = 296;
            int DisplayHeight;
            int nNb = 0;

            if (currentPanel == this.preferredPanel)
            {
                DisplayHeight = 68;
            }
            else
            {
                DisplayHeight = 20;
            }

            while ((currentPanel.DisplayRectangle.Contains(pDisplayRangePoint) == true) && (currentPanel.DisplayRectangle.Contains(pDisplayRangePoint.X + 148, pDisplayRangePoint.Y + DisplayHeight) == true))
            {
                if ((pDisplayRangePoint.X + DisplayWidth) < currentPanel.DisplayRectangle.Width || pDisplayRangePoint.X < 0)
                    pDisplayRangePoint.Offset(148, 0);
                else
                {
                    pDisplayRangePoint.X = 0;
                    pDisplayRangePoint.Offset(0, DisplayHeight);
                }
                nNb++;
            }
            BlfForm.m_GLog.Add(TorviRen.Assembly.Blf, TorviRen.Severity.Debug, TorviRen.Category.FunctionEntryExit, this.ToString() + " Panel " + currentPanel.Name + " can contain " + nNb + " UserControls");
            return nNb;
        }


        /// <summary>
        /// Recomputes both capacities and returns true when either one differs from its previous
        /// value.
        /// </summary>
        public bool ComputeCapacity()
        {
            bool bUpdate = false;
            int oldPreferredCapacity = m_PreferredPanelCapacity;
            int oldCardsCapacity = m_CardsPanelCapacity;

            m_PreferredPanelCapacity = ComputeDisplayableControlsNb(this.preferredPanel);
            m_CardsPanelCapacity = ComputeDisplayableControlsNb(this.cardsPanel);

            if (oldPreferredCapacity != m_PreferredPanelCapacity || oldCardsCapacity != m_CardsPanelCapacity)
                bUpdate = true;
            return bUpdate;
        }


        /// <summary>
        /// The first card added to the strip shows it together with the splitter.
        /// </summary>
        private void preferredPanel_ControlAdded(object sender, ControlEventArgs e)
        {
            if (!splitter1.Visible)
            {
                splitter1.Visible = true;
                this.preferredPanel.Visible = true;
            }
        }

        /// <summary>
        /// Removing the strip's last card hides both again; the strip's height is left unchanged.
        /// </summary>
        private void preferredPanel_ControlRemoved(object sender, ControlEventArgs e)
        {
            if (splitter1.Visible && preferredPanel.Controls.Count == 0)
            {
                splitter1.Visible = false;
                this.preferredPanel.Visible = false;
            }
        }

        /// <summary>
        /// Acts only on width changes, so when the height fit below changes the height and fires
        /// Resize again, the handler stops here instead of looping. A new width lays out the strip
        /// and then fits its height.
        /// </summary>
        private void preferredPanel_Resize(object sender, EventArgs e)
        {
            if (preferredPanel.Width != m_currentPreferredPanelWidth)
            {
                m_currentPreferredPanelWidth = preferredPanel.Width;
                SetUserControls(false, UserArray.eArray.Preferred);
                splitter1_DoubleClick(this,new EventArgs());
            }
        }
    }
}
