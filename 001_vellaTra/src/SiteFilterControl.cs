/*
 * Provides a site list control whose context menu opens site properties, adds or removes a site,
 * and updates the multi-site network configuration. The popup handler enables items from the
 * current selection, whether that site is remote, and whether the parent BlfForm's profile is
 * Administrator. Removal and update first ask for an admin login through OperatorPassword, and
 * only when it raises AdminLogged does a new thread call central services and then log the admin
 * out. The selected text is resolved to a Site from the parent form's session PbxList, and the
 * properties form is kept on the parent so one instance is reused.
 */
namespace vellaTra
{
	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Runtime.InteropServices;
	using System.Threading;
	using System.Windows.Forms;
	using TorviRen;
	using JalteVio;
	using ValtaZa;
	using ValtaZa.Supervision;
	using static vellaTra.cLocalizeBlf;

	/// <summary>
	/// Summary description for SiteFilterControl.
	/// </summary>
	[ComVisible(false)]
	public class SiteFilterControl : FilterControl
	{
		private ContextMenu contextSiteMenu;
		private MenuItem menuSiteProperties;
		/// <summary>
		/// Separator between Properties and the add, remove and update items.
		/// </summary>
		private MenuItem menuItem7;
		private MenuItem menuAddSite;
		private MenuItem menuRemoveSite;
		private MenuItem menuUpdate;

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private IContainer components;

		/// <summary>
		/// The open add-site form, or null when none is open; it is reset to null by
		/// m_AddSite_Closed, so the next click creates a fresh form.
		/// </summary>
		private AddSiteForm m_AddSite;

