/*
 * Collects one or more site names or addresses, optionally filled from network discovery, and adds
 * them to the central services with a chosen port and http/https mode. The constructor starts the
 * form compact with the detection list hidden, then seeds the port controls from the central
 * services' current connection parameters. Pressing Add only asks for an administrator login. The
 * AdminLogged event captures the port and mode and starts a worker thread that adds each entry in
 * turn, with every control access sent back through Invoke. The worker logs the admin out after
 * its loop, and the form closes only if every add returned zero.
 */
using System;
using TorviRen;

namespace vellaTra
{
	[System.Runtime.InteropServices.ComVisible(false)]
	public class AddSiteForm : System.Windows.Forms.Form
	{
		public System.Windows.Forms.Label Label3;
		public System.Windows.Forms.TextBox txtIPLANAdd;
		public System.Windows.Forms.Button btnVoIpDetect;
		public System.Windows.Forms.Button btnCancel;
		public System.Windows.Forms.Button btnOk;
		public System.Windows.Forms.ListBox ListPBX;
		public System.Windows.Forms.Label labelList;
		private System.Windows.Forms.ToolTip toolTip;
		private System.Windows.Forms.HelpProvider helpProvider1;
		private System.Windows.Forms.CheckBox HttpscheckBox;
		private System.Windows.Forms.Label Portlabel;
		private System.Windows.Forms.ComboBox PortCombo;
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// Port and https flag are captured on the UI thread when the admin logs in, and the worker
		/// thread reads them from here instead of from the controls.
		/// </summary>
		private int m_iPort = 0;
		private bool m_bHttps = false;

		/// <summary>
		/// The buttons are anchored to the bottom, so they follow the height change, while the list
		/// at y 164 lies outside the small height and is only reachable at the big one.
		/// </summary>
		private const int s_SmallHeight = 163;
		private const int s_BigHeight = 300;

		/// <summary>
		/// Default https port for UCServices Server
		/// </summary>
		private const string DEFAULT_CS_HTTPS_PORT = "443";
		/// <summary>
		/// Offered as the second https choice in the port combo.
		/// </summary>
		private const string DEFAULT_CS_HTTPS_PORT_ALTERNATE = "30443";

		/// <summary>
		/// Default http port for UCServices Server
		/// </summary>
		private const string DEFAULT_CS_HTTP_PORT = "80";

		public AddSiteForm()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			this.ListPBX.Visible = false ;
			this.labelList.Visible = false ;
			this.Height = s_SmallHeight ;

			// Localization code
			System.Windows.Forms.Form myForm = this;
			// Replaces each "number=text" caption with its resource string, so it has to run after
			// InitializeComponent has set the captions.
			cLocalizeBlf.Localizer.LocalizeForm( myForm );

			// Associate the context help file to this form
			this.helpProvider1.HelpNamespace = BlfForm.GetHelpFile() ;

