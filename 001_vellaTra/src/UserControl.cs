namespace vellaTra
{
	using System;
	using System.Drawing;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;

	using ValtaZa;
	using ValtaZa.Supervision;
	using TorviRen;

	/// <summary>
	/// The card of one supervised user: state icon, title (name or number) and preferred pin on
	/// one line; a full-size card adds the state text, the office number and the site. Its menu
	/// (right click) holds the call, consult, transfer and pickup actions, which go to the host
	/// through the form's events, and the preferred and team settings. A double click calls.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[ComSourceInterfaces(typeof(vellaTra.IUserControlEvents))]
	public class UserControl : System.Windows.Forms.UserControl, IUserControl
	{
		[ComVisible(false)]
		public enum eTitleDisplayMode
		{
			Name,
			Phone
		}

		[ComVisible(false)]
		public enum eCallDirection
		{
			None,
			Incoming,
			Outgoing
		}

		/// <summary>
		/// A compact card takes a 148 by 20 slot of the cards panel, a full-size one a 148 by 68
		/// slot of the preferred strip (BlfPanel.ComputeDisplayableControlsNb).
		/// </summary>
		private const int CardWidth = 144;
		private const int CompactHeight = 16;
		private const int FullHeight = 64;

		/// <summary>
		/// Texts of the states UserData derives, indexed by PhoneState.
		/// </summary>
		internal static readonly string[] StateTexts = {
			"Ringing", "Busy", "Forwarded", "Not available", "Nomadic", "Barred",
			"Number switched", "Picked up", "Special call", "", "Free" };

		public event ChangedViewEventHandler ChangedView;
		public event TransferEventHandler TransferEvent;
		public event ConsultationCallEventHandler ConsultationCall;
		public event StateTextChangedEventHandler StateTextChangedEvent;
		public event StateChangedEventHandler StateChangedEvent;

		private UserData m_UserData;
		private string m_szSiteGuid = string.Empty;
		private string m_szPcxSite = null;
		private ExtensionItem m_LocalExt;
		private string m_szGroup = string.Empty;
		private bool m_bFilterVisible = true;
		private bool m_bPreferred;
		private bool m_bFullView;
		private bool m_bHighlight;
		private bool m_bIsAssistant;
		private eTitleDisplayMode m_TitleDisplayMode = eTitleDisplayMode.Name;
		private string m_szOfficePhone = string.Empty;
		private string m_szHomePhone = string.Empty;
		private string m_szMobilePhone = string.Empty;
		private string m_szMail = string.Empty;
		private Point m_DragStart = Point.Empty;

		public string EdnLabel = string.Empty;
		public string Office2Label = string.Empty;
		public string HomeLabel = string.Empty;
		public string MobileLabel = string.Empty;
		public string OtherLabel = string.Empty;

		private PictureBox pictureState;
		private Label labelTitle;
		private PictureBox picturePin;
		private Label labelState;
		private Label labelPhone;
		private Label labelSite;
		private ContextMenu cardMenu;
		private MenuItem menuCall;
		private MenuItem menuConsult;
		private MenuItem menuTransfer;
		private MenuItem menuPickup;
		private MenuItem menuSeparator;
		private MenuItem menuPreferred;
		private MenuItem menuTeam;
		private ToolTip toolTip;

		public UserControl()
		{
			InitializeComponent();
			FullView = false;
		}

		private void InitializeComponent()
		{
			this.pictureState = new PictureBox();
			this.labelTitle = new Label();
			this.picturePin = new PictureBox();
			this.labelState = new Label();
			this.labelPhone = new Label();
			this.labelSite = new Label();
			this.cardMenu = new ContextMenu();
			this.menuCall = new MenuItem("Call", new EventHandler(this.menuCall_Click));
			this.menuConsult = new MenuItem("Consult", new EventHandler(this.menuConsult_Click));
			this.menuTransfer = new MenuItem("Transfer", new EventHandler(this.menuTransfer_Click));
			this.menuPickup = new MenuItem("Pickup", new EventHandler(this.menuPickup_Click));
			this.menuSeparator = new MenuItem("-");
			this.menuPreferred = new MenuItem("Preferred", new EventHandler(this.menuPreferred_Click));
			this.menuTeam = new MenuItem("Team");
			this.toolTip = new ToolTip();
			this.SuspendLayout();

			this.pictureState.Location = new Point(0, 0);
			this.pictureState.Size = new Size(16, 16);
			this.labelTitle.Location = new Point(17, 1);
			this.labelTitle.Size = new Size(CardWidth - 34, 14);
			this.labelTitle.AutoEllipsis = true;
			this.picturePin.Location = new Point(CardWidth - 16, 0);
			this.picturePin.Size = new Size(16, 16);
			this.picturePin.Click += new EventHandler(this.menuPreferred_Click);
			this.labelState.Location = new Point(17, 17);
			this.labelState.Size = new Size(CardWidth - 18, 15);
			this.labelPhone.Location = new Point(17, 32);
			this.labelPhone.Size = new Size(CardWidth - 18, 15);
			this.labelSite.Location = new Point(17, 47);
			this.labelSite.Size = new Size(CardWidth - 18, 15);
			this.labelSite.ForeColor = Color.DimGray;

			this.cardMenu.MenuItems.AddRange(new MenuItem[] {
				this.menuCall, this.menuConsult, this.menuTransfer, this.menuPickup,
				this.menuSeparator, this.menuPreferred, this.menuTeam });
			this.cardMenu.Popup += new EventHandler(this.cardMenu_Popup);

			this.BackColor = Color.White;
			this.Controls.AddRange(new Control[] { this.pictureState, this.labelTitle, this.picturePin, this.labelState, this.labelPhone, this.labelSite });
			this.ContextMenu = this.cardMenu;
			this.Name = "UserControl";
			this.Size = new Size(CardWidth, CompactHeight);
			// Clicks and drags on the labels count as on the card.
			foreach (Control ctrl in this.Controls)
			{
				ctrl.ContextMenu = this.cardMenu;
				ctrl.DoubleClick += new EventHandler(this.menuCall_Click);
				ctrl.MouseDown += new MouseEventHandler(this.Card_MouseDown);
				ctrl.MouseMove += new MouseEventHandler(this.Card_MouseMove);
			}
			this.DoubleClick += new EventHandler(this.menuCall_Click);
			this.MouseDown += new MouseEventHandler(this.Card_MouseDown);
			this.MouseMove += new MouseEventHandler(this.Card_MouseMove);
			this.ResumeLayout(false);
		}

		#region Properties

		/// <summary>
		/// The derived state of the card's device. The card follows its changes.
		/// </summary>
		[ComVisible(false)]
		public UserData UserData
		{
			get { return m_UserData; }
			set
			{
				if (m_UserData != null)
				{
					m_UserData.ChangeEvent -= new ChangeEventHandler(this.UserData_ChangeEvent);
				}
				m_UserData = value;
				if (m_UserData != null)
				{
					m_UserData.ChangeEvent += new ChangeEventHandler(this.UserData_ChangeEvent);
					m_szOfficePhone = m_UserData.Edn;
				}
				UpdateDisplay();
			}
		}

		[ComVisible(false)]
		public Device Device
		{
			get { return m_UserData == null ? null : m_UserData.Device; }
		}

		public string SiteGuid
		{
			get { return m_szSiteGuid; }
			set { m_szSiteGuid = value; }
		}

		/// <summary>
		/// The own extension of the session; the actions run from it.
		/// </summary>
		[ComVisible(false)]
		public ExtensionItem LocalExt
		{
			get { return m_LocalExt; }
			set { m_LocalExt = value; }
		}

		/// <summary>
		/// Name of the card's site: the site's name, or its address when the name is empty, as
		/// the site list shows it, until a rename sets it.
		/// </summary>
		public string PcxSite
		{
			get
			{
				if (m_szPcxSite == null && Device != null && Device.Site != null)
				{
					return Device.Site.Name == string.Empty ? Device.Site.IPAddress : Device.Site.Name;
				}
				return m_szPcxSite == null ? string.Empty : m_szPcxSite;
			}
			set
			{
				m_szPcxSite = value;
				UpdateDisplay();
			}
		}

		public string Edn
		{
			get { return m_UserData == null ? string.Empty : m_UserData.Edn; }
		}

		public string FirstName
		{
			get { return m_UserData == null || m_UserData.FirstName == null ? string.Empty : m_UserData.FirstName; }
		}

		public string LastName
		{
			get { return m_UserData == null || m_UserData.LastName == null ? string.Empty : m_UserData.LastName; }
		}

		public string OfficePhone
		{
			get { return m_szOfficePhone; }
		}

		public string HomePhone
		{
			get { return m_szHomePhone; }
		}

		public string MobilePhone
		{
			get { return m_szMobilePhone; }
		}

		public string Mail
		{
			get { return m_szMail; }
		}

		/// <summary>
		/// The card's team; empty when it is in none.
		/// </summary>
		public string Group
		{
			get { return m_szGroup; }
			set { m_szGroup = value == null ? string.Empty : value; }
		}

		public bool IsAssistant
		{
			get { return m_bIsAssistant; }
			set { m_bIsAssistant = value; }
		}

		/// <summary>
		/// Whether the current filter (or search) lets the card show.
		/// </summary>
		public bool FilterVisible
		{
			get { return m_bFilterVisible; }
			set { m_bFilterVisible = value; }
		}

		/// <summary>
		/// A preferred card is pinned and shown full-size in the preferred strip.
		/// </summary>
		public bool Preferred
		{
			get { return m_bPreferred; }
			set
			{
				m_bPreferred = value;
				FullView = value;
			}
		}

		public bool FullView
		{
			get { return m_bFullView; }
			set
			{
				m_bFullView = value;
				this.Height = value ? FullHeight : CompactHeight;
				UpdateDisplay();
			}
		}

		public bool Highlight
		{
			get { return m_bHighlight; }
			set
			{
				m_bHighlight = value;
				this.BackColor = value ? Color.LightYellow : Color.White;
			}
		}

		[ComVisible(false)]
		public eTitleDisplayMode TitleDisplayMode
		{
			get { return m_TitleDisplayMode; }
			set { m_TitleDisplayMode = value; }
		}

		/// <summary>
		/// The text of the state the card shows.
		/// </summary>
		public string CurrentPhoneSetStateText
		{
			get
			{
				if (m_UserData == null)
				{
					return string.Empty;
				}
				int state = m_UserData.PhoneState;
				string text = state >= 0 && state < StateTexts.Length ? StateTexts[state] : string.Empty;
				if (m_UserData.CallDirection != eCallDirection.None && text != string.Empty)
				{
					text += m_UserData.CallDirection == eCallDirection.Incoming ? " (incoming" : " (outgoing";
					text += m_UserData.CallOrigin == 0 ? ", external)" : (m_UserData.CallOrigin == 1 ? ", internal)" : ")");
				}
				return text;
			}
		}

		#endregion Properties

		#region Methods

		public void UpdateTitleDisplay()
		{
			if (m_TitleDisplayMode == eTitleDisplayMode.Phone)
			{
				labelTitle.Text = (Edn + " " + LastName).Trim();
			}
			else
			{
				labelTitle.Text = (LastName + " " + FirstName).Trim();
			}
			toolTip.SetToolTip(labelTitle, (FirstName + " " + LastName).Trim() + " - " + EdnLabel + ": " + Edn);
		}

		/// <summary>
		/// Takes the numbers the supervision knows of the user: the office number is the
		/// device's, and the full-size card shows it with the site.
		/// </summary>
		public void GetPartialUserProfile()
		{
			m_szOfficePhone = Edn;
			labelPhone.Text = EdnLabel + ": " + m_szOfficePhone;
		}

		/// <summary>
		/// The device's names or number changed.
		/// </summary>
		public void PropertyUserChanged()
		{
			UpdateDisplay();
		}

		public void Copy(UserControl Dest)
		{
			Dest.UserData = this.UserData;
			Dest.SiteGuid = this.SiteGuid;
			Dest.LocalExt = this.LocalExt;
			Dest.Group = this.Group;
			Dest.m_szPcxSite = this.m_szPcxSite;
			Dest.m_szHomePhone = this.m_szHomePhone;
			Dest.m_szMobilePhone = this.m_szMobilePhone;
			Dest.m_szMail = this.m_szMail;
		}

		/// <summary>
		/// Drops the handlers of the named event ("StateTextChangedEvent", "StateChangedEvent",
		/// "TransferEvent", "ConsultationCall", "ChangedView").
		/// </summary>
		public void Unsubscribe(string strEventName)
		{
			switch (strEventName)
			{
				case "StateTextChangedEvent": StateTextChangedEvent = null; break;
				case "StateChangedEvent": StateChangedEvent = null; break;
				case "TransferEvent": TransferEvent = null; break;
				case "ConsultationCall": ConsultationCall = null; break;
				case "ChangedView": ChangedView = null; break;
			}
		}

		private void UpdateDisplay()
		{
			if (m_UserData == null)
			{
				return;
			}
			UpdateTitleDisplay();
			int state = m_UserData.PhoneState;
			ImageList states = BlfForm.s_imglistState;
			pictureState.Image = states != null && state >= 0 && state < states.Images.Count ? states.Images[state] : null;
			ImageList pins = BlfForm.s_imglistPunaise;
			picturePin.Image = pins != null && pins.Images.Count > 1 ? pins.Images[m_bPreferred ? 1 : 0] : null;
			labelState.Text = CurrentPhoneSetStateText;
			labelPhone.Text = EdnLabel + ": " + m_szOfficePhone;
			labelSite.Text = PcxSite;
			toolTip.SetToolTip(pictureState, CurrentPhoneSetStateText);
		}

		private BlfForm GetBlfForm()
		{
			return FindForm() as BlfForm;
		}

		#endregion Methods

		#region Event handlers

		/// <summary>
		/// Device changes come from the supervision's threads; the card is redrawn on its own.
		/// </summary>
		private void UserData_ChangeEvent(object sender, EventArgs e)
		{
			if (this.IsHandleCreated && this.InvokeRequired)
			{
				this.BeginInvoke(new ChangeEventHandler(this.UserData_ChangeEvent), new object[] { sender, e });
				return;
			}
			UpdateDisplay();
			if (StateChangedEvent != null)
			{
				StateChangedEvent(m_UserData.PhoneState);
			}
			if (StateTextChangedEvent != null)
			{
				StateTextChangedEvent(CurrentPhoneSetStateText);
			}
		}

		/// <summary>
		/// The actions are offered as the derived capabilities allow, and only with an own
		/// extension to run them from.
		/// </summary>
		private void cardMenu_Popup(object sender, EventArgs e)
		{
			bool bLine = m_LocalExt != null && m_UserData != null;
			menuCall.Enabled = bLine && m_UserData.CallCapability;
			menuConsult.Enabled = bLine && m_UserData.CallCapability;
			menuTransfer.Enabled = bLine && m_UserData.CallCapability;
			menuPickup.Enabled = bLine && m_UserData.PickupCapability;
			menuPreferred.Checked = m_bPreferred;

			menuTeam.MenuItems.Clear();
			BlfForm form = GetBlfForm();
			menuTeam.Visible = form != null;
			if (form != null)
			{
				MenuItem none = new MenuItem("(None)", new EventHandler(this.menuTeamItem_Click));
				none.Checked = m_szGroup == string.Empty;
				menuTeam.MenuItems.Add(none);
				foreach (string team in form.GroupList())
				{
					MenuItem item = new MenuItem(team, new EventHandler(this.menuTeamItem_Click));
					item.Checked = team == m_szGroup;
					menuTeam.MenuItems.Add(item);
				}
			}
		}

		/// <summary>
		/// A call and a consultation both go to the host as MakeConsultCall; the host makes a
		/// call, or a consultation call when it holds one already.
		/// </summary>
		private void menuCall_Click(object sender, EventArgs e)
		{
			if (m_UserData != null && m_UserData.CallCapability && ConsultationCall != null)
			{
				ConsultationCall(this, Edn, FirstName, LastName);
			}
		}

		private void menuConsult_Click(object sender, EventArgs e)
		{
			if (ConsultationCall != null)
			{
				ConsultationCall(this, Edn, FirstName, LastName);
			}
		}

		/// <summary>
		/// The own line's call goes to this card's device.
		/// </summary>
		private void menuTransfer_Click(object sender, EventArgs e)
		{
			if (TransferEvent != null && m_LocalExt != null)
			{
				TransferEvent(this, Edn, m_LocalExt.Address);
			}
		}

		/// <summary>
		/// The call ringing at this card's device goes to the own line.
		/// </summary>
		private void menuPickup_Click(object sender, EventArgs e)
		{
			if (TransferEvent != null && m_LocalExt != null)
			{
				TransferEvent(this, m_LocalExt.Address, Edn);
			}
		}

		private void menuPreferred_Click(object sender, EventArgs e)
		{
			BlfForm form = GetBlfForm();
			if (form == null)
			{
				return;
			}
			Preferred = !Preferred;
			if (Preferred)
			{
				form.MoveUserToPreferred(this);
			}
			else
			{
				form.MoveUserToCards(this);
			}
			UpdateDisplay();
			if (ChangedView != null)
			{
				ChangedView(this, new ChangedViewEventArgs(true));
			}
		}

		private void menuTeamItem_Click(object sender, EventArgs e)
		{
			BlfForm form = GetBlfForm();
			MenuItem item = sender as MenuItem;
			if (form != null && item != null)
			{
				form.ChangeTeam(this, item.Index == 0 ? string.Empty : item.Text);
			}
		}

		private void Card_MouseDown(object sender, MouseEventArgs e)
		{
			m_DragStart = e.Button == MouseButtons.Left ? Control.MousePosition : Point.Empty;
		}

		/// <summary>
		/// Dragging a card onto a team of the Groups list puts it in that team.
		/// </summary>
		private void Card_MouseMove(object sender, MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left && m_DragStart != Point.Empty)
			{
				Point pt = Control.MousePosition;
				if (Math.Abs(pt.X - m_DragStart.X) > SystemInformation.DragSize.Width || Math.Abs(pt.Y - m_DragStart.Y) > SystemInformation.DragSize.Height)
				{
					m_DragStart = Point.Empty;
					DoDragDrop(this, DragDropEffects.Move);
				}
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			ControlPaint.DrawBorder(e.Graphics, this.ClientRectangle, m_bPreferred ? Color.SteelBlue : Color.Silver, ButtonBorderStyle.Solid);
		}

		protected override void Dispose(bool disposing)
		{
			// The card lets go of its device, whose events go on after the window closed.
			if (m_UserData != null)
			{
				m_UserData.ChangeEvent -= new ChangeEventHandler(this.UserData_ChangeEvent);
				m_UserData.Device = null;
			}
			base.Dispose(disposing);
		}

		#endregion Event handlers
	}
}
