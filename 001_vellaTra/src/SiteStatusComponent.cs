/*
 * A Windows Forms row control for one site: a bold link label with the site name, a 16x16 status
 * icon taken from an image list by status index, and an italic label with sync text. Clicking the
 * name raises SiteInfoTextEvent carrying the stored guid. Status and text can be changed later
 * through SiteStatus and SynchText, which update the display at once.
 */
namespace vellaTra
{
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;

	[ComVisible(false)]
	public class SiteStatusComponent : System.Windows.Forms.UserControl
	{
		// Event site Information
		public event SiteInfoTextEventHandler SiteInfoTextEvent;
				
		public SiteStatusComponent()
		{
			m_SiteStatus        = STATUS_UNSYNCHRONIZED;

			InitializeComponent();

			// Set after InitializeComponent because imageList and pictureBox are created there;
			// the control height then shrinks to the label's 23.
			pictureBox.Image = imageList.Images[m_SiteStatus];
			// Configure control size
			this.Size = new Size(this.Size.Width, labelSite.Size.Height);
		}

		public SiteStatusComponent(
			string szName,
			string szGuid,
			int iStatus,
			string szSyncInfo)
		{
			// Only this constructor stores a guid, so controls built with the parameterless one
			// raise the event with a null guid.
			m_Guid              = szGuid;
			m_SiteStatus        = iStatus;
			

			InitializeComponent();

			pictureBox.Image = imageList.Images[m_SiteStatus];
			labelSite.Text = szName;
			labelInfo.Text = szSyncInfo;
			// Configure control size
			this.Size = new Size(this.Size.Width, labelSite.Size.Height);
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

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(SiteStatusComponent));
			this.imageList = new System.Windows.Forms.ImageList(this.components);
			this.pictureBox = new System.Windows.Forms.PictureBox();
			this.labelSite = new System.Windows.Forms.LinkLabel();
			this.panelRoot = new System.Windows.Forms.Panel();
			this.labelInfo = new System.Windows.Forms.Label();
			this.toolTipDate = new System.Windows.Forms.ToolTip(this.components);
			this.panelRoot.SuspendLayout();
			this.SuspendLayout();
			// 
			// imageList
			// 
			this.imageList.ImageSize = new System.Drawing.Size(16, 16);
			this.imageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList.ImageStream")));
			this.imageList.TransparentColor = System.Drawing.Color.Transparent;
			// 
			// pictureBox
			// 
			this.pictureBox.Location = new System.Drawing.Point(152, 0);
			this.pictureBox.Name = "pictureBox";
			this.pictureBox.Size = new System.Drawing.Size(40, 24);
			this.pictureBox.TabIndex = 0;
			this.pictureBox.TabStop = false;
			// 
			// labelSite
			// 
			this.labelSite.BackColor = System.Drawing.SystemColors.Control;
			this.labelSite.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.labelSite.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.labelSite.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline;
			this.labelSite.LinkColor = System.Drawing.Color.Black;
			this.labelSite.Location = new System.Drawing.Point(8, 0);
			this.labelSite.Name = "labelSite";
			this.labelSite.Size = new System.Drawing.Size(144, 23);
			this.labelSite.TabIndex = 2;
			this.labelSite.TabStop = true;
			this.labelSite.Text = "Site";
			this.labelSite.VisitedLinkColor = System.Drawing.Color.Black;
			this.labelSite.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.labelSite_LinkClicked);
			// 
			// panelRoot
			// 
			this.panelRoot.Controls.Add(this.labelInfo);
			this.panelRoot.Controls.Add(this.pictureBox);
			this.panelRoot.Controls.Add(this.labelSite);
			this.panelRoot.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panelRoot.Location = new System.Drawing.Point(0, 0);
			this.panelRoot.Name = "panelRoot";
			this.panelRoot.Size = new System.Drawing.Size(312, 24);
			this.panelRoot.TabIndex = 3;
			// 
			// labelInfo
			// 
			this.labelInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.labelInfo.Location = new System.Drawing.Point(192, 2);
			this.labelInfo.Name = "labelInfo";
			this.labelInfo.Size = new System.Drawing.Size(112, 20);
			this.labelInfo.TabIndex = 3;
			this.toolTipDate.SetToolTip(this.labelInfo, @"Last synchronization date");
			// 
			// SiteStatusComponent
			// 
			this.Controls.Add(this.panelRoot);
			this.Name = "SiteStatusComponent";
			this.Size = new System.Drawing.Size(312, 24);
			this.panelRoot.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		#endregion

		private void labelSite_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			// With no subscribers, the click does nothing.
			if(SiteInfoTextEvent != null)
				SiteInfoTextEvent(this, new SiteInfoTextEventArgs(m_Guid));
		}

		/// <summary>
		/// Each status value is an index into imageList; for example, STATUS_SYNCHRONIZING = 1
		/// shows the second image.
		/// </summary>
		public static int STATUS_SYNCHRONIZE_KO = 0;
		public static int STATUS_SYNCHRONIZING  = 1;
		public static int STATUS_SYNCHRONIZE_OK = 2; 
		public static int STATUS_UNSYNCHRONIZED = 3;

		private int m_SiteStatus;             
		public int SiteStatus
		{
			get { return m_SiteStatus; }
			set {
				// Values outside 0 to 5 are ignored, so the previous status and icon stay.
				if((value > -1) && (value < 6)) 
				{
					m_SiteStatus = value;
					pictureBox.Image = imageList.Images[m_SiteStatus];
				}
			}
		}


		private string m_InfoText; 
		public string InfoText
		{
			get { return m_InfoText; }
			set { m_InfoText = value; }
		}
		
			
		private string m_SynchText;  
		public string SynchText
		{
			get { return m_SynchText; }
			set { 
				// The text is stored and shown in labelInfo at once.
				m_SynchText = value;
				labelInfo.Text = m_SynchText;
			}
		}

		private string m_Guid;
		private System.Windows.Forms.ImageList imageList;
		private System.Windows.Forms.PictureBox pictureBox;
		private System.Windows.Forms.LinkLabel labelSite;
		private System.Windows.Forms.Panel panelRoot;
		private System.Windows.Forms.Label labelInfo;
		private System.Windows.Forms.ToolTip toolTipDate;
		private System.ComponentModel.IContainer components;
	
	}
}
