namespace vellaTra
{
	using System;
	using System.Drawing;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;

	using JalteVio;
	using TorviRen;

	/// <summary>
	/// The properties of one site: its name, address, kind (local or remote, reference) and PBX
	/// release, read from the site's node in central services. An operator may rename the site:
	/// once the administrator logged in, the name is written to the PBX, and PbxNameChanged tells
	/// the window.
	/// </summary>
	[ComVisible(false)]
	public class SiteProperties : System.Windows.Forms.Form
	{
		public event SitePropertiesChangedEventHandler PbxNameChanged;

		private string m_szGuid = string.Empty;
		private string m_szSiteName = string.Empty;
		private int m_iProfile;
		private bool m_bLocal;
		private bool m_bReference;

		private Label labelName;
		public TextBox txtName;
		private Label labelAddress;
		private Label labelAddressValue;
		private Label labelKind;
		private Label labelKindValue;
		private Label labelRelease;
		private Label labelReleaseValue;
		public Button btnOk;
		private Button btnCancel;

		public SiteProperties()
		{
			this.labelName = NewLabel("Name", 12);
			this.labelAddress = NewLabel("Address", 38);
			this.labelAddressValue = NewLabel(string.Empty, 38);
			this.labelKind = NewLabel("Site", 64);
			this.labelKindValue = NewLabel(string.Empty, 64);
			this.labelRelease = NewLabel("Release", 90);
			this.labelReleaseValue = NewLabel(string.Empty, 90);
			this.labelAddressValue.Left = this.labelKindValue.Left = this.labelReleaseValue.Left = 96;
			this.labelAddressValue.Width = this.labelKindValue.Width = this.labelReleaseValue.Width = 170;
			this.txtName = new TextBox();
			this.txtName.Location = new Point(96, 9);
			this.txtName.Size = new Size(170, 20);
			this.btnOk = new Button();
			this.btnOk.Location = new Point(104, 120);
			this.btnOk.Size = new Size(80, 22);
			this.btnOk.Text = "OK";
			this.btnOk.Click += new EventHandler(this.btnOk_Click);
			this.btnCancel = new Button();
			this.btnCancel.Location = new Point(188, 120);
			this.btnCancel.Size = new Size(80, 22);
			this.btnCancel.Text = cLocalizeBlf.Localizer.GetString("2000=&Cancel");
			this.btnCancel.Click += new EventHandler(this.btnCancel_Click);
			this.AcceptButton = this.btnOk;
			this.CancelButton = this.btnCancel;
			this.ClientSize = new Size(280, 152);
			this.Controls.AddRange(new Control[] { this.labelName, this.txtName, this.labelAddress, this.labelAddressValue,
				this.labelKind, this.labelKindValue, this.labelRelease, this.labelReleaseValue, this.btnOk, this.btnCancel });
			this.FormBorderStyle = FormBorderStyle.FixedToolWindow;
			this.Name = "SiteProperties";
			this.Text = cLocalizeBlf.Localizer.GetString("2250=Properties...").TrimEnd('.');
			this.Load += new EventHandler(this.SiteProperties_Load);
		}

		private static Label NewLabel(string szText, int y)
		{
			Label label = new Label();
			label.Location = new Point(12, y + 3);
			label.Size = new Size(80, 20);
			label.Text = szText;
			return label;
		}

		public string Guid
		{
			get { return m_szGuid; }
			set { m_szGuid = value; }
		}

		public string SiteName
		{
			get { return m_szSiteName; }
			set
			{
				m_szSiteName = value;
				txtName.Text = value;
			}
		}

		public string IPAddress
		{
			get { return labelAddressValue.Text; }
			set { labelAddressValue.Text = value; }
		}

		/// <summary>
		/// Only the operator profile (3) may rename the site.
		/// </summary>
		public int Profile
		{
			get { return m_iProfile; }
			set
			{
				m_iProfile = value;
				txtName.ReadOnly = value != (int)BlfForm.eProfile.Operator;
			}
		}