			// Init connection parameters
			InitConnectionParameters();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region "Designer"
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.Label3 = new System.Windows.Forms.Label();
			this.txtIPLANAdd = new System.Windows.Forms.TextBox();
			this.ListPBX = new System.Windows.Forms.ListBox();
			this.btnVoIpDetect = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.btnOk = new System.Windows.Forms.Button();
			this.labelList = new System.Windows.Forms.Label();
			this.toolTip = new System.Windows.Forms.ToolTip(this.components);
			this.helpProvider1 = new System.Windows.Forms.HelpProvider();
			this.HttpscheckBox = new System.Windows.Forms.CheckBox();
			this.Portlabel = new System.Windows.Forms.Label();
			this.PortCombo = new System.Windows.Forms.ComboBox();
			this.SuspendLayout();
			// 
			// Label3
			// 
			this.Label3.BackColor = System.Drawing.SystemColors.Control;
			this.Label3.Cursor = System.Windows.Forms.Cursors.Default;
			this.Label3.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.Label3.ForeColor = System.Drawing.SystemColors.ControlText;
			this.Label3.Location = new System.Drawing.Point(13, 8);
			this.Label3.Name = "Label3";
			this.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.Label3.Size = new System.Drawing.Size(247, 45);
			this.Label3.TabIndex = 19;
			this.Label3.Text = "2004=Please enter the site name(s) or IP address(es) to add:";
			this.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtIPLANAdd
			// 
			this.txtIPLANAdd.AcceptsReturn = true;
			this.txtIPLANAdd.AutoSize = false;
			this.txtIPLANAdd.BackColor = System.Drawing.SystemColors.Window;
			this.txtIPLANAdd.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.txtIPLANAdd.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtIPLANAdd.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtIPLANAdd.Location = new System.Drawing.Point(13, 60);
			this.txtIPLANAdd.MaxLength = 0;
			this.txtIPLANAdd.Name = "txtIPLANAdd";
			this.txtIPLANAdd.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtIPLANAdd.Size = new System.Drawing.Size(249, 19);
			this.txtIPLANAdd.TabIndex = 20;
			this.txtIPLANAdd.Text = "";
			// 
			// ListPBX
			// 
			this.ListPBX.HorizontalScrollbar = true;
			this.ListPBX.Location = new System.Drawing.Point(15, 164);
			this.ListPBX.Name = "ListPBX";
			this.ListPBX.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended;
			this.ListPBX.Size = new System.Drawing.Size(246, 82);
			this.ListPBX.TabIndex = 70;
			this.ListPBX.SelectedIndexChanged += new System.EventHandler(this.ListPBX_SelectedIndexChanged);
			// 
			// btnVoIpDetect
			// 
			this.btnVoIpDetect.Anchor = (System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left);
			this.btnVoIpDetect.BackColor = System.Drawing.SystemColors.Control;
			this.btnVoIpDetect.Cursor = System.Windows.Forms.Cursors.Default;
			this.btnVoIpDetect.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.btnVoIpDetect.ForeColor = System.Drawing.SystemColors.ControlText;
			this.btnVoIpDetect.Location = new System.Drawing.Point(15, 251);
			this.btnVoIpDetect.Name = "btnVoIpDetect";
			this.btnVoIpDetect.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.btnVoIpDetect.Size = new System.Drawing.Size(80, 22);
			this.btnVoIpDetect.TabIndex = 71;
			this.btnVoIpDetect.Text = "2001=&Detect";
			this.btnVoIpDetect.Click += new System.EventHandler(this.btnVoIpDetect_Click);
			// 
			// btnCancel
			// 
			this.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left);
			this.btnCancel.BackColor = System.Drawing.SystemColors.Control;
			this.btnCancel.Cursor = System.Windows.Forms.Cursors.Default;
			this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.btnCancel.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText;
			this.btnCancel.Location = new System.Drawing.Point(98, 251);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.btnCancel.Size = new System.Drawing.Size(80, 22);
			this.btnCancel.TabIndex = 72;
			this.btnCancel.Text = "2000=&Cancel";
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// btnOk
			// 
			this.btnOk.Anchor = (System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left);
			this.btnOk.BackColor = System.Drawing.SystemColors.Control;
			this.btnOk.Cursor = System.Windows.Forms.Cursors.Default;
			this.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.btnOk.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.btnOk.ForeColor = System.Drawing.SystemColors.ControlText;
			this.btnOk.Location = new System.Drawing.Point(181, 251);
			this.btnOk.Name = "btnOk";
			this.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.btnOk.Size = new System.Drawing.Size(80, 22);
			this.btnOk.TabIndex = 73;
			this.btnOk.Text = "2002=&Add";
			this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
			// 
			// labelList
			// 
			this.labelList.BackColor = System.Drawing.SystemColors.Control;
			this.labelList.Cursor = System.Windows.Forms.Cursors.Default;
			this.labelList.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.labelList.ForeColor = System.Drawing.SystemColors.ControlText;
			this.labelList.Location = new System.Drawing.Point(15, 139);
			this.labelList.Name = "labelList";
			this.labelList.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.labelList.Size = new System.Drawing.Size(247, 18);
			this.labelList.TabIndex = 74;
			this.labelList.Text = "2003=List of detected sites:";
			// 
			// HttpscheckBox
			// 
			this.HttpscheckBox.Location = new System.Drawing.Point(13, 87);
			this.HttpscheckBox.Name = "HttpscheckBox";
			this.HttpscheckBox.Size = new System.Drawing.Size(78, 23);
			this.HttpscheckBox.TabIndex = 76;
			this.HttpscheckBox.Text = "9999=https";
			this.HttpscheckBox.CheckedChanged += new System.EventHandler(this.ConnectionModeCheckBox_CheckedChanged);
			// 
			// Portlabel
			// 
			this.Portlabel.Location = new System.Drawing.Point(97, 87);
			this.Portlabel.Name = "Portlabel";
			this.Portlabel.Size = new System.Drawing.Size(87, 23);
			this.Portlabel.TabIndex = 77;
			this.Portlabel.Text = "2007=Port";
			this.Portlabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// PortCombo
			// 
			this.PortCombo.Location = new System.Drawing.Point(188, 88);
			this.PortCombo.Name = "PortCombo";
			this.PortCombo.Size = new System.Drawing.Size(74, 21);
			this.PortCombo.TabIndex = 79;
			this.PortCombo.TextChanged += new System.EventHandler(this.PortNumberCombo_TextChanged);
			// 
			// AddSiteForm
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(280, 277);
			this.Controls.Add(this.PortCombo);
			this.Controls.Add(this.labelList);
			this.Controls.Add(this.btnOk);
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.btnVoIpDetect);
			this.Controls.Add(this.ListPBX);
			this.Controls.Add(this.txtIPLANAdd);
			this.Controls.Add(this.Label3);
			this.Controls.Add(this.Portlabel);
			this.Controls.Add(this.HttpscheckBox);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
			this.helpProvider1.SetHelpKeyword(this, "sites_supervision_tab.htm");
			this.helpProvider1.SetHelpNavigator(this, System.Windows.Forms.HelpNavigator.Topic);
			this.Name = "AddSiteForm";
			this.helpProvider1.SetShowHelp(this, true);
			this.Text = "2005=Add Site";
			this.ResumeLayout(false);

		}
		#endregion "Designer"

		#region "Actions"
		private void btnOk_Click(object sender, System.EventArgs e)
		{
			// Does nothing if central services are absent or the box is empty; the add itself
			// waits for the AdminLogged event.
			if ((BlfForm.m_CentralServices != null) && ( this.txtIPLANAdd.Text != string.Empty ))
			{
				// CS - New Addnode signarute requires administrator privilege
				OperatorPassword myAdminForm =  new OperatorPassword();
				myAdminForm.AdminLogged += new System.EventHandler(PasswordForm_AdminLogged) ;
				myAdminForm.LoginAdmin() ;
			}
		}

		private void btnCancel_Click(object sender, System.EventArgs e)
		{
			this.Close() ;
		}

		private void btnVoIpDetect_Click(object sender, System.EventArgs e)
		{
			// The form expands only on the first click; later clicks just run detection again.
			if ( this.Height == s_SmallHeight)
			{
				this.Height = s_BigHeight ;
				this.ListPBX.Visible = true ;
				this.labelList.Visible = true ;
			}

			try
			{
				detecsrvlib.FindSrv m_Detect = new detecsrvlib.FindSrvClass()	;
				this.Cursor = System.Windows.Forms.Cursors.WaitCursor		;
				int nResult = 0 ;
				// Each failure step (initialize, discover) is logged and leaves the list
				// untouched.
				if (m_Detect.Initialize() == 0)
				{
					nResult = m_Detect.DiscoverSrvAddress(2)	;
					if ( nResult ==0 )
					{
						int nNumDetect = m_Detect.Discover_Count	;
						if (nNumDetect > 0)
						{
							BlfForm.m_GLog.Add(Assembly.vellaTra,Severity.Information,Category.Application,this.ToString() + " Detected " + nNumDetect + " site(s)")	;
							ListPBX.Items.Clear()					;
							string myVal ;
							// The first address comes from the First property and the rest from
							// Next, count minus one times; a count of 3 gives one First read and
							// two Next reads.
							myVal = m_Detect.Discover_FirstSrvAddress			;
							ListPBX.Items.Add(myVal) ;

							if ( nNumDetect > 1 )
							{
								for ( int i = 2 ; i <= nNumDetect ; i++ )
								{
									myVal = m_Detect.Discover_NextSrvAddress ;
									ListPBX.Items.Add(myVal) ;
								}

							}
						}
						else
						{
							BlfForm.m_GLog.Add(Assembly.vellaTra,Severity.Information,Category.Application,this.ToString() + " No site detected");
						}
					}
					else
					{
						BlfForm.m_GLog.Add(Assembly.vellaTra,Severity.Error,Category.Application,this.ToString() + " Error during detection");
					}
				}
				else
				{
					BlfForm.m_GLog.Add(Assembly.vellaTra,Severity.Error,Category.Application,this.ToString() + " Unable to initialize DETECSRVLib")	;
				}
				this.Cursor = System.Windows.Forms.Cursors.Default		;
			}
			catch(Exception e1)
			{
				// Restores the cursor here too, since an exception skips the reset in the try
				// block.
				this.Cursor = System.Windows.Forms.Cursors.Default		;
				BlfForm.m_GLog.Add(Assembly.vellaTra,Severity.Error,Category.Exception,this.ToString() + " " + e1.Message)	;
			}
		}

		private void ListPBX_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Rebuilds the text from the selection with a ";" after each entry, so selecting a and
			// b gives "a;b;"; the trailing empty piece is dropped later by the split.
			this.txtIPLANAdd.Clear() ;

			foreach(int i in this.ListPBX.SelectedIndices)
			{
				this.txtIPLANAdd.Text += this.ListPBX.Items[i].ToString() + ";" ;
				toolTip.SetToolTip( this.txtIPLANAdd  , this.txtIPLANAdd.Text  ) ;
			}
		}

		/// <summary>
		/// Handles admin login event
		/// Launches add site process
		/// </summary>
		/// <param name="sender">Sender</param>
		/// <param name="e">Event</param>
		private void PasswordForm_AdminLogged(object sender, System.EventArgs e)
		{
			m_iPort = Convert.ToInt32( this.PortCombo.Text );
			m_bHttps = HttpscheckBox.Checked;

			// Adding runs off the UI thread so the dialog stays responsive while the central
			// services handle each node.
			System.Threading.Thread oThread = new System.Threading.Thread(new System.Threading.ThreadStart(AddNodeThreadProc));
			oThread.Start();
		}
		#endregion

		#region "Connection parameters"
		/// <summary>
		/// Handles connection mode (http/https) change
		/// </summary>
		/// <param name="sender">Caller</param>
		/// <param name="e">Event args</param>
		private void ConnectionModeCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			if ( this.HttpscheckBox.Checked )
			{
				this.PortCombo.Items.Clear();
				this.PortCombo.Items.Add( DEFAULT_CS_HTTPS_PORT );
				this.PortCombo.Items.Add( DEFAULT_CS_HTTPS_PORT_ALTERNATE );
			}
			else
			{
				this.PortCombo.Items.Clear();
				this.PortCombo.Items.Add( DEFAULT_CS_HTTP_PORT );
			}

			// A port of "0", "80" or "443" is replaced by the new mode's first default, so
			// switching to https with "80" selects "443"; any other port is kept.
			if ( ( this.PortCombo.Text == "0" ) ||
				( this.PortCombo.Text == DEFAULT_CS_HTTP_PORT ) ||
				( this.PortCombo.Text == DEFAULT_CS_HTTPS_PORT ) )
			{
				this.PortCombo.SelectedIndex = 0;
			}
			else
			{
				this.PortCombo.SelectAll();
				this.PortCombo.SelectedText = this.PortCombo.Text;
			}
		}

		/// <summary>
		/// Handles port number change
		/// </summary>
		/// <param name="sender">Caller</param>
		/// <param name="e">Event args</param>
		private void PortNumberCombo_TextChanged(object sender, System.EventArgs e)
		{
			try
			{
				// If the text's integer form differs from the text, the text is rewritten, which
				// raises TextChanged once more but then matches; any exception selects the first
				// default port.
				int iPort = General.GetIntFromString ( this.PortCombo.Text );
				if ( iPort.ToString() != this.PortCombo.Text )
				{
					this.PortCombo.Text = iPort.ToString();
				}
			}
			catch
			{
				this.PortCombo.SelectedIndex = 0;
			}
		}

		/// <summary>
		/// Gets connection parameters from central services
		/// </summary>
		private void InitConnectionParameters()
		{
			string sHostName = default( string );
			int port = default( int );
			bool isHttps = default( bool );
			int useWindowsAuthentication = default( int );
			// Only the https flag and port are used; the host name and authentication value are
			// discarded.
			BlfForm.m_CentralServices.GetConnectionParameters2( out sHostName,
				out port, 
				out isHttps, 
				out useWindowsAuthentication );

			this.HttpscheckBox.Checked = isHttps;
			this.PortCombo.Text = Convert.ToString( port );
			// Called directly because setting Checked raises CheckedChanged only on a change, so
			// when isHttps is false the combo items would otherwise never be filled.
			this.ConnectionModeCheckBox_CheckedChanged( this, System.EventArgs.Empty );
		}

		/// <summary>
		/// Thread procedure that adds node
		/// </summary>
		private void AddNodeThreadProc()
		{
			int iResultAddNode = 0;
			string [] Node = null ;
			string delimStr = " ;" ;
			// Entries may be separated by spaces or semicolons.
			char [] delimiter = delimStr.ToCharArray() ;
			string sNodes = string.Empty;
			// Invoke blocks until the delegate finishes, so sNodes holds the text before it is
			// split.
			this.Invoke( (System.Windows.Forms.MethodInvoker)delegate
			{
				sNodes = this.txtIPLANAdd.Text;
				this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
				this.btnVoIpDetect.Enabled = false;
				this.btnCancel.Enabled = false;
				this.btnOk.Enabled = false;
			} );
			Node = sNodes.Split( delimiter, StringSplitOptions.RemoveEmptyEntries );
			foreach (string IPAddr in Node)
			{
				BlfForm.m_GLog.Add(Assembly.vellaTra,Severity.Information,Category.Application,this.ToString() + " Adding site " +  IPAddr);

				iResultAddNode =  BlfForm.m_CentralServices.AddNode( IPAddr , m_iPort , m_bHttps );
				// The first failure shows an error and stops the loop; later entries are not tried
				// and the nonzero result keeps the form open.
				if ( iResultAddNode != 0 )
				{
					this.Invoke( (System.Windows.Forms.MethodInvoker)delegate
					{
						Message msgObj = new Message(cErrorMessage.GetErrorMessageFromCode( iResultAddNode ) ,cLocalizeBlf.Localizer.GetString("2006=Unable to add site:") + " " + IPAddr ) ;
						msgObj.ShowDialog();
					} );
					BlfForm.m_GLog.Add(Assembly.vellaTra,Severity.Error,Category.Application,this.ToString() + " Unable to add site: " + IPAddr);
					break;
				}
			}
			// Runs after the loop whether the adds succeeded or not.
			BlfForm.m_CentralServices.LogoutAdmin();
			this.Invoke( (System.Windows.Forms.MethodInvoker)delegate
			{
				this.btnVoIpDetect.Enabled = true;
				this.btnCancel.Enabled = true;
				this.btnOk.Enabled = true;
				this.Cursor = System.Windows.Forms.Cursors.Default;
				// An empty entry list also leaves the result at 0, so the form closes.
				if ( iResultAddNode == 0 )
				{
					this.Close();
				}
			} );
		
		}
		#endregion
	}



}
