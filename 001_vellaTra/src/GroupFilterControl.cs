namespace vellaTra
{
	using System;
	using System.Collections;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;
	using System.Xml;

	using TorviRen;

	/// <summary>
	/// The Groups list: the teams the user makes of the supervised users. A card joins a team
	/// from its menu or by being dropped on it. The teams are kept in Blf.config:
	/// &lt;Teams&gt;&lt;Team Name="..."&gt;&lt;Person&gt;Edn@SiteGuid&lt;/Person&gt;...&lt;/Team&gt;&lt;/Teams&gt;.
	/// </summary>
	[ComVisible(false)]
	public class GroupFilterControl : FilterControl
	{
		private string m_szTeamManagement;
		private bool m_bEditableTeams;
		private bool m_bTeamsLoaded;
		// Members read from the file whose card is not there (a site out of service); they are
		// written back as they were.
		private ArrayList m_MissingMembers = new ArrayList();

		public GroupFilterControl()
		{
			this.Name = "GroupFilterControl";
		}

		/// <summary>
		/// Name of the card property that holds the team.
		/// </summary>
		public string TeamManagement
		{
			get { return m_szTeamManagement; }
			set { m_szTeamManagement = value; }
		}

		/// <summary>
		/// Cards may be dropped on a team.
		/// </summary>
		public bool EditableTeams
		{
			get { return m_bEditableTeams; }
			set
			{
				m_bEditableTeams = value;
				listFilter.AllowDrop = value;
			}
		}

		/// <summary>
		/// Puts the card in the team (none when empty). The team joins the list, and the filter
		/// is applied again when this list is the one shown.
		/// </summary>
		public void ChangeTeam(UserControl User, string szTeam, bool bIsCurrent)
		{
			User.Group = szTeam;
			AddToList(szTeam);
			if (bIsCurrent)
			{
				ApplyFilter();
			}
			XmlSaveTeams();
		}

		public void XmlLoadTeams()
		{
			BlfForm form = this.ParentForm as BlfForm;
			cBlfXmlDocument XmlDoc = new cBlfXmlDocument();
			XmlDoc.Load(General.GetConfigFileName());
			m_MissingMembers.Clear();
			XmlNode Teams = XmlDoc.GetNode("Teams");
			if (Teams != null)
			{
				foreach (XmlNode Team in Teams.ChildNodes)
				{
					XmlAttribute name = Team.Attributes == null ? null : Team.Attributes["Name"];
					if (Team.Name != "Team" || name == null)
					{
						continue;
					}
					AddToList(name.Value);
					foreach (XmlNode Person in Team.ChildNodes)
					{
						string[] strTable = Person.InnerText.Split('@');
						UserControl User = (form != null && strTable.Length == 2) ? form.FindUserFromEdn(strTable[0], strTable[1]) : null;
						if (User != null)
						{
							User.Group = name.Value;
						}
						else
						{
							m_MissingMembers.Add(new string[] { name.Value, Person.InnerText });
						}
					}
				}
			}
			m_bTeamsLoaded = true;
		}

		/// <summary>
		/// Writes the teams of the list with their cards. Nothing is written before the teams
		/// were loaded, so the file's teams are never lost.
		/// </summary>
		public void XmlSaveTeams()
		{
			BlfForm form = this.ParentForm as BlfForm;
			if (!m_bTeamsLoaded || form == null)
			{
				return;
			}
			string szProfileXmlPath = General.GetConfigFileName();
			cBlfXmlDocument XmlDoc = new cBlfXmlDocument();
			XmlDoc.Load(szProfileXmlPath);
			try
			{
				XmlNode Teams = XmlDoc.CreateElement("Teams");
				foreach (string szTeam in GetList())
				{
					XmlElement Team = XmlDoc.CreateElement("Team");
					Team.SetAttribute("Name", szTeam);
					foreach (UserControl User in form.m_UserArray)
					{
						if (User.Group == szTeam)
						{
							Team.AppendChild(XmlDoc.CreateElement("Person")).InnerText = User.Edn + "@" + User.SiteGuid;
						}
					}
					foreach (string[] member in m_MissingMembers)
					{
						if (member[0] == szTeam)
						{
							Team.AppendChild(XmlDoc.CreateElement("Person")).InnerText = member[1];
						}
					}
					Teams.AppendChild(Team);
				}
				XmlDoc.UpdateNode(Teams);
				XmlDoc.Save(szProfileXmlPath);
			}
			catch (Exception e)
			{
				BlfForm.m_GLog.Add(Assembly.AOC_BLF, Severity.Error, Category.Application, this.ToString() + " " + e.Message);
			}
		}

		/// <summary>
		/// The cards of a renamed team follow it; those of a deleted one are in no team.
		/// </summary>
		protected override void RenameItem(string szOldItem, string szNewItem)
		{
			BlfForm form = this.ParentForm as BlfForm;
			if (form != null)
			{
				foreach (UserControl User in form.m_UserArray)
				{
					if (User.Group == szOldItem)
					{
						User.Group = szNewItem;
					}
				}
			}
			foreach (string[] member in m_MissingMembers)
			{
				if (member[0] == szOldItem)
				{
					member[0] = szNewItem;
				}
			}
			base.RenameItem(szOldItem, szNewItem);
			XmlSaveTeams();
		}

		protected override void OnItemAdded(string szItem)
		{
			XmlSaveTeams();
		}

		protected override void listFilter_DragOver(object sender, DragEventArgs e)
		{
			e.Effect = DragDropEffects.None;
			if (m_bEditableTeams && e.Data.GetDataPresent(typeof(UserControl)))
			{
				if (listFilter.IndexFromPoint(listFilter.PointToClient(new System.Drawing.Point(e.X, e.Y))) != ListBox.NoMatches)
				{
					e.Effect = DragDropEffects.Move;
				}
			}
		}

		protected override void listFilter_DragDrop(object sender, DragEventArgs e)
		{
			UserControl User = e.Data.GetData(typeof(UserControl)) as UserControl;
			BlfForm form = this.ParentForm as BlfForm;
			int index = listFilter.IndexFromPoint(listFilter.PointToClient(new System.Drawing.Point(e.X, e.Y)));
			if (User != null && form != null && index != ListBox.NoMatches)
			{
				form.ChangeTeam(User, listFilter.Items[index].ToString());
			}
		}
	}
}
