/*
 * Runs a Windows Forms supervision window, exposed to COM, that turns every device of every
 * supervised site into a UserControl card and shows those cards through three filter tabs
 * (persons, groups, sites) beside a BlfPanel. The host sets Session, CentralServices and Profile,
 * then calls Connect, which starts an STA thread. That thread connects the supervision manager,
 * builds the cards into m_UserArray, subscribes to site and device events, and then raises
 * Connected from a second thread with the result. Once that result is true, DisplayBlf(true)
 * starts another STA thread that loads teams and preferred users, shows the form and runs its
 * message loop. Device and site events are passed to the form's thread with Invoke. Window
 * settings are read from the registry in the constructor and written back in Dispose, and the
 * preferred-card list is kept in the XML configuration file.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.IO.Ports;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using Microsoft.Win32;

using JalteVio;
using TorviRen;
using ValtaZa;
using ValtaZa.Supervision;
using static vellaTra.cLocalizeBlf;
using detecsrvlib;

namespace vellaTra
{
	/// <summary>
	/// ClassInterfaceType.None gives COM clients no generated class interface, so they reach this
	/// form only through IBlfForm and receive its events through IBlfEvents.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces(typeof(vellaTra.IBlfEvents))]
	public class BlfForm : System.Windows.Forms.Form, IBlfForm
	{

		#region Members

		/// <summary>
		/// System-menu command identifiers used by SetupSystemMenu: the Move entry is removed by
		/// SC_MOVE and later re-inserted in front of the SC_SIZE entry.
		/// </summary>
		private const int SC_SIZE =   0xF000;
		private const int SC_MOVE =	  0xF010;
		private const int MF_BYCOMMAND = 0;
		private const int MF_GRAYED = 1;
		/// <summary>
		/// Registry path shared by RegistryReadSettings, RegistrySaveSettings and GetHelpFile; it
		/// is internal static so other classes of the assembly can read the same key.
		/// </summary>
		internal static string strBaseRegistryKey = @"Software\Lormevan\4902\AOCPhone\Settings";
		private const int GWL_ID = (-12);
		private const int GWL_STYLE = (-16);
		/// <summary>
		/// Of these window-long indices, only GWL_EXSTYLE is passed to GetWindowLong and
		/// SetWindowLong, in the Attached setter.
		/// </summary>
		private const int GWL_EXSTYLE = (-20);
		/// <summary>
		/// Extended style bit that the Attached setter clears while attached and sets while
		/// detached, together with removing or adding the taskbar tab.
		/// </summary>
		private const int WS_EX_APPWINDOW = 0x00040000;
		/// <summary>
		/// The Attached setter combines NOSIZE, NOMOVE, NOZORDER, NOACTIVATE, FRAMECHANGED and
		/// NOOWNERZORDER, so SetWindowPos only makes Windows re-read the changed frame style and
		/// leaves size, position, z-order and focus alone.
		/// </summary>
		private const uint SWP_NOSIZE          = 0x0001;
		private const uint SWP_NOMOVE          = 0x0002;
		private const uint SWP_NOZORDER        = 0x0004;
		private const uint SWP_NOREDRAW        = 0x0008;
		private const uint SWP_NOACTIVATE      = 0x0010;
		private const uint SWP_FRAMECHANGED    = 0x0020;  /* The frame changed: send WM_NCCALCSIZE */
		private const uint SWP_SHOWWINDOW      = 0x0040;
		private const uint SWP_HIDEWINDOW      = 0x0080;
		private const uint SWP_NOCOPYBITS      = 0x0100;
		private const uint SWP_NOOWNERZORDER   = 0x0200;  /* Don't do owner Z ordering */
		private const uint SWP_NOSENDCHANGING = 0x0400;  /* Don't send WM_WINDOWPOSCHANGING */
 
		/// <summary>
		/// Backing delegates for the public events; each one is null until a host subscribes, so
		/// every raise in this class checks for null first.
		/// </summary>
		private CanCloseDelegate			    m_BlfClosing;
		private ConnectedDelegate				m_Connected;
		private CallTransferredDelegate			m_CallTransferred;
		private MakeConsultCallDelegate			m_MakeConsultCall;
		private ActivatedDelegate				m_FormActivated;

		/// <summary>
		/// STA thread that runs ConnectionThreadProc; Connect creates a new one on each call.
		/// </summary>
		private System.Threading.Thread			m_ConnectionThread;
		/// <summary>
		/// Short-lived STA thread that only raises Connected, so the host's handler does not run on
		/// the connection thread.
		/// </summary>
		private System.Threading.Thread			m_EventThread;


		/// <summary>
		/// Becomes true once ShowThreadProc has shown the form; DisplayBlf uses it to choose
		/// between starting the show thread and just toggling Visible.
		/// </summary>
		private bool							m_bBlfVisible;
		/// <summary>
		/// Result of the supervision Connect call, written by the connection thread before the
		/// event thread starts; while it is false, DisplayBlf ignores every request.
		/// </summary>
		private bool							m_bConnectionRes;

		/// <summary>
		/// Set to this by Connect; EventThreadProc, ShowThreadProc and DisplayBlf go through it, so
		/// they must not run before Connect.
		/// </summary>
		private BlfForm							m_myForm;

		/// <summary>
		/// STA thread created by ShowMyBlf; it ends up blocked in Application.Run for as long as
		/// the form's message loop lives.
		/// </summary>
		private System.Threading.Thread			m_ShowThread;
		/// <summary>
		/// Set when SetupSystemMenu has removed the Move item, so that SetupSystemMenu(true)
		/// re-inserts it only after a removal.
		/// </summary>
		private bool							m_bMoveMenuRemoved;
		private System.Collections.ArrayList	arraySbcMonitored = new System.Collections.ArrayList();
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.TabControl tabControl;
		private System.Windows.Forms.TabPage tabPagePersons;
		private System.Windows.Forms.TabPage tabPageSites;
		private System.Windows.Forms.TabPage tabPageDepartments;
		private System.Windows.Forms.ImageList imglistState;
		private System.Windows.Forms.TabPage tabPageGroups;
		private System.Windows.Forms.ImageList imglistPunaise;
		private System.Windows.Forms.ImageList imglistButtons;
		private System.Windows.Forms.Panel MainPanel;

		/// <summary>
		/// Assigned only through the Session property, whose setter also picks m_MyExt; it is null
		/// until the host sets it.
		/// </summary>
		private Session							m_Session;
		/// <summary>
		/// Static, so every form instance shares the last value set; ModifyUsers calls it when the
		/// host's own extension changes.
		/// </summary>
		internal static JalteVio.CaocCentralServices		m_CentralServices;
		/// <summary>
		/// Compared with eProfile values; Operator (3) keeps the Sites tab and tracks site status,
		/// and every other profile loses that tab on connect.
		/// </summary>
		int m_Profile;

		// Shared log
		internal static TorviRen.Log			m_GLog;

		//Localized registry key name for built-in groups
		private string m_szEdnLabel;
		/// <summary>
		/// Phone-type labels read in RegistryReadSettings and copied onto each new card in
		/// AddUsers.
		/// </summary>
		private string m_szBusiness2Label;
		private string m_szHomeLabel;
		private string m_szMobileLabel;
		private string m_szOtherLabel;

		//Shared images
		internal static ImageList s_imglistState;
		/// <summary>
		/// Static copies of the designer image lists, filled in the constructor so the assembly's
		/// other classes can reach them without a form reference.
		/// </summary>
		internal static ImageList s_imglistPunaise;
		internal static ImageList s_imglistButtons;
		internal static ImageList s_imglistPhones;

		/// <summary>
		/// Set when a card reports a panel change; Dispose rewrites the preferred list in the XML
		/// file only when this is true.
		/// </summary>
		private bool							m_bPreferredViewChanged;
        /// <summary>
        /// Backing field for Attached; it holds the requested mode even before the form has loaded.
        /// </summary>
        private bool							m_bAttached;
        /// <summary>
        /// Stored and returned by AssistantMode; nothing else in this class reads it.
        /// </summary>
        private bool					m_bAssistantMode;
		private System.Windows.Forms.HelpProvider helpProvider1;
		private System.Windows.Forms.ImageList imglistPhones;

		/// <summary>
		/// Created in the constructor around AddUsers, ModifyUsers and DeleteUsers; Devices_Deleted
		/// and Devices_Modified pass the last two to Invoke so the work runs on the form's thread.
		/// </summary>
		public DelegateAddUserControlThreaded	m_AddUserControlThreaded;
		public DelegateModifyUserControlThreaded m_ModifyUserControlThreaded;
		public DelegateDeleteUserControlThreaded m_DeleteUserControlThreaded;

		internal SiteProperties					m_SiteProps;
		/// <summary>
		/// Last position seen while not minimized, kept by BlfForm_LocationChanged and returned by
		/// the Left and Top getters.
		/// </summary>
		private int								m_Left = 0;
		private int								m_Top = 0;

		/// <summary>
		/// Interval of 500 ms; ShowThreadProc starts it and the first tick stops it, so it fires
		/// once per start.
		/// </summary>
		private System.Windows.Forms.Timer StartUptimer;
		private BlfPanel						m_BlfPanel;
		private FilterControl					m_PersonsFilter;
		private GroupFilterControl				m_GroupsFilter;
		private SiteFilterControl				m_SitesFilter;
		private System.Windows.Forms.Splitter splitter1;

		// Forces the BLF to really leave. We cannot rely on BlfForm_Closing
		// (i.e. e.Cancel = true in the code) because it would lead to the
		// lock of the shared registry by the COM object. By the way, we don't
		// send BlfClosing (hence we don't ask anymore for our closure).
		private bool							m_bForceClose;

		/// <summary>
		/// Owns every card; UserArray.eArray separates the Cards list from the Preferred list, and
		/// cards move between them through Move.
		/// </summary>
		public UserArray						m_UserArray = new UserArray();
		/// <summary>
		/// Own extension chosen in the Session setter; it stays null when the session has no
		/// extensions.
		/// </summary>
		private ValtaZa.ExtensionItem			m_MyExt = null;

		//boolean indiquant si le Wnd.Thread pour l'affichage du Blf vient d'etre lance ou bien existe deja
		private bool							ShowThreadProcStarted = false;

        //gestion du SetPosition via le TasksKbarMgr
        //pour forcer une modification de position meme si le form n'est pas visible
        private bool							bSetPositionRequiered = false;
        /// <summary>
        /// Position stored by SetPosition; BlfForm_Load replays it when the call came before load,
        /// unless the point is (0,0), because IsEmpty is then true.
        /// </summary>
        private Point							ptPosition;
        //Same for SetSize
        private bool							bSetSizeRequiered = false;
        /// <summary>
        /// Size stored by SetSize only while the form is not loaded; BlfForm_Load replays it unless
        /// both dimensions are zero.
        /// </summary>
        private Size							ptSize;

		//Internal variables for user management
		private System.Collections.ArrayList	m_CurrentGroup = new System.Collections.ArrayList();
		/// <summary>
		/// Card highlighted by the last search with a single match; ReinitSearch restores its
		/// FullView from m_LastSelectedUserFullView unless the card is preferred.
		/// </summary>
		private UserControl						m_LastSelectedUser = null;
		private bool							m_LastSelectedUserFullView = false;

		/// <summary>
		/// Set at the start of BlfForm_Load; before that, Attached only stores the flag and
		/// SetPosition and SetSize only record their arguments.
		/// </summary>
		private bool							bIsLoaded = false;

		// Forces the attachment to be applied at least once
		private bool							bValidateAttachement = true;

		// Form title saved while a search is displayed
		private string							FormTitle = string.Empty;

		//context for running the main form
		private ApplicationContext				m_AppContext = new ApplicationContext();

		//Internal vars to store the move menu string
		private string							m_szMoveMenuText = "";

		//Internal var to store current filter
		private string							m_CurrentFilterVal = string.Empty;
		/// <summary>
		/// Tab index restored from the registry, defaulting to 1; it is checked against the tab
		/// count both when read and again in ShowThreadProc.
		/// </summary>
		private int								m_StartTabVal = 1;
		/// <summary>
		/// Width of the tab strip; read from the registry, updated when the splitter moves, and
		/// saved in RegistrySaveSettings.
		/// </summary>
		private int								m_FilterWidth;

		//Internal vars to store form dimensions
		private int								m_Width = 867;
		/// <summary>
		/// Same defaults as the constructor's size; BlfForm_SizeChanged updates both values
		/// whenever the window is not minimized.
		/// </summary>
		private int								m_Height = 627;

		#endregion Members

		#region Delegates

		/// <summary>
		/// These delegates are hidden from COM and serve only the Invoke helpers that move a call
		/// onto the form's thread.
		/// </summary>
		[ComVisible(false)]
		public delegate void DelegateRefresh();

		[ComVisible(false)]
		public delegate void DelegateControlVisible(Control ctrl, bool bVisible);
		[ComVisible(false)]
		public delegate void DelegateControlLocation(Control ctrl, Point pt);

		/// <summary>
		/// Lets RunApplication call itself again through Invoke on the thread that owns the main
		/// form.
		/// </summary>
		[ComVisible(false)]
		public delegate void DelegateRunApplication(ApplicationContext m_AppContext);

		#endregion Delegates

		#region PInvoke stuff

		// WINAPI related functions
		[DllImport("user32.dll")]
		private static extern int  GetSystemMenu(int hwnd, int bRevert);
		/// <summary>
		/// Menu handles are declared as int here, so callers pass Handle.ToInt32() and keep the
		/// returned handle as an int.
		/// </summary>
		[DllImport("user32.dll")]
		private static extern int  RemoveMenu(int MenuHandle, int pos, int Flags);
		/// <summary>
		/// SetupSystemMenu uses this to re-insert the Move item, in front of SC_SIZE, with the text
		/// saved when the item was removed.
		/// </summary>
		[DllImport("user32.dll")]
		private static extern bool InsertMenu(int hMenu, int uPosition,
			int uFlags, int uIDNewItem, String lpNewItem);
		/// <summary>
		/// Returns the number of characters copied; SetupSystemMenu uses that count to cut the text
		/// out of the StringBuilder.
		/// </summary>
		[DllImport("user32.dll")]
		private static extern int  GetMenuString(int hMenu, uint uIDItem,
			System.Text.StringBuilder lpString, int nMaxCount, uint uFlag);
		/// <summary>
		/// Used with GetWindowLong as a read-modify-write pair, so only the WS_EX_APPWINDOW bit of
		/// the extended style changes.
		/// </summary>
		[DllImport("user32.dll", CharSet=CharSet.Auto)]
		static extern int SetWindowLong(IntPtr hWnd, int nIndex, int dwNewLong);
		[DllImport("user32.dll", CharSet=CharSet.Auto)]
		static extern int GetWindowLong(IntPtr hWnd, int nIndex);
		/// <summary>
		/// Called only with SWP_NOSIZE and SWP_NOMOVE, so the zero coordinates and sizes passed to
		/// it are ignored.
		/// </summary>
		[DllImport("User32", ExactSpelling=true)]
		private static extern int SetWindowPos(
			IntPtr hWnd,                // window handle
			IntPtr hWndInsertAfter,     // placement-order handle
			int X,                      // horizontal position
			int Y,                      // vertical position
			int cx,                     // width
			int cy,                     // height
			uint uFlags                 // window positioning flags
		);

		#endregion PInvoke stuff

		#region Public constructors

		/// <summary>
		/// The order matters: controls must exist before the images are filled and the filters set
		/// up, and m_GLog must exist before RegistryReadSettings, which writes to it; the
		/// SystemEvents subscriptions at the end are removed again in Dispose.
		/// </summary>
		public BlfForm()
		{
			//Create Main window
			InitializeComponent();
			// Fills imglistState and imglistPunaise before they are published as statics below.
			BlfImages.Fill(imglistState, imglistPunaise);

			// Create Locak Log file
			m_GLog = new Log();

            //Set Default properties for each UserControls
            this.Width = 867;
            // These assignments go through this class's Width and Height setters, which write to
            // base; RegistryReadSettings may replace them with saved values.
            this.Height = 627;
            // Resolves the designer's localized resource strings, such as the tab texts and the
            // title, before the title is passed through General.CustomizeString.
            Localizer.LocalizeForm(this);
            Text = General.CustomizeString(Text);

            //set default filters value
            m_PersonsFilter.FilterValue = "LastName";
            m_PersonsFilter.ListType = FilterControl.elistType.Alpha;
            m_PersonsFilter.FilterChanged += new EventHandler(this.m_CurrentFilter_FilterChanged);
            m_SitesFilter.FilterValue = "PcxSite";
            m_SitesFilter.ListType = FilterControl.elistType.Names;
            m_SitesFilter.FilterChanged += new EventHandler(this.m_CurrentFilter_FilterChanged);
            m_GroupsFilter.FilterValue = "Group";
            m_GroupsFilter.ListType = FilterControl.elistType.Names;
			// Only the groups filter gets team management and editable teams.
			m_GroupsFilter.TeamManagement = "Group";
			m_GroupsFilter.EditableTeams = true;
			m_GroupsFilter.FilterChanged += new EventHandler(this.m_CurrentFilter_FilterChanged);

			// store static varaiable instances
			s_imglistState = imglistState;
			// Static copies are set here, after InitializeComponent has loaded the image streams.
			s_imglistPunaise = imglistPunaise;
			s_imglistButtons = imglistButtons;
			s_imglistPhones = imglistPhones;

			// With Departments removed, the pages are Persons (0), Groups (1) and Sites (2);
			// ConnectionThreadProc may later remove Sites as well.
			tabControl.Controls.Remove(tabPageDepartments);
			tabControl.SelectedIndex = 0;

			// Runs after the tab pages are final for now, so the saved start tab is checked
			// against three pages; values 3 or more, or negative, fall back to 1.
			RegistryReadSettings();

			// The selected tab is Persons at this point, so the panel starts bound to
			// m_PersonsFilter.
			if(CurrentBlfFilter != null)
			{
				m_BlfPanel.SetFilterControl(CurrentBlfFilter);
			}

			//Set Help file full name
			helpProvider1.HelpNamespace = GetHelpFile();
			this.MouseWheel += new MouseEventHandler(this.BlfForm_MouseWheel);

			//default values
			m_Session = null;
			// No session or extension is known until the host sets Session.
			m_MyExt = null;

			//Blf is created in detached mode
			Attached = false;

			//Blf is created in normal mode
            AssistantMode = false;

			// Setting Attached to false above only records the flag, because bIsLoaded is still
			// false; the window styles are applied in BlfForm_Load, which is what
			// bValidateAttachement is for.
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.General, "Validation: created main form: " + this.Name );
			// These three delegates are public so callers can marshal add, modify and delete
			// requests onto the form's thread themselves.
			m_AddUserControlThreaded = new DelegateAddUserControlThreaded (this.AddUsers);
			m_ModifyUserControlThreaded = new DelegateModifyUserControlThreaded (this.ModifyUsers);
			m_DeleteUserControlThreaded = new DelegateDeleteUserControlThreaded (this.DeleteUsers);

			// SystemEvents events are static, so the form stays referenced until Dispose removes
			// these handlers.
			SystemEvents.SessionEnded += new SessionEndedEventHandler(this.SystemEvents_SessionEnded);
			SystemEvents.SessionEnding += new SessionEndingEventHandler(this.SystemEvents_SessionEnding);
		}

		#endregion

		#region Public destructors

		/// <summary>
		/// Teardown order: save registry settings, save teams, unhook supervision events and
		/// disconnect, save preferred cards if they changed, clear the shared log, then dispose
		/// components.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Runs first, while the form still has its final location, size and selected tab.
			RegistrySaveSettings();

			if(this.m_GroupsFilter != null)
			{
				// Persists the groups filter's teams, which ShowThreadProc loaded with
				// XmlLoadTeams.
				m_GroupsFilter.XmlSaveTeams();
			}

			// Disconnect catches its own exceptions, so a missing session does not stop the rest
			// of the teardown.
			Disconnect();
			if(this.Session != null && this.Session.Supervision != null)
			{
				this.Session.Supervision.Disconnect();
			}

			// Only rewritten when a card reported a panel change, which avoids touching the
			// configuration file otherwise.
			if( m_bPreferredViewChanged )
			{
				XmlSavePreferredUsers();
			}
			SystemEvents.SessionEnded -= new SessionEndedEventHandler(this.SystemEvents_SessionEnded);
			SystemEvents.SessionEnding -= new SessionEndingEventHandler(this.SystemEvents_SessionEnding);
			// m_GLog is static and shared, so clearing it affects every user of BlfForm.m_GLog;
			// RegistrySaveSettings and Disconnect check it for null.
			m_GLog = null;

			if( disposing )
			{
				if(components != null)
				    components.Dispose();
			}
			base.Dispose( disposing );
		}

		#endregion

		#region Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(BlfForm));
			this.tabControl = new System.Windows.Forms.TabControl();
			this.tabPagePersons = new System.Windows.Forms.TabPage();
			this.m_PersonsFilter = new vellaTra.FilterControl();
			this.tabPageGroups = new System.Windows.Forms.TabPage();
			this.m_GroupsFilter = new vellaTra.GroupFilterControl();
			this.tabPageDepartments = new System.Windows.Forms.TabPage();
			this.tabPageSites = new System.Windows.Forms.TabPage();
			this.m_SitesFilter = new vellaTra.SiteFilterControl();
			this.imglistButtons = new System.Windows.Forms.ImageList(this.components);
			this.MainPanel = new System.Windows.Forms.Panel();
			this.imglistState = new System.Windows.Forms.ImageList(this.components);
			this.imglistPunaise = new System.Windows.Forms.ImageList(this.components);
			this.helpProvider1 = new System.Windows.Forms.HelpProvider();
			this.imglistPhones = new System.Windows.Forms.ImageList(this.components);
			this.StartUptimer = new System.Windows.Forms.Timer(this.components);
			this.m_BlfPanel = new vellaTra.BlfPanel();
			this.splitter1 = new System.Windows.Forms.Splitter();
			this.tabControl.SuspendLayout();
			this.tabPagePersons.SuspendLayout();
			this.tabPageGroups.SuspendLayout();
			this.tabPageSites.SuspendLayout();
			this.SuspendLayout();
			// 
			// tabControl
			// 
			this.tabControl.Alignment = System.Windows.Forms.TabAlignment.Left;
			this.tabControl.AllowDrop = true;
			this.tabControl.Controls.Add(this.tabPagePersons);
			this.tabControl.Controls.Add(this.tabPageGroups);
			this.tabControl.Controls.Add(this.tabPageDepartments);
			this.tabControl.Controls.Add(this.tabPageSites);
			this.tabControl.Dock = System.Windows.Forms.DockStyle.Left;
			this.tabControl.ImageList = this.imglistButtons;
			this.tabControl.ItemSize = new System.Drawing.Size(50, 18);
			this.tabControl.Location = new System.Drawing.Point(0, 0);
			this.tabControl.Multiline = true;
			this.tabControl.Name = "tabControl";
			this.tabControl.SelectedIndex = 0;
			this.tabControl.Size = new System.Drawing.Size(133, 600);
			this.tabControl.TabIndex = 23;
			this.tabControl.DragEnter += new System.Windows.Forms.DragEventHandler(this.tabControl_DragEnter);
			this.tabControl.SelectedIndexChanged += new System.EventHandler(this.tabControl_SelectedIndexChanged);
			// 
			// tabPagePersons
			// 
			this.tabPagePersons.Controls.Add(this.m_PersonsFilter);
			this.tabPagePersons.Location = new System.Drawing.Point(22, 4);
			this.tabPagePersons.Name = "tabPagePersons";
			this.tabPagePersons.Size = new System.Drawing.Size(107, 592);
			this.tabPagePersons.TabIndex = 3;
			this.tabPagePersons.Text = "2101=Persons";
			// 
			// m_PersonsFilter
			// 
			this.m_PersonsFilter.Dock = System.Windows.Forms.DockStyle.Fill;
			this.m_PersonsFilter.Editable = false;
			this.m_PersonsFilter.FilterValue = "LastName";
			this.m_PersonsFilter.ListType = vellaTra.FilterControl.elistType.Alpha;
			this.m_PersonsFilter.LocalSite = "";
			this.m_PersonsFilter.Location = new System.Drawing.Point(0, 0);
			this.m_PersonsFilter.Name = "m_PersonsFilter";
			this.m_PersonsFilter.OwnerDrawnMode = true;
			this.m_PersonsFilter.ReferenceSite = "";
			this.m_PersonsFilter.SelectedItem = "";
			this.m_PersonsFilter.Size = new System.Drawing.Size(107, 592);
			this.m_PersonsFilter.TabIndex = 0;
			// 
			// tabPageGroups
			// 
			this.tabPageGroups.Controls.Add(this.m_GroupsFilter);
			this.tabPageGroups.Location = new System.Drawing.Point(22, 4);
			this.tabPageGroups.Name = "tabPageGroups";
			this.tabPageGroups.Size = new System.Drawing.Size(107, 592);
			this.tabPageGroups.TabIndex = 6;
			this.tabPageGroups.Text = "2104=Groups";
			// 
			// m_GroupsFilter
			// 
			this.m_GroupsFilter.AllowDrop = true;
			this.m_GroupsFilter.Dock = System.Windows.Forms.DockStyle.Fill;
			this.m_GroupsFilter.Editable = true;
			this.m_GroupsFilter.EditableTeams = false;
			this.m_GroupsFilter.FilterValue = "LastName";
			this.m_GroupsFilter.ListType = vellaTra.FilterControl.elistType.Alpha;
			this.m_GroupsFilter.LocalSite = "";
			this.m_GroupsFilter.Location = new System.Drawing.Point(0, 0);
			this.m_GroupsFilter.Name = "m_GroupsFilter";
			this.m_GroupsFilter.OwnerDrawnMode = true;
			this.m_GroupsFilter.ReferenceSite = "";
			this.m_GroupsFilter.SelectedItem = "";
			this.m_GroupsFilter.Size = new System.Drawing.Size(107, 592);
			this.m_GroupsFilter.TabIndex = 0;
			this.m_GroupsFilter.TeamManagement = null;
			// 
			// tabPageDepartments
			// 
			this.tabPageDepartments.Location = new System.Drawing.Point(22, 4);
			this.tabPageDepartments.Name = "tabPageDepartments";
			this.tabPageDepartments.Size = new System.Drawing.Size(107, 592);
			this.tabPageDepartments.TabIndex = 5;
			this.tabPageDepartments.Text = "2102=Departments";
			// 
			// tabPageSites
			// 
			this.tabPageSites.Controls.Add(this.m_SitesFilter);
			this.tabPageSites.Location = new System.Drawing.Point(22, 4);
			this.tabPageSites.Name = "tabPageSites";
			this.tabPageSites.Size = new System.Drawing.Size(107, 592);
			this.tabPageSites.TabIndex = 4;
			this.tabPageSites.Text = "2103=Sites";
			// 
			// m_SitesFilter
			// 
			this.m_SitesFilter.Dock = System.Windows.Forms.DockStyle.Fill;
			this.m_SitesFilter.Editable = false;
			this.m_SitesFilter.FilterValue = "LastName";
			this.m_SitesFilter.ListType = vellaTra.FilterControl.elistType.Alpha;
			this.m_SitesFilter.LocalSite = "";
			this.m_SitesFilter.Location = new System.Drawing.Point(0, 0);
			this.m_SitesFilter.Name = "m_SitesFilter";
			this.m_SitesFilter.OwnerDrawnMode = true;
			this.m_SitesFilter.ReferenceSite = "";
			this.m_SitesFilter.SelectedItem = "";
			this.m_SitesFilter.Size = new System.Drawing.Size(107, 592);
			this.m_SitesFilter.TabIndex = 0;
			// 
			// imglistButtons
			// 
			this.imglistButtons.ImageSize = new System.Drawing.Size(11, 11);
			this.imglistButtons.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imglistButtons.ImageStream")));
			this.imglistButtons.TransparentColor = System.Drawing.Color.Transparent;
			// 
			// MainPanel
			// 
			this.MainPanel.Location = new System.Drawing.Point(0, 0);
			this.MainPanel.Name = "MainPanel";
			this.MainPanel.TabIndex = 0;
			// 
			// imglistState
			// 
			this.imglistState.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
			this.imglistState.ImageSize = new System.Drawing.Size(16, 16);
			this.imglistState.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imglistState.ImageStream")));
			this.imglistState.TransparentColor = System.Drawing.Color.White;
			// 
			// imglistPunaise
			// 
			this.imglistPunaise.ImageSize = new System.Drawing.Size(16, 16);
			this.imglistPunaise.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imglistPunaise.ImageStream")));
			this.imglistPunaise.TransparentColor = System.Drawing.Color.Transparent;
			// 
			// imglistPhones
			// 
			this.imglistPhones.ImageSize = new System.Drawing.Size(16, 16);
			this.imglistPhones.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imglistPhones.ImageStream")));
			this.imglistPhones.TransparentColor = System.Drawing.Color.Transparent;
			// 
			// StartUptimer
			// 
			this.StartUptimer.Interval = 500;
			this.StartUptimer.Tick += new System.EventHandler(this.StartUptimer_Tick);
			// 
			// m_BlfPanel
			// 
			this.m_BlfPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.m_BlfPanel.EditableTeams = false;
			this.m_BlfPanel.Location = new System.Drawing.Point(133, 0);
			this.m_BlfPanel.Name = "m_BlfPanel";
			this.m_BlfPanel.Size = new System.Drawing.Size(726, 600);
			this.m_BlfPanel.TabIndex = 24;
			this.m_BlfPanel.TeamManagement = "";
			this.m_BlfPanel.Title = "";
			// 
			// splitter1
			// 
			this.splitter1.Location = new System.Drawing.Point(133, 0);
			this.splitter1.Name = "splitter1";
			this.splitter1.Size = new System.Drawing.Size(3, 600);
			this.splitter1.TabIndex = 25;
			this.splitter1.TabStop = false;
			this.splitter1.SplitterMoved += new System.Windows.Forms.SplitterEventHandler(this.splitter1_SplitterMoved);
			// 
			// BlfForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(859, 600);
			this.Controls.Add(this.splitter1);
			this.Controls.Add(this.m_BlfPanel);
			this.Controls.Add(this.tabControl);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow;
			this.helpProvider1.SetHelpKeyword(this, "Assistant/supervision_window.html");
			this.helpProvider1.SetHelpNavigator(this, System.Windows.Forms.HelpNavigator.Topic);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "BlfForm";
			this.helpProvider1.SetShowHelp(this, true);
			this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
			this.Text = "2100=PIMphony Supervision";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.BlfForm_Closing);
			this.SizeChanged += new System.EventHandler(this.BlfForm_SizeChanged);
			this.Load += new System.EventHandler(this.BlfForm_Load);
			this.LocationChanged += new System.EventHandler(this.BlfForm_LocationChanged);
			this.Closed += new System.EventHandler(this.BlfForm_Closed);
			this.Activated += new System.EventHandler(this.BlfForm_Activated);
			this.tabControl.ResumeLayout(false);
			this.tabPagePersons.ResumeLayout(false);
			this.tabPageGroups.ResumeLayout(false);
			this.tabPageSites.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion Designer generated code

		#region Event declaration


		/// --------------------------------------------------------
		/// Event: BlfClosing
		/// <summary>
		/// Generate an event to the application for the BLF form is closing.
		/// </summary>
		/// --------------------------------------------------------
		public event CanCloseDelegate BlfClosing { add { m_BlfClosing += value;  } remove { m_BlfClosing -= value;  }}

		/// --------------------------------------------------------
		/// Event: Connected
		/// <summary>
		/// Generate an event to the application for the end of the connection
		/// with Supervision.
		/// </summary>
		/// <param name="success"> False if the connection has failed.</param>
		/// --------------------------------------------------------
		public event ConnectedDelegate Connected { add { m_Connected += value;  } remove { m_Connected -= value;  }}

		/// --------------------------------------------------------
		/// Event: CallTransferred
		/// <summary>
		/// Generate an event to the application that a call transfer
		/// has just been initiated.
		/// </summary>
		/// <param name="strAlertingNumber">
		/// Trf-Alg device number which should receive the transfer.
		/// </param>
		/// <param name="strDestNumber">
		/// Destination of the transferring call.
		/// </param>
		/// --------------------------------------------------------
		public event CallTransferredDelegate CallTransferred { add { m_CallTransferred += value;  } remove { m_CallTransferred -= value;  }}

		/// --------------------------------------------------------
		/// Event: MakeConsultCall
		/// <summary>
		/// Generate an event to the application for a consultation
		/// call.
		/// </summary>
		/// <param name="DestNo">
		/// The phone number to be reached
		/// </param>
		/// <param name="firstname">
		/// The name of the user we want to reach.
		/// </param>
		/// <param name="lastname">
		/// The last name of the user we want to reach.
		/// </param>
		/// --------------------------------------------------------
		public event MakeConsultCallDelegate MakeConsultCall{ add { m_MakeConsultCall += value;  } remove { m_MakeConsultCall -= value;  }}

		/// --------------------------------------------------------
		/// Event: FormActivated
		/// <summary>
		/// Notifies the application that it has come to front.
		/// </summary>
		/// --------------------------------------------------------
        public event ActivatedDelegate FormActivated { add { m_FormActivated += value;  } remove { m_FormActivated -= value;  }}

		#endregion Event declaration

		#region Public properties

		/// <summary>
		/// The getter returns the last position recorded while not minimized, not the live value;
		/// this member hides Control.Left, so code that holds the object as a Form reads base.Left
		/// instead.
		/// </summary>
		public int Left
		{
			get
			{
				return m_Left;
			}
			set
			{
				base.Left = value;
			}
		}

		/// <summary>
		/// Same as Left: reads return m_Top, recorded in BlfForm_LocationChanged, and writes go
		/// straight to base.Top.
		/// </summary>
		public int Top
		{
			get
			{
				return m_Top;
			}
			set
			{
				base.Top = value;
			}
		}

		/// <summary>
		/// Reads return m_Width, kept by BlfForm_SizeChanged; for example, RegistryReadSettings
		/// passes Width as its default, so with no saved value the window keeps 867.
		/// </summary>
		public int Width
		{
			get
			{
				return m_Width;
			}
			set
			{
				base.Width = value;
			}
		}

		/// <summary>
		/// Reads return m_Height, kept by BlfForm_SizeChanged, with 627 as the starting value.
		/// </summary>
		public int Height
		{
			get
			{
				return m_Height;
			}
			set
			{
				base.Height = value;
			}
		}

		public bool Visible
		{
			get
			{
				return base.Visible;
			}
			set
			{
				base.Visible = value;
			}
		}

		/// <summary>
		/// Plain integer storage; the rest of the class compares it with eProfile values, and 3
		/// (Operator) unlocks the site-specific behaviour.
		/// </summary>
		public int Profile
		{
			get
			{
				return m_Profile;
			}
			set
			{
				m_Profile = value;
			}
		}


		/// --------------------------------------------------------
		/// Property: Session
		/// <summary>
		/// Session object set by the ION DATA calling and by the 
		/// plugin.
		/// </summary>
		/// --------------------------------------------------------
		public Session Session
		{
			get
			{
				return m_Session;
			}
			// Besides storing the session, this picks the host's own extension: the entry named by
			// PreferredEntryID when it is set, otherwise index 1. With an empty collection,
			// m_MyExt is left unchanged and an error is logged.
			set
			{
				m_Session = value;
				ExtensionItems Extensions = m_Session.ExtensionItems;
				if( Extensions.Count > 0)
				{
					if(Extensions.PreferredEntryID != null)
					{
						m_MyExt = Extensions[Extensions.PreferredEntryID];
					}
					else 
					{
						m_MyExt = Extensions[1];
					}
				}
				else
				{
					m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.VALIDATION, this.ToString() + " No extension available");
				}
			}
		}

		/// --------------------------------------------------------
		/// Property: CentralServices
		/// <summary>
		/// CentralServices object set by the ION DATA calling and by only
		/// plugin.
		/// </summary>
		/// --------------------------------------------------------
		public CaocCentralServices CentralServices
		{
			get
			{
				return m_CentralServices;
			}
			// The field is static, so setting it on one form changes it for every instance.
			set
			{
				m_CentralServices = value;
			}
		}

		/// --------------------------------------------------------
		/// Property: Attached
		/// <summary>
		/// true if the BLF is embedded, else false.
		/// </summary>
		/// --------------------------------------------------------
		public bool Attached
		{
			get
			{
				return m_bAttached;
			}
			// Work is done only when the value changes or while bValidateAttachement is still
			// true, so the first call after load applies the styles even if the value did not
			// change; before load, only the field is updated.
			set
			{
				if( m_bAttached != value || bValidateAttachement)
				{
					m_bAttached = value;
					if( bIsLoaded == true)
					{
						// Added to make the initialisation more secure.
						bValidateAttachement = false;

						TaskbarList.ITaskbarList taskBarCtrl = null;

						if(this.m_bAttached == true)
						{
							m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + " Attached");
							FormBorderStyle = FormBorderStyle.SizableToolWindow;

							this.SuspendLayout();
							MaximizeBox = false;
							MinimizeBox = false;
							// Fixes the width: with a width of 867, the limits become 867x1 to 867
							// by the screen height, so only the height can change while attached.
							this.MinimumSize = new Size( this.Width,1);
							this.MaximumSize = new Size( this.Width, Screen.PrimaryScreen.Bounds.Height);
							this.Text = General.CustomizeString(Localizer.GetString("2100=PIMphony Supervision"));

							// ITaskbarList needs HrInit before DeleteTab or AddTab; removing the
							// tab keeps the attached window out of the taskbar.
							taskBarCtrl = new TaskbarList.TaskbarListClass();
							taskBarCtrl.HrInit();
							taskBarCtrl.DeleteTab(this.Handle.ToInt32());
							taskBarCtrl = null;

							this.ResumeLayout();

							// Removes Move from the system menu, clears WS_EX_APPWINDOW, then
							// calls SetWindowPos with SWP_FRAMECHANGED so the new extended style
							// takes effect without moving or activating the window.
							try { SetupSystemMenu(false);
							SetWindowLong(this.Handle, GWL_EXSTYLE, GetWindowLong(this.Handle, GWL_EXSTYLE) & ~WS_EX_APPWINDOW);
							SetWindowPos(this.Handle, IntPtr.Zero, 0, 0, 0, 0, (SWP_NOSIZE | SWP_NOMOVE | SWP_NOZORDER | SWP_NOACTIVATE | SWP_FRAMECHANGED | SWP_NOOWNERZORDER));
							} catch (TypeLoadException) { } // user32 is not there under Mono
						}	
						else
						{
							m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + " UnAttached");
							FormBorderStyle =  FormBorderStyle.SizableToolWindow;

							this.SuspendLayout();
							MaximizeBox = true;
							MinimizeBox = true;
							// A MinimumSize and MaximumSize of (0,0) lift the limits that attached
							// mode set.
							this.MinimumSize = new Size(0, 0);
							this.MaximumSize = new Size(0, 0);
							this.Text = General.CustomizeString(Localizer.GetString("2100=PIMphony Supervision"));
							this.ResumeLayout();

							taskBarCtrl = new TaskbarList.TaskbarListClass();
							taskBarCtrl.HrInit();
							taskBarCtrl.AddTab(this.Handle.ToInt32());
							taskBarCtrl = null;

							this.ResumeLayout();
							
							// The mirror of attached mode: Move comes back in the system menu and
							// WS_EX_APPWINDOW is set again before the frame is refreshed.
							try { SetupSystemMenu(true);
							SetWindowLong(this.Handle, GWL_EXSTYLE, GetWindowLong(this.Handle, GWL_EXSTYLE) | WS_EX_APPWINDOW);
							SetWindowPos(this.Handle, IntPtr.Zero, 0, 0, 0, 0, (SWP_NOSIZE | SWP_NOMOVE | SWP_NOZORDER | SWP_NOACTIVATE | SWP_FRAMECHANGED | SWP_NOOWNERZORDER));
							} catch (TypeLoadException) { } // user32 is not there under Mono

						}
						// Titles are refreshed for both modes.
						if(m_BlfPanel != null)
						{
							m_BlfPanel.UpdateTitles();
						}
					}
				}
			}
		}

		/// --------------------------------------------------------
		/// Property: AssistantMode
		/// <summary>
		/// true/false if the application is in assistant mode.
		/// </summary>
		/// --------------------------------------------------------
		public bool AssistantMode
		{
			get
			{
				return m_bAssistantMode;
			}
			set
			{
				m_bAssistantMode = value;
			}
		}


		#endregion Public properties

		#region Private properties

		/// <summary>
		/// Goes through Session on every read, so it needs Session to be set and always follows the
		/// current session.
		/// </summary>
		private ValtaZa.Supervision.SupervisionManager m_Supervision
		{
			get
			{
				return Session.Supervision;
			}
		}

		/// --------------------------------------------------------
		/// Property: MyExt
		/// <summary>
		/// To get my extension
		/// </summary>
		/// --------------------------------------------------------
		public ExtensionItem MyExt
		{
			get
			{
				return m_MyExt;
			}
		}

		/// <summary>
		/// Relies on each tab page holding its filter as Controls[0]; it returns null when no tab
		/// is selected.
		/// </summary>
		internal IBlfFilter CurrentBlfFilter
		{
			get
			{
				IBlfFilter retVal = null;
				if(tabControl != null && tabControl.SelectedTab != null)
				{
					retVal = (IBlfFilter)tabControl.SelectedTab.Controls[0];
				}
				return retVal;
			}
		}

		#endregion Private properties

		#region Other Event Handlers

		/// <summary>
		/// Clears any search highlight and title, binds the panel to the new tab's filter,
		/// reapplies it, re-sorts the cards with the panel's comparer and redraws only when
		/// visible; any exception is swallowed, so a failed tab switch leaves the previous display.
		/// </summary>
		private void tabControl_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + " SelectedIndexChanged Index:" + tabControl.SelectedTab.Text);
				
				ReinitSearch();

				m_BlfPanel.SetFilterControl(CurrentBlfFilter);
				m_BlfPanel.ApplyFilter();

				// Added cards sorting when changing "Tab."
				this.m_UserArray.Sort(m_BlfPanel.CurrentComparer, UserArray.eArray.Cards);

				if(Visible)
				{
					m_BlfPanel.UserChangedList();
				}
				m_BlfPanel.UpdateTitles();
			}
			catch
			{
			}
		}
		#endregion Other Event Handlers

		#region Supervision Event Handlers

		[ComVisible(false)]
		private delegate void PbxList_AddedDelegate (object sender, SiteEventArgs e);
		/// <summary>
		/// Supervision may raise this on another thread; Invoke blocks that thread until
		/// _PbxList_Added has run on the form's thread.
		/// </summary>
		private void PbxList_Added(object sender, SiteEventArgs e)
		{
			if(this.InvokeRequired)
			{
				PbxList_AddedDelegate Delegate = new PbxList_AddedDelegate(this._PbxList_Added);
				object[] args = new object[2];
				args[0] = sender;
				args[1] = e;
				this.Invoke(Delegate, args);
			}
			else
			{
				_PbxList_Added(sender, e);
			}
		}

		/// <summary>
		/// Connects the new site, and only for the Operator profile or a local site: hooks status
		/// changes, pushes the current status once, creates cards for the site's existing devices,
		/// subscribes to its device events and redraws the list.
		/// </summary>
		private void _PbxList_Added(object sender, SiteEventArgs e)
		{
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + " Event Added pbx " + e.GUID);
			Site site = m_Supervision.PbxList.GetSiteFromGuid(e.GUID);

			m_Supervision.PbxList.Connect(site.GUID);

			if(Profile == 3 || site.Location == SiteLocation.Local)
			{

				if(site != null)
				{
					site.ConnectionStatusChangeEventHandler += new ValtaZa.Supervision.Site.ConnectionStatusChangeEventHandlerEventHandler(this.Site_ConnectionStatusChangeEventHandler);
					// Calling the handler directly makes the sites filter show the status the site
					// already has, not only later changes.
					this.Site_ConnectionStatusChangeEventHandler(site, new ConnectionStatusEventArgs(site.ConnectionStatus));
					System.Collections.IEnumerator localEnum = site.Devices.GetEnumerator();
					while(localEnum.MoveNext())
					{
						Device device =(Device) localEnum.Current;
						m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Device: "+ device.Firstname + device.Name );
						AddUsers( device, site.GUID );
					}

					site.Devices.Added += new ValtaZa.Supervision.DeviceCollection.AddedEventHandler(this.Devices_Added);
					site.Devices.Deleted += new ValtaZa.Supervision.DeviceCollection.DeletedEventHandler(this.Devices_Deleted);
					site.Devices.Modified += new ValtaZa.Supervision.DeviceCollection.ModifiedEventHandler(this.Devices_Modified);

					this.m_BlfPanel.UserChangedList();
				}
			} 
		}

		/// <summary>
		/// Site changes are only logged; the cards are not touched.
		/// </summary>
		private void PbxList_Modified(object sender, SiteEventArgs e)
		{
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + " Event Modified pbx " + e.GUID);
		}

		/// <summary>
		/// Like PbxList_Added this handler is marshalled to the window's thread.
		/// </summary>
		private void PbxList_Deleted(object sender, SiteEventArgs e)
		{
			// Re-enters on the form's thread through Invoke; the return keeps the body from
			// running a second time on the calling thread.
			if(this.InvokeRequired)
			{
				this.Invoke(new ValtaZa.Supervision.SiteCollection.DeletedEventHandler(this.PbxList_Deleted), new object[] { sender, e });
				return;
			}
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + " Event Removed pbx " + e.GUID);
			Site site;
            
			site = m_Supervision.PbxList.GetSiteFromGuid(e.GUID);

			// We need to iterate twice in the array. Firstly to extract user from
			// this site and after delete them.

			System.Collections.ArrayList arraySiteUsers = new System.Collections.ArrayList();
			UserEnumerator iEnum = m_UserArray.GetEnumerator();
			while(iEnum.MoveNext())
			{
				if(((UserControl)iEnum.Current).SiteGuid == e.GUID)
				{
					arraySiteUsers.Add(iEnum.Current);
					//Hide it to increase speed
					((UserControl)iEnum.Current).FilterVisible = false;
				}
			}

			// Hide main card to increase deletion speed
			tabControl.Visible = false;

			System.Collections.IEnumerator iEnum2 = arraySiteUsers.GetEnumerator();
			while(iEnum2.MoveNext())
			{
				UserControl User = (UserControl)iEnum2.Current;
				// Each removal is guarded separately, so one failing card does not stop the others
				// from being removed.
				try
				{
					RemoveUser(User);
				}
				catch{}
			}

			// Restore main card visibility
			tabControl.Visible = true;

			// Sorted and redrawn once after all the site's cards are gone, not once per card.
			m_UserArray.Sort(m_BlfPanel.CurrentComparer, UserArray.eArray.Cards);
			m_BlfPanel.UserChangedList();

			// Device handlers are unhooked only when the site can still be found in PbxList.
			if(site != null)
			{
				site.Devices.Added -= new ValtaZa.Supervision.DeviceCollection.AddedEventHandler(this.Devices_Added);
				site.Devices.Deleted-= new ValtaZa.Supervision.DeviceCollection.DeletedEventHandler(this.Devices_Deleted);
				site.Devices.Modified -= new ValtaZa.Supervision.DeviceCollection.ModifiedEventHandler(this.Devices_Modified);
			}
		}

		/// <summary>
		/// Uses AddUsersWithRefresh, not AddUsers, because a single device arriving later must be
		/// titled, sorted and drawn at once; Invoke runs the call on the form's thread and runs it
		/// directly when already there.
		/// </summary>
		private void Devices_Added(object sender, DeviceEventArgs e)
		{
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Event Added device "+ e.Device.Number );

			DelegateAddUserControlThreaded temp_del = new DelegateAddUserControlThreaded(this.AddUsersWithRefresh);
			Object[] args = { e.Device, e.Device.Site.GUID};
			this.Invoke( temp_del, args );
		}

		/// <summary>
		/// Passes the device and its site GUID to DeleteUsers on the form's thread.
		/// </summary>
		private void Devices_Deleted(object sender, DeviceEventArgs e)
		{
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Event Removed device "+ e.Device.Number );
            
			DelegateDeleteUserControlThreaded temp_del = m_DeleteUserControlThreaded;
			Object[] args = { e.Device, e.Device.Site.GUID};
			this.Invoke( temp_del, args );
		}

		/// <summary>
		/// Passes the device and its site GUID to ModifyUsers on the form's thread.
		/// </summary>
		private void Devices_Modified(object sender, DeviceEventArgs e)
		{
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Event Modified device " + e.Device.Number );
			DelegateModifyUserControlThreaded temp_del = m_ModifyUserControlThreaded;
			Object[] args = { e.Device, e.Device.Site.GUID};
			this.Invoke( temp_del, args );
		}
		#endregion Supervision Event Handlers

		#region UserControl Event Handlers
		/// <summary>
		/// Only a panel change marks the preferred set as dirty; every view change still redraws
		/// the list.
		/// </summary>
		private void User_ChangedView(object sender, ChangedViewEventArgs cve)
		{
			if(cve.PanelChange)
			{
				m_bPreferredViewChanged = true;
			}
			m_BlfPanel.UserChangedList();
		}
		#endregion UserControl Event Handlers

		#region BlfForm event handlers

		private void BlfForm_Closed(object sender, System.EventArgs e)
		{
		}

		/// <summary>
		/// The local flag means "allow close": it starts true and a BlfClosing subscriber may set
		/// it to false. With no subscriber the form closes; with a veto the form is only hidden,
		/// unless m_bForceClose is set. An exception during the check allows the close.
		/// </summary>
		private void BlfForm_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			bool cancel = true;

			try
			{
				if(m_BlfClosing != null)
				{
					m_BlfClosing(ref cancel);
				}
				SetVisible(this, false);
			}
			catch
			{
				cancel = true;
			}

			if(cancel || m_bForceClose == true)
			{
				e.Cancel = false;
			}
			else
			{
				e.Cancel = true;
			}
		}

		#endregion BlfForm event handlers

		#region SystemEvents event handlers
		/// <summary>
		/// Makes BlfForm_Closing let the close through whatever BlfClosing subscribers answer.
		/// </summary>
		private void SystemEvents_SessionEnded(object sender, SessionEndedEventArgs e)
		{
			m_bForceClose = true;
		}

		/// <summary>
		/// Besides forcing the close, this explicitly allows the session to end.
		/// </summary>
		private void SystemEvents_SessionEnding(object sender, SessionEndingEventArgs e)
		{
			m_bForceClose = true;
			e.Cancel = false;
		}
		#endregion

		#region Drag&Drop event handlers

		/// <summary>
		/// Maps the mouse position to tabControl coordinates and selects the first tab whose header
		/// rectangle contains it, so a drag that enters the tab strip switches to the page under
		/// the pointer.
		/// </summary>
		private void tabControl_DragEnter(object sender, System.Windows.Forms.DragEventArgs e)
		{
			System.Drawing.Point mp = Control.MousePosition;
			mp = tabControl.PointToClient(mp);
			for(int i = 0; i < tabControl.TabPages.Count; i++)
			{
				if(tabControl.GetTabRect(i).Contains(mp))
				{
					tabControl.SelectedIndex = i;
					break;
				}
			}
		}
		#endregion
		#region Event from appauncher.dll

		private void BlfForm_MouseWheel(object sender, MouseEventArgs e)
		{
 
		}
		/// <summary>
		/// Forwards a card's transfer request to the COM host; it does nothing when no one is
		/// subscribed.
		/// </summary>
		private void User_TransferEvent(object sender, string strAlertingNumber, string strDestNumber)
		{
			if(m_CallTransferred != null)
			{
				m_CallTransferred(strAlertingNumber, strDestNumber);
			}
		}

		/// <summary>
		/// Forwards a card's consultation-call request, with number and names, to the COM host.
		/// </summary>
		private void User_ConsultationCall(object sender, string DestNo, string firstname, string lastname)
		{
			if(m_MakeConsultCall != null)
			{
				m_MakeConsultCall(DestNo, firstname, lastname);
			}
		}
		#endregion


		#region Local Event Handlers


		/// <summary>
		/// A minimized window's location is not recorded, so Left and Top keep returning the last
		/// normal position.
		/// </summary>
		private void BlfForm_LocationChanged(object sender, System.EventArgs e)
		{
			if(this.WindowState != FormWindowState.Minimized)
			{
				m_Left = base.Left;
				m_Top = base.Top;
			}
		}


		#endregion Local Event Handlers


		#region forces

		/// <summary>
		/// Filters out one non-client mouse message before normal processing.
		/// </summary>
		protected override void WndProc(ref System.Windows.Forms.Message m)
		{
            // We don't want to allow the resizing in attached mode for W2K and XP
            // Must be done after the form has been created (refence Search fot WM_NCLButtonDown in book switching program)
            if(m.Msg == 0x0A1 )
			{
				// While attached, a non-client press with hit-test code 12 returns without calling
				// base.WndProc, so Windows never starts the drag; other codes, and every press
				// while detached, are handled normally.
				if(m.WParam.ToInt32() == 12 && this.Attached)
				{
					return;	// Dont allow resizing
				}
			}
			base.WndProc(ref m);
		}
		#endregion Forces

		#region Local event handler

		/// <summary>
		/// Minimized sizes are ignored, so Width and Height keep the last normal dimensions.
		/// </summary>
		private void BlfForm_SizeChanged(object sender, System.EventArgs e)
		{
			if(this.WindowState != FormWindowState.Minimized)
			{
				m_Width = base.Width;
				m_Height = base.Height;
			}
		}

		#endregion

		#region local

		/// <summary>
		/// Falls back to Name display when the panel does not exist.
		/// </summary>
		internal UserControl.eTitleDisplayMode   GetCurrentTitleMode()
		{
			if(m_BlfPanel != null)
			{
				return m_BlfPanel.GetTitleMode();
			}
			return (UserControl.eTitleDisplayMode.Name);
		}

		#endregion

		#region Local methods

		/// <summary>
		/// Operator profile only. When the name changes, every card with the old PcxSite is renamed
		/// and the sites list swaps the entry. The reference and local marks then follow: for
		/// example, with ReferenceSite "A", an event from "A" to "B" with ReferenceSite false
		/// clears the mark, and with true it moves the mark to "B".
		/// </summary>
		internal void UpdateSiteName(SitePropertiesChangedEventArgs e)
		{
			if(Profile == 3)
			{
				// Set The new name for all concerned users
				if(e.OldName != e.NewName)
				{	
					UserControl User;
					UserEnumerator iEnum = m_UserArray.GetEnumerator();
					while(iEnum.MoveNext())
					{
						User = iEnum.Current;
						if (User.PcxSite == e.OldName)
						{
							User.PcxSite = e.NewName;
						}
					}

					m_SitesFilter.RemoveFromList(e.OldName);
					m_SitesFilter.AddToList(e.NewName, true);
				}

				// A site that becomes the reference is adopted only when no reference is set yet.
				if (m_SitesFilter.ReferenceSite == string.Empty &&
					e.ReferenceSite)
				{
					m_SitesFilter.ReferenceSite = e.NewName;
				} 
				else if (m_SitesFilter.ReferenceSite == e.OldName)
				{
					if (e.ReferenceSite)
						m_SitesFilter.ReferenceSite = e.NewName;
					else
						m_SitesFilter.ReferenceSite = string.Empty;
				}

					
				if (m_SitesFilter.LocalSite == string.Empty &&
					e.LocalSite)
				{
					m_SitesFilter.LocalSite = e.NewName;
				} 
				else if (m_SitesFilter.LocalSite == e.OldName)
				{
					if (e.LocalSite)
						m_SitesFilter.LocalSite = e.NewName;
					else
						m_SitesFilter.LocalSite = string.Empty;
				}
			}
		}

		/// <summary>
		/// Builds one card without sorting or redrawing, which lets bulk loads call it per device
		/// and refresh once; the card's events are wired here and unwired in RemoveUser, and the
		/// card is registered in m_UserArray and in each of the three filters.
		/// </summary>
		public void AddUsers(Device CurrentDevice, string SiteGuid)
		{	
			UserData UserPanel = new UserData();
			UserPanel.Device = CurrentDevice;

			UserControl User = new UserControl();
			User.UserData = UserPanel;
			User.SiteGuid = SiteGuid;
			User.LocalExt = MyExt;
            
			User.EdnLabel = m_szEdnLabel;
			User.Office2Label = m_szBusiness2Label;
			User.HomeLabel = m_szHomeLabel;
			User.MobileLabel = m_szMobileLabel;
			User.OtherLabel = m_szOtherLabel;

			User.ChangedView += new ChangedViewEventHandler(this.User_ChangedView);
			User.TransferEvent += new TransferEventHandler(this.User_TransferEvent);
			User.ConsultationCall += new ConsultationCallEventHandler(this.User_ConsultationCall);
			m_UserArray.Add(User);
			
			if(m_PersonsFilter != null)
			{
				m_PersonsFilter.AddToList(User);
			}

			if(m_GroupsFilter != null)
			{
				m_GroupsFilter.AddToList(User);
			}

			if(m_SitesFilter != null)
			{
				m_SitesFilter.AddToList(User);
			}
		}

		/// <summary>
		/// Single-device version used for devices that appear later: adds the card, then updates
		/// titles, sorts and redraws.
		/// </summary>
		public void AddUsersWithRefresh(Device CurrentDevice, string SiteGuid)
		{	
			AddUsers(CurrentDevice, SiteGuid);

			m_BlfPanel.UpdateTitles();

			m_UserArray.Sort(m_BlfPanel.CurrentComparer, UserArray.eArray.Cards);
			m_BlfPanel.UserChangedList();

		}

		/// <summary>
		/// Finds the card by device number and the device's own site GUID; when there is no match
		/// nothing happens, otherwise the card leaves the panel and the array and the rest is
		/// re-sorted.
		/// </summary>
		public void DeleteUsers(Device CurrentDevice, string SiteGuid)
		{
			UserControl User = FindUserFromEdn(CurrentDevice.Number, CurrentDevice.Site.GUID);

			if (User != null)
			{
				if(m_BlfPanel.Controls.Contains(User))
				{
					m_BlfPanel.Controls.Remove(User);
				}
				RemoveUser(User);

				m_UserArray.Sort(m_BlfPanel.CurrentComparer, UserArray.eArray.Cards);
				m_BlfPanel.UserChangedList();
			}
		}

		/// <summary>
		/// When the modified device is the host's own extension, central services reload the user's
		/// properties; the card then refreshes itself and the cards are re-sorted, since the
		/// changed fields may move it.
		/// </summary>
		public void ModifyUsers(Device CurrentDevice, string SiteGuid)
		{
			// update my <informations
			if(MyExt.Address == CurrentDevice.Number)
			{
				m_CentralServices.GetUserProperties();
			}

			UserControl User = FindUserFromEdn(CurrentDevice.Number, CurrentDevice.Site.GUID);

			if (User != null)
			{
				User.PropertyUserChanged();

				m_UserArray.Sort(m_BlfPanel.CurrentComparer, UserArray.eArray.Cards);
				m_BlfPanel.UserChangedList();
			}
		}


		/// <summary>
		/// Null is ignored; handlers are removed before the card leaves the array, and an error
		/// from Remove is swallowed so the panel still drops the card.
		/// </summary>
		private void RemoveUser(UserControl CurrentUser)
		{
			if (CurrentUser != null)
			{
				CurrentUser.ChangedView -= new ChangedViewEventHandler(this.User_ChangedView);
				CurrentUser.TransferEvent -= new TransferEventHandler(this.User_TransferEvent);
				CurrentUser.ConsultationCall -= new ConsultationCallEventHandler(this.User_ConsultationCall);

				try
				{
					m_UserArray.Remove(CurrentUser);
				}
				catch{}

				m_BlfPanel.RemoveControl(CurrentUser);
			}
		}

		/// <summary>
		/// A saved position of -1 on either axis means no saved position, so Windows chooses the
		/// location; otherwise the stored point is used.
		/// </summary>
		private void RegistryReadSettings()
		{
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Reading settings from registry");
			cRegistry myRegistry = new cRegistry();

			int Top = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFStartPosY", -1);
			int Left = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFStartPosX", -1);

			if(Top == -1 | Left == -1)
			{
				StartPosition = FormStartPosition.WindowsDefaultLocation;
			}
			else
			{
				StartPosition = FormStartPosition.Manual;
				Location = new Point(Left, Top);
			}
			
			// The current Width and Height getters serve as defaults, so missing values keep the
			// constructor's 867 by 627.
			Width  = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFWidth", Width);
			Height = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFHeight", Height);
			// With no saved value, the tab strip is 100 pixels wide.
			m_FilterWidth = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFFilterWidthPersons", 100);
			this.tabControl.Width = m_FilterWidth;

			// Example: a stored 5 with three tab pages fails the check and falls back to 1.
			m_StartTabVal = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFStartTab", 1);
			if(m_StartTabVal >= tabControl.TabPages.Count || m_StartTabVal < 0 )
			{
				m_StartTabVal = 1;
			}

			m_CurrentFilterVal = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFStartFilter", string.Empty);

			// Each phone label falls back to its localized default text when the registry has no
			// value.
			m_szEdnLabel	  = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFOfficePhoneLabel",  Localizer.GetString("2467=Office"));
			m_szBusiness2Label= myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFOffice2PhoneLabel", Localizer.GetString("2471=Office2"));
			m_szHomeLabel	  = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFHomePhoneLabel",   Localizer.GetString("2472=Home"));
			m_szMobileLabel   = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFMobilePhoneLabel", Localizer.GetString("2473=Mobile"));
			m_szOtherLabel	  = myRegistry.GetValue(BlfForm.strBaseRegistryKey, "BLFOtherPhoneLabel",  Localizer.GetString("2474=Other"));
		}



		/// <summary>
		/// Position and size are written only when not minimized; tab-strip width, selected tab and
		/// filter selection are always written.
		/// </summary>
		private void RegistrySaveSettings()
		{
			if(m_GLog != null)
				m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Saving settings to registry");
			cRegistry myRegistry = new cRegistry();

			if(this.WindowState != FormWindowState.Minimized)
			{
				myRegistry.SetValue(BlfForm.strBaseRegistryKey, "BLFStartPosY", this.Location.Y);
				myRegistry.SetValue(BlfForm.strBaseRegistryKey, "BLFStartPosX", this.Location.X);

				myRegistry.SetValue(BlfForm.strBaseRegistryKey, "BLFWidth", Width);
				myRegistry.SetValue(BlfForm.strBaseRegistryKey, "BLFHeight", Height);
			}
			myRegistry.SetValue(BlfForm.strBaseRegistryKey, "BLFFilterWidthPersons", m_FilterWidth);
			myRegistry.SetValue(BlfForm.strBaseRegistryKey, "BLFStartTab", this.tabControl.SelectedIndex);
			myRegistry.SetValue(BlfForm.strBaseRegistryKey, "BLFStartFilter", this.m_CurrentFilterVal);
			
		}

		/// <summary>
		/// Parses the name as "Last,First", "First Last" or a single last name; more than two words
		/// leaves both parts empty. Among cards whose Edn equals strEdn, in array order, the first
		/// that fits one of the rules below is returned after GetPartialUserProfile. Example: "Doe,
		/// John" gives last "Doe" and first "John". Site is not considered.
		/// </summary>
		public UserControl FindUserFromNameEdn(string strName, string strEdn)
		{
			string firstname = string.Empty;
			string lastname = string.Empty;
			string[] strTab;

			if(strName.IndexOf(',') != -1)
			{
				strTab = strName.Split(',');
				if(strTab.GetLength(0) == 2)
				{
					firstname = strTab[1];
					lastname = strTab[0];
				}
			}
			else
			{
				strTab = strName.Split(' ');
				if(strTab.GetLength(0) == 1)
				{
					lastname = strTab[0];
				}
				if(strTab.GetLength(0) == 2)
				{
					firstname = strTab[0];
					lastname = strTab[1];
				}
			}

			firstname = firstname.Trim();
			lastname = lastname.Trim();

			UserEnumerator iEnum = this.m_UserArray.GetEnumerator();
				while(iEnum.MoveNext())
				{
					if(((UserControl)(iEnum.Current)).Edn == strEdn)
					{
						// An empty parse result, such as from "A B C", accepts the first card with
						// that Edn.
						if(firstname != string.Empty || lastname != string.Empty)
						{
							if((((UserControl)(iEnum.Current)).FirstName == strName) ||
								(((UserControl)(iEnum.Current)).LastName == strName))
							{
								((UserControl)(iEnum.Current)).GetPartialUserProfile();
								return(iEnum.Current);
							}
							if(((UserControl)(iEnum.Current)).FirstName == firstname)
							{
								if(((UserControl)(iEnum.Current)).LastName == lastname)
								{
									((UserControl)(iEnum.Current)).GetPartialUserProfile();
									return(iEnum.Current);
								}
							}
							if(((UserControl)(iEnum.Current)).LastName == lastname && firstname == string.Empty)
							{
								((UserControl)(iEnum.Current)).GetPartialUserProfile();
								return(iEnum.Current);
							}
							if(((UserControl)(iEnum.Current)).FirstName == firstname && lastname == string.Empty)
							{
								((UserControl)(iEnum.Current)).GetPartialUserProfile();
								return(iEnum.Current);
							}
						}
						else
						{
							((UserControl)(iEnum.Current)).GetPartialUserProfile();
							return(iEnum.Current);
						}
					}
				}
			return null;
		}

		/// <summary>
		/// Returns the first card matching both extension number and site GUID, or null.
		/// </summary>
		public UserControl FindUserFromEdn(string szEdn, string szSiteGuid)
		{
			UserEnumerator iEnum = this.m_UserArray.GetEnumerator();
			while(iEnum.MoveNext())
			{
				if((((UserControl)(iEnum.Current)).Edn == szEdn) && (((UserControl)(iEnum.Current)).SiteGuid == szSiteGuid))
				{
					return(iEnum.Current);
				}
			}

			return null;
		}

		/// <summary>
		/// Compares against "FirstName LastName" joined by a single space, across all sites; the
		/// first match wins.
		/// </summary>
		public UserControl FindUserFromName(string szFullName)
		{
			string szTmpName = string.Empty;
			UserEnumerator iEnum = this.m_UserArray.GetEnumerator();
			while(iEnum.MoveNext())
			{
				szTmpName = (((UserControl)(iEnum.Current)).FirstName) + " " + (((UserControl)(iEnum.Current)).LastName);
				if(szTmpName == szFullName)
				{
					return(iEnum.Current);
				}
			}
			return null;
		}

		/// <summary>
		/// Same name rule, but the card must also belong to szSiteGuid.
		/// </summary>
		public UserControl FindUserFromName(string szFullName, string szSiteGuid)
		{
			string szTmpName = string.Empty;
			UserEnumerator iEnum = this.m_UserArray.GetEnumerator();
			while(iEnum.MoveNext())
			{
				szTmpName = (((UserControl)(iEnum.Current)).FirstName) + " " + (((UserControl)(iEnum.Current)).LastName);
				if(szTmpName == szFullName)
				{
					if((((UserControl)(iEnum.Current)).SiteGuid == szSiteGuid))
					{
						return(iEnum.Current);
					}
				}
			}
			return null;
		}

		public void MoveUserToPreferred(UserControl userControl)
		{
			MoveUserToPreferred(userControl, true);
		}

		/// <summary>
		/// Resets the card's location, keeps it visible under any filter and hides it until the
		/// panel lays it out, detaches it from its current parent, then moves it to the Preferred
		/// list; bUpdateList false lets XmlLoadPreferredUsers move many cards and redraw once.
		/// </summary>
		public void MoveUserToPreferred(UserControl userControl, bool bUpdateList)
		{
			userControl.Location = new System.Drawing.Point(0,0);
			userControl.FilterVisible = true;
			userControl.Visible = false;
			if (userControl.Parent != null)
			{
				System.Windows.Forms.Control ctrlParent = userControl.Parent as System.Windows.Forms.Control;
				ctrlParent.Controls.Remove(userControl);
			}
			this.m_UserArray.Move(userControl, UserArray.eArray.Preferred);
			
			if(bUpdateList)
			{
				m_BlfPanel.UserChangedList();
			}
		}

		/// <summary>
		/// Moves the card back to Cards, then sorts because the normal list is kept in comparer
		/// order.
		/// </summary>
		public void MoveUserToCards(UserControl userControl)
		{
			userControl.Visible = false;
			if (userControl.Parent != null)
			{
				System.Windows.Forms.Control ctrlParent = userControl.Parent as System.Windows.Forms.Control;
				ctrlParent.Controls.Remove(userControl);
			}
			this.m_UserArray.Move(userControl, UserArray.eArray.Cards);

			m_UserArray.Sort(m_BlfPanel.CurrentComparer, UserArray.eArray.Cards);
			m_BlfPanel.UserChangedList();
		}

		/// <summary>
		/// Writes one Person element per preferred card into a new PreferredUsers element and hands
		/// it to UpdateNode before saving; errors after the load are logged, not thrown.
		/// </summary>
		private void XmlSavePreferredUsers()
		{
			string szProfileXmlPath = General.GetConfigFileName();
			
			cBlfXmlDocument XmlDoc = new cBlfXmlDocument();
			XmlDoc.Load(szProfileXmlPath);

			try
			{
				System.Xml.XmlNode Profile;

				Profile = XmlDoc.CreateElement("PreferredUsers");

				System.Collections.IEnumerator localEnum = this.m_UserArray.GetArray(UserArray.eArray.Preferred).GetEnumerator();
				while(localEnum.MoveNext())
				{
					XmlNode PersonTag = XmlDoc.CreateElement("Person");

					// Entries have the form Edn@SiteGuid, for example "201@" followed by the GUID,
					// which XmlLoadPreferredUsers splits again on '@'.
					PersonTag.InnerText = ((UserControl)localEnum.Current).Edn + "@" + ((UserControl)localEnum.Current).SiteGuid;

					Profile.AppendChild(PersonTag);
				}

				XmlDoc.UpdateNode(Profile);
				XmlDoc.Save(szProfileXmlPath);
			} 
			catch (Exception e)
			{
				m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " " + e.Message);
			}
		}

		/// <summary>
		/// Reads the PreferredUsers node and, for each Person entry, finds the card by Edn and
		/// site, marks it preferred and moves it without redrawing; ShowThreadProc sorts and
		/// refreshes afterwards. An entry without '@' fails on strTable[1], and only that entry is
		/// logged and skipped.
		/// </summary>
		private void XmlLoadPreferredUsers()
		{
			string szProfileXmlPath = General.GetConfigFileName();
			
			cBlfXmlDocument XmlDoc = new cBlfXmlDocument();
			XmlDoc.Load(szProfileXmlPath);

			string	szEdn = string.Empty;
			string	szSiteGuid;
			UserControl userControl;

			try
			{
				System.Xml.XmlNode Profile;

				Profile = XmlDoc.GetNode("PreferredUsers");

				if(Profile != null)
				{
					XmlNodeList NodeList = Profile.ChildNodes;

					System.Collections.IEnumerator localEnum =  NodeList.GetEnumerator();

					while(localEnum.MoveNext())
					{
						XmlNode xmlNodePerson = (XmlNode)localEnum.Current;

						if(xmlNodePerson.Name.Equals("Person"))
						{
							string[] strTable = xmlNodePerson.InnerText.Split('@');
							try
							{
								szEdn = strTable[0];
								szSiteGuid = strTable[1];
								userControl = FindUserFromEdn(szEdn, szSiteGuid);
								if(userControl != null)
								{
									userControl.Preferred = true;
									MoveUserToPreferred(userControl, false);
									m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Sending " + userControl.FirstName + " " + userControl.LastName + " to preferred view");
								}
								else
								{
									m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.VALIDATION, this.ToString()+ " Unable to find user with Edn " + xmlNodePerson.InnerText);
								}
							}
							catch (Exception exc)
							{
								m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " Unable to find Edn ans SiteGuid in: " + xmlNodePerson.InnerText + " " + exc.Message);
							}
						}
						m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " XmlLoadPreferredUsers: " + xmlNodePerson.InnerText);
					}
				}
			} 
			catch (Exception exc)
			{
				m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " " + exc.Message);
			}
		}


		/// <summary>
		/// bValid false saves the Move item's text in a 256-character buffer and removes the item
		/// by command; bValid true re-inserts it with the saved text, but only after an earlier
		/// removal.
		/// </summary>
		private void SetupSystemMenu(bool bValid)
		{
			//Get System Menu on main form
			int iMenuHandle = GetSystemMenu(Handle.ToInt32(), 0);
			if(bValid == true)
			{
				if(m_bMoveMenuRemoved)
				{
					// A position of SC_SIZE with flags 0 (by command) places Move just in front of
					// the Size entry.
					InsertMenu(iMenuHandle, (int)SC_SIZE, 0, (int)SC_MOVE, m_szMoveMenuText);
				}
			}
			else
			{

				// Remove System Menu while the Window is Attached		
				System.Text.StringBuilder sb = new System.Text.StringBuilder(256);

				m_bMoveMenuRemoved = true;

				// get the text of the move menu
				long lTextLen = GetMenuString(iMenuHandle, SC_MOVE, sb, (int)sb.Capacity, 0);
				// The length returned by GetMenuString bounds the copy, so only the item text is
				// kept.
				m_szMoveMenuText = sb.ToString().Substring(0, (int)lTextLen);

				RemoveMenu(iMenuHandle, (int)SC_MOVE, MF_BYCOMMAND);
			}
		}

		/// <summary>
		/// Runs on the connection thread. Operators connect with Connect(); other profiles use
		/// Connect(true) and lose the Sites tab. On success, each existing site contributes cards
		/// and device subscriptions, and operators also fill the sites filter with status,
		/// reference and local marks. Connected is raised in every case, with false on failure.
		/// </summary>
		private void ConnectionThreadProc ()
		{	
			bool bIsConnected;

			if(this.Profile == (int)BlfForm.eProfile.Operator)
			{
				bIsConnected = m_Supervision.Connect();
			}
			else
			{	
				bIsConnected = m_Supervision.Connect(true);
				// Non-operators are left with Persons (0) and Groups (1), so a saved start tab of
				// 2 is rejected in ShowThreadProc.
				tabControl.TabPages.Remove(tabPageSites);
			}

			if(bIsConnected)
			{
				try
				{
					m_Supervision.PbxList.Added += new ValtaZa.Supervision.SiteCollection.AddedEventHandler(this.PbxList_Added);
					m_Supervision.PbxList.Deleted += new ValtaZa.Supervision.SiteCollection.DeletedEventHandler(this.PbxList_Deleted);
					m_Supervision.PbxList.Modified += new ValtaZa.Supervision.SiteCollection.ModifiedEventHandler(this.PbxList_Modified);
				}
				catch(Exception restExc)
				{
					m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " " + restExc.Message);
				}

				System.Collections.IEnumerator iEnum = m_Supervision.PbxList.GetEnumerator();
				while(iEnum.MoveNext())
				{
					Site site =(Site) iEnum.Current;
					m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Adding site " + site.Name );

					System.Collections.IEnumerator iEnum2 = site.Devices.GetEnumerator();
					while(iEnum2.MoveNext())
					{
						Device device =(Device) iEnum2.Current;
						m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Adding device "+ device.Firstname + device.Name );
						AddUsers( device, site.GUID );
					}

					site.Devices.Added += new ValtaZa.Supervision.DeviceCollection.AddedEventHandler(this.Devices_Added);
					site.Devices.Deleted += new ValtaZa.Supervision.DeviceCollection.DeletedEventHandler(this.Devices_Deleted);
					site.Devices.Modified += new ValtaZa.Supervision.DeviceCollection.ModifiedEventHandler(this.Devices_Modified);


					// A site without a name is listed under its IP address, here and in the status
					// handler, so both refer to the same entry.
					string szSiteName = site.Name;

					if(szSiteName == string.Empty)
					{
						szSiteName = site.IPAddress; 
					}

					// Set White icon if the site is connected
					site.ConnectionStatusChangeEventHandler += new ValtaZa.Supervision.Site.ConnectionStatusChangeEventHandlerEventHandler(this.Site_ConnectionStatusChangeEventHandler);
					if(Profile == (int)BlfForm.eProfile.Operator)
					{
						if (site.ConnectionStatus != ValtaZa.Supervision.ConnectionStatus.InService)
						{
							m_SitesFilter.AddSiteOutOfService(szSiteName);
						}
						else
						{
							m_SitesFilter.AddToList(szSiteName);
						}

						//Determine if the site is reference site
						if(site.Reference == true)
						{
							m_SitesFilter.ReferenceSite = szSiteName;
						}

						//Determine if the site is the local one.
						if(site.Location == ValtaZa.Supervision.SiteLocation.Local)
						{
							m_SitesFilter.LocalSite = szSiteName;
						}
						
					}
				}
			}

			// The result is stored before the event thread starts, so DisplayBlf sees it when the
			// host reacts to Connected.
			this.m_bConnectionRes = bIsConnected;
			m_EventThread = new System.Threading.Thread(new System.Threading.ThreadStart(this.EventThreadProc));
			m_EventThread.SetApartmentState(System.Threading.ApartmentState.STA);
			m_EventThread.Start();
		}

		/// <summary>
		/// Raises Connected through m_myForm; exceptions from the host's handler are logged so they
		/// do not end the thread with an unhandled exception.
		/// </summary>
		private void EventThreadProc()
		{
			try
			{
				if(m_myForm.m_Connected != null)
				{
					m_myForm.m_Connected(m_bConnectionRes);
				}
			}
			catch(Exception e)
			{
				// Avoid assert because it will stop the process.
				m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " " + e.Message);
			}
		}




		/// <summary>
		/// Runs once per form, because the flag is set on the first entry. It loads teams, picks
		/// the saved start tab (or resets the index to 0 if it is out of range), restores the saved
		/// filter selection or, for operators on tab 1, the filter's local site, moves preferred
		/// cards, sorts, shows the form, starts the timer and finally blocks in the message loop.
		/// </summary>
		private void ShowThreadProc()
		{
			// Prevents from double entering
			if(!ShowThreadProcStarted)
			{
				try
				{
					ShowThreadProcStarted = true;
					m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ "  ShowThreadProc()");
					m_AppContext.MainForm = m_myForm;

					m_GroupsFilter.XmlLoadTeams();
		
					if(m_StartTabVal < this.tabControl.TabPages.Count)
					{
						this.tabControl.SelectedIndex = m_StartTabVal;
					}
					else
					{
						m_StartTabVal = 0;
					}

					// Equivalent to CurrentBlfFilter, read right after the start tab was selected.
					IBlfFilter currentFilter = (IBlfFilter)tabControl.SelectedTab.Controls[0];

					m_BlfPanel.SetFilterControl(currentFilter);

					if(m_CurrentFilterVal != string.Empty)
					{
						currentFilter.SelectedItem = m_CurrentFilterVal;
					}	
					else if(this.Profile == (int)BlfForm.eProfile.Operator && m_StartTabVal == 1)
					{
						currentFilter.SelectedItem = CurrentBlfFilter.LocalSite;
					}

					XmlLoadPreferredUsers();
					m_UserArray.Sort(m_BlfPanel.CurrentComparer, UserArray.eArray.Cards);
					Refresh(this);
					SetVisible(this, true);					

					m_bBlfVisible = true;
					// set the start up timer
					StartUptimer.Start();

					// Blocks this thread for the lifetime of m_AppContext, so nothing after this
					// call runs until the loop ends.
					RunApplication(m_AppContext);
				}
				catch(Exception e)
				{
					m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " ShowThreadProc() " + e.Message + " "+e.StackTrace);
				}
			}
		}



		/// <summary>
		/// Does nothing when the context or its MainForm is null; if the form belongs to another
		/// thread, the call re-enters there through Invoke, otherwise Application.Run pumps
		/// messages on the current thread until the context's main form closes.
		/// </summary>
		private void RunApplication(ApplicationContext m_AppContext)
		{
			// when you call Application.Run you need to be in the right context
			// this means calling the method with the ApplicationContext needs to 
			// be called with Invoke, not calling the method directly using the 
			// this pointer
			if(m_AppContext != null && m_AppContext.MainForm != null)
			{
				if(m_AppContext.MainForm.InvokeRequired)
				{
					DelegateRunApplication Delegate = new DelegateRunApplication(this.RunApplication);
					object[] args = new object[1];
					args[0] = m_AppContext;
					m_AppContext.MainForm.Invoke(Delegate, args);
				}
				else
				{
					System.Windows.Forms.Application.Run(m_AppContext);
				}
			}
		}


		/// <summary>
		/// DelegateRefresh takes no arguments, so the method group Refresh binds to the form's own
		/// parameterless Control.Refresh and not to this overload.
		/// </summary>
		void  Refresh(Control ctrl)
		{
			if(ctrl.InvokeRequired)
			{
				DelegateRefresh Delegate = new DelegateRefresh(Refresh);
				this.Invoke(Delegate);
			}
			else
			{
				ctrl.Refresh();
			}
		}

		/// <summary>
		/// The single delayed tick reapplies the filter and titles once the form is shown, then
		/// stops the timer.
		/// </summary>
		private void StartUptimer_Tick(object sender, System.EventArgs e)
		{
			m_BlfPanel.ApplyFilter();
			m_BlfPanel.UpdateTitles();
			this.StartUptimer.Stop();
		}

		/// <summary>
		/// Starts a new STA show thread on each call; ShowThreadProc's flag makes later threads
		/// exit at once.
		/// </summary>
		private void ShowMyBlf()
		{
			try
			{
				m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + " ShowMyBlf()");
				m_ShowThread = new System.Threading.Thread(new System.Threading.ThreadStart(ShowThreadProc));
				m_ShowThread.SetApartmentState(System.Threading.ApartmentState.STA);
				m_ShowThread.Start();
			}
			catch(Exception e)
			{
				m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " ShowMyBlf() " + e.Message + " "+e.StackTrace);
			}
		}

		/// <summary>
		/// The registry Help value, default AOCHelp.chm, is combined with the executable's folder;
		/// a rooted value replaces the folder, as Path.Combine does.
		/// </summary>
		internal static string GetHelpFile()
		{
			cRegistry cReg = new cRegistry();
			string HelpFileName = cReg.GetValue(BlfForm.strBaseRegistryKey, "Help", "AOCHelp.chm");
			string strAssemblyBaseDir = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath);
			return (System.IO.Path.Combine(strAssemblyBaseDir,HelpFileName));
		}

		#endregion Local methods

		#region Public methods

		/// <summary>
		/// Ignored until the connection succeeded; the first show starts the show thread, later
		/// calls toggle Visible on m_myForm, and a hide before the first show does nothing.
		/// </summary>
		public void DisplayBlf(bool bVisible)
		{
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + " DisplayBlf() bVisible=" + bVisible.ToString() +  "  m_bConnectionRes=" +m_bConnectionRes.ToString() );

			if(this.m_bConnectionRes)
			{
				if(bVisible)
				{
					if(!this.m_bBlfVisible)
					{
						ShowMyBlf();
					}
					else
					{
						m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + "   DisplayBlf() m_myForm.Visible=" + bVisible.ToString());

						m_myForm.Visible = true;
					}
				}
				else
				{
					if(!this.m_bBlfVisible)
					{
						//BlfForm still not loaded, do nothing
						m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + "   DisplayBlf() do nothing");
					}
					else
					{
						m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString() + "   DisplayBlf() m_myForm.Visible=" + bVisible.ToString());
						m_myForm.Visible = false;
					}
				}
			}
		}

		/// <summary>
		/// Returns true as soon as the thread starts; the real outcome reaches the host through the
		/// Connected event.
		/// </summary>
		public bool Connect()
		{
			m_myForm = this;

			m_ConnectionThread = new System.Threading.Thread(new System.Threading.ThreadStart(this.ConnectionThreadProc));
			m_ConnectionThread.SetApartmentState(System.Threading.ApartmentState.STA);
			m_ConnectionThread.Start();

			return true;
		}

		/// <summary>
		/// Unhooks site-status and site-collection handlers, logging any error (for example when no
		/// session is set), then disconnects supervision when a session exists.
		/// </summary>
		public void Disconnect()
		{
			try
			{
				foreach(ValtaZa.Supervision.Site site in m_Supervision.PbxList)
				{
					site.ConnectionStatusChangeEventHandler -= new ValtaZa.Supervision.Site.ConnectionStatusChangeEventHandlerEventHandler(this.Site_ConnectionStatusChangeEventHandler);
				}
				m_Supervision.PbxList.Added -= new ValtaZa.Supervision.SiteCollection.AddedEventHandler(this.PbxList_Added);
				m_Supervision.PbxList.Deleted -= new ValtaZa.Supervision.SiteCollection.DeletedEventHandler(this.PbxList_Deleted);
				m_Supervision.PbxList.Modified -= new ValtaZa.Supervision.SiteCollection.ModifiedEventHandler(this.PbxList_Modified);
			}
			catch(Exception e)
			{
				if(m_GLog != null)
					m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " " + e.Message);
			}
			if(m_Session != null)
				m_Session.Supervision.Disconnect();
		}

		/// <summary>
		/// The point is always stored; once loaded it is applied through SetLocation on the form's
		/// thread, otherwise BlfForm_Load calls this method again after setting bIsLoaded.
		/// </summary>
		public void SetPosition(int PosX, int PosY)
		{
			ptPosition = new Point(PosX, PosY);
			if(bIsLoaded)
			{
				SetLocation(this, ptPosition);
			}
			else
			{
				bSetPositionRequiered = true;
			}
		}

        /// <summary>
        /// After load, these go through this class's setters to base; before load, the size is
        /// stored for BlfForm_Load to replay.
        /// </summary>
        public void SetSize(int Width, int Height)
        {
            if (bIsLoaded)
            {
                this.Width = Width;
                this.Height = Height;
            }
            else
            {
                bSetSizeRequiered = true;
                ptSize = new Size(Width, Height);
            }
        }

        public UserControl getEmployee(string szName, string szNumber)
        {
            // The same lookup as FindUserFromNameEdn, including its GetPartialUserProfile call on
            // a match.
            UserControl User = FindUserFromNameEdn(szName, szNumber);
            return User;
        }

		/// <summary>
		/// Rebuilds m_CurrentGroup with every card whose Group equals szGroup exactly and returns
		/// the count, which bounds getCurrentGroupItem.
		/// </summary>
		public int SelectGroup(string szGroup)
		{
			int iCount = 0;
			m_CurrentGroup.Clear();
			UserEnumerator iEnum = this.m_UserArray.GetEnumerator();
			while(iEnum.MoveNext())
			{
				if(((UserControl)iEnum.Current).Group == szGroup)
				{
					m_CurrentGroup.Add(iEnum.Current);
					iCount++;
				}
			}
			return iCount;
		}

		public UserControl getCurrentGroupItem(int num)
		{
			// Example: after a group of 3, indexes 0 to 2 return cards and 3 returns null; a
			// negative index is not checked here and reaches the ArrayList indexer.
			if(num < m_CurrentGroup.Count)
			{
				return (UserControl) m_CurrentGroup[num];
			}
			else
			{
				return null;
			}
		}

		/// <summary>
		/// Undoes the last search: restores the highlighted card's view (preferred cards keep
		/// theirs) and the saved title.
		/// </summary>
		private void ReinitSearch()
		{
			// Remove this tag if item was get by search
			if(m_LastSelectedUser != null)
			{
				// Reinit the user to is initial display size and highlight setting
				if(!m_LastSelectedUser.Preferred)
					m_LastSelectedUser.FullView = m_LastSelectedUserFullView;

				m_LastSelectedUser.Highlight = false;
				m_LastSelectedUser.Refresh();
			}

			// Remove Searching from form title
			if(FormTitle != string.Empty)
			{
				this.Text = FormTitle;
				FormTitle = string.Empty;
			}
		}

		/// <summary>
		/// Last search term; repeating the same term skips the whole search.
		/// </summary>
		private string	m_szUsername = string.Empty;
		/// <summary>
		/// A case-insensitive prefix match against "LastName FirstName"; a null or empty term
		/// matches every card and so clears the search, and commas become spaces so "Doe,John"
		/// matches "Doe John".
		/// </summary>
		public bool SearchUser(string szUsername)
		{
			bool retVal = false;

			if(szUsername != m_szUsername)
			{
				m_szUsername = szUsername;

				this.SuspendLayout();
				ReinitSearch();

				if( szUsername == null )
				{
					szUsername = string.Empty;
				}
				else if(szUsername != string.Empty)
				{
					// Redefine the comma used by the search
					szUsername = szUsername.Replace(',', ' ');

					// Save title form not to lost it
					FormTitle = this.Text;

					// Set the text title
					this.Text = this.Text + " - "+"Searching "+szUsername;
				}
				// The match count decides what happens next: exactly one match selects its group
				// and highlights it, any other count puts the filter back on its default item.
				m_CurrentGroup.Clear();
				int iCount = 0;
				UserEnumerator iEnum = this.m_UserArray.GetEnumerator();
				UserControl User = null;

				string szTmpName = string.Empty;
				string szExtSiteName = string.Empty;

				while(iEnum.MoveNext())
				{
					// Extract the full name of the user
					szTmpName = ((UserControl)iEnum.Current).LastName + " "+ ((UserControl)iEnum.Current).FirstName;

					// Compare by extracted by the end user
					if(szTmpName.ToLower().StartsWith(szUsername.ToLower()))
					{
						iCount++;
						User = (UserControl)iEnum.Current;
						((UserControl)iEnum.Current).FilterVisible = true;
					}
					else
					{
						// "Preferred" users must always be visible, or else
						// they cannot be moved out of Preferred card...
						if(((UserControl)iEnum.Current).Preferred)
							((UserControl)iEnum.Current).FilterVisible = true;
						else
							((UserControl)iEnum.Current).FilterVisible = false;
					}
				}

				// Example: "do" matching "Doe John" and "Dowd Ann" gives 2, so no card is
				// highlighted.
				if(iCount == 1)
				{
					// Confirmation that only one user exists with given name/Ext
					if(User != null)
					{
						// A card with a group switches to the Groups tab, selects that group and
						// fills m_CurrentGroup through SelectGroup.
						if(User.Group != string.Empty)
						{
							if(this.CurrentBlfFilter != this.m_GroupsFilter)
							{
								tabControl.SelectedTab = tabPageGroups; 
							}

							CurrentBlfFilter.SelectDefaultItem();
							CurrentBlfFilter.SelectedItem = User.Group;
							SelectGroup(User.Group);
						}

						m_LastSelectedUser = User;
						// The card's view is saved before forcing full view, so ReinitSearch can
						// restore it.
						m_LastSelectedUserFullView = User.FullView;
						User.FullView = true;
						User.Highlight = true;									// Attach a tag to the user item
						User.Refresh();
					}
				}
				else
				{
					if(!CurrentBlfFilter.IsDefaultItem() )
					{
						// refresh display
						CurrentBlfFilter.SelectDefaultItem();
					}
				}

				m_BlfPanel.UserChangedList();
				this.ResumeLayout();
			}
			return retVal;
		}

        /// <summary>
        /// get the assistant for this group
        /// </summary>
        /// <param name="szGroup">the group to be checked</param>
        /// <returns>if it exists a user with thr right group & IsAssistant than return User else null</returns>
        public UserControl getGroupAssistant(string szGroup)
		{
			// Scans in m_UserArray order and stops at the first assistant of the group.
			UserControl User = null;
			UserEnumerator iEnum = this.m_UserArray.GetEnumerator();
			while(iEnum.MoveNext())
			{
				if(((UserControl)iEnum.Current).Group == szGroup && 
					((UserControl)iEnum.Current).IsAssistant == true)
				{
					User = (UserControl)iEnum.Current; 
					break;
				}
			}
			return User;
		}

		/// <summary>
		/// Hidden from COM because StringCollection is not exposed there; it returns the groups
		/// filter's list.
		/// </summary>
		[ComVisible(false)]
		public System.Collections.Specialized.StringCollection GroupList()
		{
			return m_GroupsFilter.GetList();
		}

		/// <summary>
		/// The last argument tells the groups filter whether its tab is the one currently shown.
		/// </summary>
		[ComVisible(false)]
		public void ChangeTeam(UserControl User, string szTeam )
		{
			if(CurrentBlfFilter == m_GroupsFilter)
			{
				m_GroupsFilter.ChangeTeam(User, szTeam, true);
			}
			else
			{
				m_GroupsFilter.ChangeTeam(User, szTeam, false);
			}
		}

		#endregion Public methods

		#region Local Event handlers
		
        /// <summary>
        /// Connection from supervison
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="CnxStatus"></param>
		private void Site_ConnectionStatusChangeEventHandler(object sender, ConnectionStatusEventArgs CnxStatus)
		{
			if(Profile == (int)BlfForm.eProfile.Operator)
			{
				Site site = sender as Site;
				if (site != null)
				{
					string szSiteName = site.Name;
			
					if(szSiteName == string.Empty)
					{
						szSiteName = site.IPAddress; 
					}
							
					if (site.ConnectionStatus != ValtaZa.Supervision.ConnectionStatus.InService)
					{
						m_SitesFilter.AddSiteOutOfService(szSiteName);
					}
					else
					{
						m_SitesFilter.RemoveSiteOutOfService(szSiteName);
					}
				}
			}
		}

		#endregion

		#region UIThread

        /// <summary>
        /// Hide UI-thread
        /// </summary>
        /// <param name="ctrl">The control</param>
        /// <param name="bVisible">visibility</param>
		private void SetVisible(Control ctrl, bool bVisible)
		{
			if(ctrl.InvokeRequired)
			{
				DelegateControlVisible Delegate = new DelegateControlVisible(this._SetVisible);
				object[] args = new object[2];
				args[0] = ctrl;
				args[1] = bVisible;
				this.Invoke(Delegate, args);
			}
			else
			{
				_SetVisible(ctrl, bVisible);
			}
		}

		/// <summary>
		/// The list is rebuilt before showing, so the cards are laid out when the window appears.
		/// </summary>
		private void _SetVisible(Control ctrl, bool bVisible)
		{
			if(bVisible == true)
			{
				m_BlfPanel.UserChangedList();;
			}
			ctrl.Visible = bVisible;
		}

		/// <summary>
		/// Same marshalling pattern as SetVisible, used by SetPosition after load.
		/// </summary>
		private void SetLocation(Control ctrl, Point pt)
		{
			if(ctrl.InvokeRequired)
			{
				DelegateControlLocation Delegate = new DelegateControlLocation(this._SetLocation); 
				object[] args = new object[2];
				args[0] = ctrl;
				args[1] = pt;
				this.Invoke(Delegate, args);
			}
			else
			{
				_SetLocation(ctrl, pt);
			}
		}

		private void _SetLocation(Control ctrl, Point pt)
		{
			ctrl.Location = pt;
		}

		#endregion

		#region Load & Activate

		/// <summary>
		/// bIsLoaded is set first so that Attached and the replayed SetPosition and SetSize calls
		/// take their live branches; Attached = Attached still runs the setter because
		/// bValidateAttachement is true on the first pass.
		/// </summary>
		private void BlfForm_Load(object sender, System.EventArgs e)
		{
			m_GLog.Add(Assembly.AOC_BLF, Severity.Info, Category.VALIDATION, this.ToString()+ " Loaded");
			bIsLoaded = true;
    	
            // set the validation value
			Attached = Attached;

			// A deferred position of (0,0), or a deferred size of zero, is not replayed because
			// IsEmpty is then true.
			if(bSetPositionRequiered == true && !ptPosition.IsEmpty)
			{				
				SetPosition(ptPosition.X, ptPosition.Y);
				bSetPositionRequiered = false;
			}

			if(bSetSizeRequiered == true && !ptSize.IsEmpty)
			{				
				SetSize(ptSize.Width, ptSize.Height);
				bSetSizeRequiered = false;
			}
		}

		/// <summary>
		/// Notifies the host that the form came to the front; a failing handler is logged so
		/// activation goes on.
		/// </summary>
		private void BlfForm_Activated(object sender, System.EventArgs e)
		{       
			try
			{
				if(m_FormActivated != null)
				{
					m_FormActivated();
				}
			}
			catch(Exception exc)
			{
				m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString()+ " " + exc.Message);
			}
		}

		#endregion

		#region Local Event Handlers

		/// <summary>
		/// Remembers the current filter's selection so RegistrySaveSettings can restore it at the
		/// next start.
		/// </summary>
		private void m_CurrentFilter_FilterChanged(object sender, System.EventArgs e)
		{
			if(CurrentBlfFilter != null)
			{
				this.m_CurrentFilterVal = CurrentBlfFilter.SelectedItem;
			}
			else
			{
				this.m_CurrentFilterVal = string.Empty;
			}
		}
		#endregion

		/// <summary>
		/// Records the tab-strip width after a drag so it is saved in the registry.
		/// </summary>
		private void splitter1_SplitterMoved(object sender, System.Windows.Forms.SplitterEventArgs e)
		{
			m_FilterWidth = this.tabControl.Width;
		}

		/// <summary>
		/// Hidden from COM; Operator = 3 is the value behind the literal 3 compared with Profile
		/// elsewhere.
		/// </summary>
		[ComVisible(false)]
		public enum eProfile
		{
			Basic    = 0,
			Pro      = 1,
			Team     = 2,
			Operator = 3
		}

		#region iBlfForm implementation

		/// <summary>
		/// Explicit IBlfForm members forward to the form itself.
		/// </summary>
		FormWindowState IBlfForm.WindowState
		{
			get
			{
				return this.WindowState;
			}
			set
			{
				this.WindowState = value;
			}
		}
		/// <summary>
		/// Goes through the normal Closing path, so BlfClosing subscribers can still keep the form
		/// open.
		/// </summary>
		void IBlfForm.Close()
		{
			this.Close();
		}
		void IBlfForm.BringToFront()
		{
			this.BringToFront();
		}

		#endregion iBlfForm implementation

	}
}