		/// <summary>
		/// The site's node in the network central services know, or null.
		/// </summary>
		private CSNode FindNode()
		{
			CSNetwork network;
			CSNode[] nodes;
			if (BlfForm.m_CentralServices == null || BlfForm.m_CentralServices.GetNetworkGlobalProperties(out network) != 0
				|| network == null || network.getNodes(out nodes) != 0 || nodes == null)
			{
				return null;
			}
			foreach (CSNode node in nodes)
			{
				string szGuid;
				int iAvailable;
				if (node != null && node.ReadPropertyString(CSGlobalData.GUID, out szGuid, out iAvailable) == 0 && szGuid == m_szGuid)
				{
					return node;
				}
			}
			return null;
		}

		/// <summary>
		/// The site type is a bit mask: 8 marks the local site, 2 the reference site.
		/// </summary>
		private void SiteProperties_Load(object sender, EventArgs e)
		{
			CSNode node = FindNode();
			if (node == null)
			{
				return;
			}
			int iSiteType, iAvailable;
			string szRelease;
			if (node.ReadPropertyInt(CSGlobalData.SITE_TYPE, out iSiteType, out iAvailable) == 0 && iAvailable != 0)
			{
				m_bLocal = (iSiteType & 8) != 0;
				m_bReference = (iSiteType & 2) != 0;
				labelKindValue.Text = (m_bLocal ? "Local" : "Remote") + (m_bReference ? ", reference" : string.Empty);
			}
			if (node.ReadPropertyString(CSGlobalData.OXO_RELEASE, out szRelease, out iAvailable) == 0 && iAvailable != 0)
			{
				labelReleaseValue.Text = szRelease;
			}
		}

		/// <summary>
		/// A new name is written to the PBX after the administrator logged in; the form closes
		/// once the PBX took it.
		/// </summary>
		private void btnOk_Click(object sender, EventArgs e)
		{
			string szNewName = txtName.Text.Trim();
			if (!txtName.ReadOnly && szNewName != string.Empty && szNewName != m_szSiteName)
			{
				OperatorPassword password = new OperatorPassword();
				password.AdminLogged += new EventHandler(this.PasswordForm_AdminLogged);
				password.LoginAdmin();
				return;
			}
			this.Close();
		}

		/// <summary>
		/// The local site's name is one of the PBX's global properties; another site's is
		/// written through its node. The administrator is logged out either way.
		/// </summary>
		private void PasswordForm_AdminLogged(object sender, EventArgs e)
		{
			string szNewName = txtName.Text.Trim();
			CaocCentralServices cs = BlfForm.m_CentralServices;
			int res;
			if (m_bLocal)
			{
				res = cs.GetGlobalProperties();
				if (res == 0)
					res = cs.WriteGlobalPropertyString(CSGlobalData.NAME, szNewName);
				if (res == 0)
					res = cs.CommitGlobalProperties();
			}
			else
			{
				CSNode node = FindNode();
				res = node == null ? GallaRen.RallarexError.OXO_FUNCTION_FAILED : node.WritePropertyString(CSGlobalData.NAME, szNewName);
				if (res == 0)
					res = cs.SetNode(node);
			}
			cs.LogoutAdmin();
			if (res != 0)
			{
				BlfForm.m_GLog.Add(Assembly.Blf, Severity.Warn, Category.Tracing, this.ToString() + " Unable to rename site " + m_szSiteName + ": " + res);
				new Message(cErrorMessage.GetErrorMessageFromCode(res), this.Text).ShowDialog(this);
				return;
			}
			SitePropertiesChangedEventArgs args = new SitePropertiesChangedEventArgs();
			args.OldName = m_szSiteName;
			args.NewName = szNewName;
			args.LocalSite = m_bLocal;
			args.ReferenceSite = m_bReference;
			m_szSiteName = szNewName;
			if (PbxNameChanged != null)
			{
				PbxNameChanged(this, args);
			}
			this.Close();
		}

		private void btnCancel_Click(object sender, EventArgs e)
		{
			this.Close();
		}
	}
}