		private void InitializeComponent()
		{
			this.contextSiteMenu = new System.Windows.Forms.ContextMenu();
			this.menuSiteProperties = new System.Windows.Forms.MenuItem();
			this.menuItem7 = new System.Windows.Forms.MenuItem();
			this.menuAddSite = new System.Windows.Forms.MenuItem();
			this.menuRemoveSite = new System.Windows.Forms.MenuItem();
			this.menuUpdate = new System.Windows.Forms.MenuItem();
			// 
			// contextSiteMenu
			// 
			this.contextSiteMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																							this.menuSiteProperties,
																							this.menuItem7,
																							this.menuAddSite,
																							this.menuRemoveSite,
																							this.menuUpdate});
			this.contextSiteMenu.Popup += new System.EventHandler(this.contextSiteMenu_Popup);
			// 
			// menuSiteProperties
			// 
			this.menuSiteProperties.Index = 0;
			this.menuSiteProperties.Text = "2250=Properties...";
			this.menuSiteProperties.Click += new System.EventHandler(this.menuSiteProperties_Click);
			// 
			// menuItem7
			// 
			this.menuItem7.Index = 1;
			this.menuItem7.Text = "-";
			// 
			// menuAddSite
			// 
			this.menuAddSite.Index = 2;
			this.menuAddSite.Text = "2251=Add Site...";
			this.menuAddSite.Click += new System.EventHandler(this.menuAddSite_Click);
			// 
			// menuRemoveSite
			// 
			this.menuRemoveSite.Index = 3;
			this.menuRemoveSite.Text = "2252=Remove Site";
			this.menuRemoveSite.Click += new System.EventHandler(this.menuRemoveSite_Click);
			// 
			// menuUpdate
			// 
			this.menuUpdate.Index = 4;
			this.menuUpdate.Text = "1050=Update";
			this.menuUpdate.Click += new System.EventHandler(this.menuUpdate_Click);
			// 
			// SiteFilterControl
			// 
			this.Name = "SiteFilterControl";
			this.ContextMenu = this.contextSiteMenu;
			this.Size = new System.Drawing.Size(40, 388);
		}

		/// <summary>
		/// Localization has to run after InitializeComponent, because the menu items it walks are
		/// created there.
		/// </summary>
		public SiteFilterControl()
		{
			//
			// Required for Windows.Forms Class Composition Designer support
			//

			this.InitializeComponent();

			// localization
			Localizer.LocalizeMenu(this.contextSiteMenu);
			OwnerDrawnMode = true;
		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}

			base.Dispose(disposing);
		}

		/// <summary>
		/// Properties is enabled for any non-empty selection, while Remove needs the selection to
		/// resolve to a Site whose Location is Remote. For any profile other than Administrator,
		/// Remove, Add and Update are then disabled whatever the selection, and Properties keeps
		/// its selection-based state.
		/// </summary>
		private void contextSiteMenu_Popup(object sender, System.EventArgs e)
		{
			if (this.SelectedItem != String.Empty)
			{
				Site site = GetCurrentSite();
				menuRemoveSite.Enabled = false;
				if ((site != null) && (site.Location == SiteLocation.Remote))
				{
					menuRemoveSite.Enabled = true;
				}
				menuSiteProperties.Enabled = true;
			}
			else
			{
				menuSiteProperties.Enabled = false;
				menuRemoveSite.Enabled = false;
			}
			if (((BlfForm)ParentForm).Profile != (int)TorviRen.AccessLevel.Administrator)
			{
				menuRemoveSite.Enabled = false;
				menuAddSite.Enabled = false;
				menuUpdate.Enabled = false;
			}
		}

		/// <summary>
		/// Resolves the selection in two steps: it takes the SiteGuid of the first m_UserArray
		/// entry whose PcxSite equals the selected text, then looks up the Site with that GUID in
		/// PbxList. If either step finds nothing, valid stays false and only a warning is logged.
		/// </summary>
		private void menuSiteProperties_Click(object sender, System.EventArgs e)
		{
			string guid = string.Empty;
			bool valid = false;
			Site pbxElement = null;

			foreach (UserControl control in (ParentForm as BlfForm).m_UserArray)
			{
				if (control.PcxSite == this.SelectedItem)
				{
					guid = control.SiteGuid;
					break;
				}
			}
			if (guid != string.Empty)
			{
				foreach (Site item in (ParentForm as BlfForm).Session.Supervision.PbxList)
				{

					if (item.GUID == guid)
					{
						valid = true;
						pbxElement = item;
						break;
					}
				}
			}
			if (valid)
			{
				// The properties form lives on the parent BlfForm, so it is shared by anything
				// using that field. A new form is built when the field is null or the old form is
				// disposed, and otherwise the existing one is brought to front. The two build
				// branches are identical, so a change to one must be copied to the other.
				if ((ParentForm as BlfForm).m_SiteProps == null)
				{
					// Display
					BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
						this.ToString() + " opening SiteProperties form");
					(ParentForm as BlfForm).m_SiteProps = new SiteProperties();
					(ParentForm as BlfForm).m_SiteProps.Guid = pbxElement.GUID;
					(ParentForm as BlfForm).m_SiteProps.SiteName = pbxElement.Name;
					(ParentForm as BlfForm).m_SiteProps.IPAddress = pbxElement.IPAddress;
					if (ParentForm != null)
					{
						(ParentForm as BlfForm).m_SiteProps.Profile = (ParentForm as BlfForm).Profile;
					}
					else
					{
						(ParentForm as BlfForm).m_SiteProps.Profile = (int)AccessLevel.User;
					}

					(ParentForm as BlfForm).m_SiteProps.PbxNameChanged += new SitePropertiesChangedEventHandler(SiteProps_PbxChanged);
					(ParentForm as BlfForm).m_SiteProps.Show();
				}
				else
				{
					if ((ParentForm as BlfForm).m_SiteProps.IsDisposed)
					{
						// Display
						BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
							this.ToString() + " opening SiteProperties form");
						(ParentForm as BlfForm).m_SiteProps = new SiteProperties();
						(ParentForm as BlfForm).m_SiteProps.Guid = pbxElement.GUID;
						(ParentForm as BlfForm).m_SiteProps.SiteName = pbxElement.Name;
						(ParentForm as BlfForm).m_SiteProps.IPAddress = pbxElement.IPAddress;
						if (ParentForm != null)
						{
							(ParentForm as BlfForm).m_SiteProps.Profile = (ParentForm as BlfForm).Profile;
						}
						else
						{
							(ParentForm as BlfForm).m_SiteProps.Profile = (int)AccessLevel.User;
						}

						(ParentForm as BlfForm).m_SiteProps.PbxNameChanged += new SitePropertiesChangedEventHandler(SiteProps_PbxChanged);

						(ParentForm as BlfForm).m_SiteProps.Show();
					}
					else
					{
						BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
							this.ToString() + " Site Properties form already displayed");
						(ParentForm as BlfForm).m_SiteProps.BringToFront();
					}
				}
			}
			else
			{
				BlfForm.m_GLog.Add(Assembly.Blf, Severity.Warn, Category.Tracing,
					this.ToString() + " Site does not exist in PbxEnum list: " + this.SelectedItem);
			}
			return;
		}

		/// <summary>
		/// Keeps at most one AddSiteForm open through m_AddSite; a second click only brings it to
		/// front.
		/// </summary>
		private void menuAddSite_Click(object sender, System.EventArgs e)
		{
			if (m_AddSite == null)
			{
				m_AddSite = new AddSiteForm();
				m_AddSite.Closed += new System.EventHandler(this.m_AddSite_Closed);
				m_AddSite.Show();
			}
			else
			{
				m_AddSite.BringToFront();
			}
		}

		/// <summary>
		/// Only checks here that the selection resolves to a site. The removal itself runs later in
		/// RemoveNodeThreadProc, which resolves the selection again at that time.
		/// </summary>
		private void menuRemoveSite_Click(object sender, System.EventArgs e)
		{
			Site pbxElement = null;

			BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
				this.ToString() + " Removing site: " + this.SelectedItem);
			pbxElement = GetCurrentSite();

			if (pbxElement != null)
			{
				// A new password form and handler are created on each click, and nothing is
				// removed unless AdminLogged is raised.
				OperatorPassword password = new OperatorPassword();
				password.AdminLogged += new System.EventHandler(this.PasswordForm_AdminLogged);
				password.LoginAdmin();
			}
			else
			{
				BlfForm.m_GLog.Add(Assembly.Blf, Severity.Warn, Category.Tracing,
					this.ToString() + " Site does not exist in PbxEnum list: " + this.SelectedItem);
			}
		}

		private void menuUpdate_Click(object sender, System.EventArgs e)
		{
			BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
				this.ToString() + " Updating multi-site configuration");
			OperatorPassword password = new OperatorPassword();
			password.AdminLogged += new System.EventHandler(this.AdminLogged_Update);
			password.LoginAdmin();
		}

		private void m_AddSite_Closed(object sender, System.EventArgs e)
		{
			m_AddSite = null;
		}

		private void PasswordForm_AdminLogged(object sender, System.EventArgs e)
		{
			// The removal runs on a new thread, so this handler returns without waiting for the
			// central-services call.
			Thread removeSiteThread = new Thread(new ThreadStart(this.RemoveNodeThreadProc));
			removeSiteThread.Start();
		}

		internal void SiteProps_PbxChanged(object sender, SitePropertiesChangedEventArgs e)
		{
			(ParentForm as BlfForm).UpdateSiteName(e);
		}

		private void AdminLogged_Update(object sender, System.EventArgs e)
		{
			Thread updateNetworkProc = new Thread(new ThreadStart(this.UpdateNetworkThreadProc));
			updateNetworkProc.Start();
		}
		/// <summary>
		/// Reads the global network properties and commits them only if the read returns 0, so res
		/// holds the first nonzero code. For example, if the read succeeds and the commit returns
		/// an error code, the dialog shows the message for the commit's code. The admin is logged
		/// out on both paths before the result dialog is shown.
		/// </summary>
		private void UpdateNetworkThreadProc()
		{
			BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
				this.ToString() + " Reading Network Properties");

			CSNetwork sNetwork;
			int res = BlfForm.m_CentralServices.GetNetworkGlobalProperties(out sNetwork);

			if (res == 0)
			{
				BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
					this.ToString() + " Updating Network Properties");
				res = BlfForm.m_CentralServices.CommitNetworkGlobalProperties();
			}

			// Logoff from CSP
			BlfForm.m_CentralServices.LogoutAdmin();

			if (res != 0)
			{
				Message mse = new Message(
					cErrorMessage.GetErrorMessageFromCode(res),
					Localizer.GetString("1050=Update"));
				mse.ShowDialog();
				BlfForm.m_GLog.Add(Assembly.Blf, Severity.Warn, Category.Tracing,
					this.ToString() + " Error while updating network");
			}
			else
			{
				Message msn = new Message(
					Localizer.GetString("2372=Operation completed successfully."),
					Localizer.GetString("1050=Update"));
				msn.InfoIcon = null;
				msn.ShowDialog();
				BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
					this.ToString() + " Network update Successfull " );
			}
		}

		/// <summary>
		/// Disconnects the site before asking central services to delete its node by GUID. A
		/// nonzero result shows an error titled with the selected text, and LogoutAdmin is called
		/// only when a site was found.
		/// </summary>
		private void RemoveNodeThreadProc()
		{
			Site pbxElement = null;
			pbxElement = GetCurrentSite();

			if (pbxElement != null)
			{
				BlfForm.m_GLog.Add(Assembly.Blf, Severity.Info, Category.Tracing,
					this.ToString() + " Remove site " + pbxElement.GUID);
				pbxElement.Disconnect();
				int res = BlfForm.m_CentralServices.DeleteNode(pbxElement.GUID);

				if (res != 0)
				{
					Message md = new Message(
						cErrorMessage.GetErrorMessageFromCode(res),
						Localizer.GetString("2253=Unable to remove site:") + " " + this.SelectedItem);
					md.ShowDialog();
					BlfForm.m_GLog.Add(Assembly.Blf, Severity.Warn, Category.Tracing,
						this.ToString() + " Unable to remove site: " + this.SelectedItem);
				}
				BlfForm.m_CentralServices.LogoutAdmin();
			}
		}

		/// <summary>
		/// Returns the first site in list order whose non-empty Name or non-empty IPAddress equals
		/// the selected text, or null for an empty selection or no match. Name is checked before IP
		/// only within each site: if site A's IP equals the text and a later site B's name also
		/// equals it, A is returned. Both branches break, so valid is still false whenever the IP
		/// test is reached.
		/// </summary>
		private Site GetCurrentSite()
		{
			Site pbxElement = null;
			if (this.SelectedItem != string.Empty)
			{
				bool valid = false;
				foreach (Site pbx in ((BlfForm)ParentForm).Session.Supervision.PbxList)
				{
					if ((pbx.Name.Length != 0) && (pbx.Name == this.SelectedItem))
					{
						pbxElement = pbx;
						valid = true;
						break;
					}
					else if ((!valid) && (pbx.IPAddress.Length != 0) && (pbx.IPAddress == this.SelectedItem))
					{
						pbxElement = pbx;
						break;
					}
				}
			}
			return pbxElement;
		}
	}
}
