namespace vellaTra
{
	using System;
	using System.Drawing;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;

	using TorviRen;

	/// <summary>
	/// Asks for the PBX administrator's login and password before a site is added, removed or
	/// updated. LoginAdmin logs in through central services; AdminLogged is raised once the login
	/// is accepted. A refused login shows why and asks again; Cancel gives up.
	/// </summary>
	[ComVisible(false)]
	public class OperatorPassword : System.Windows.Forms.Form
	{
		public event EventHandler AdminLogged;

		// The login last accepted, offered next time.
		private static string s_szLastLogin = string.Empty;

		private Label labelLogin;
		private Label labelPassword;
		public TextBox txtLogin;
		public TextBox txtPassword;
		public Button btnOk;
		public Button btnCancel;

		public OperatorPassword()
		{
			this.labelLogin = new Label();
			this.labelPassword = new Label();
			this.txtLogin = new TextBox();
			this.txtPassword = new TextBox();
			this.btnOk = new Button();
			this.btnCancel = new Button();
			this.labelLogin.Location = new Point(12, 15);
			this.labelLogin.Size = new Size(80, 20);
			this.labelLogin.Text = "Login";
			this.txtLogin.Location = new Point(96, 12);
			this.txtLogin.Size = new Size(150, 20);
			this.txtLogin.MaxLength = 23;
			this.txtLogin.Text = s_szLastLogin;
			this.labelPassword.Location = new Point(12, 41);
			this.labelPassword.Size = new Size(80, 20);
			this.labelPassword.Text = "Password";
			this.txtPassword.Location = new Point(96, 38);
			this.txtPassword.Size = new Size(150, 20);
			this.txtPassword.PasswordChar = '*';
			this.btnOk.Location = new Point(84, 70);
			this.btnOk.Size = new Size(80, 22);
			this.btnOk.Text = "OK";
			this.btnOk.Click += new EventHandler(this.btnOk_Click);
			this.btnCancel.Location = new Point(168, 70);
			this.btnCancel.Size = new Size(80, 22);
			this.btnCancel.Text = cLocalizeBlf.Localizer.GetString("2000=&Cancel");
			this.btnCancel.DialogResult = DialogResult.Cancel;
			this.AcceptButton = this.btnOk;
			this.CancelButton = this.btnCancel;
			this.ClientSize = new Size(260, 104);
			this.Controls.AddRange(new Control[] { this.labelLogin, this.txtLogin, this.labelPassword, this.txtPassword, this.btnOk, this.btnCancel });
			this.FormBorderStyle = FormBorderStyle.FixedToolWindow;
			this.StartPosition = FormStartPosition.CenterScreen;
			this.Name = "OperatorPassword";
			this.Text = "Administrator";
		}

		/// <summary>
		/// Shows the dialog until the login is accepted or cancelled.
		/// </summary>
		public void LoginAdmin()
		{
			if (txtLogin.Text != string.Empty)
			{
				this.ActiveControl = txtPassword;
			}
			this.ShowDialog();
		}

		private void btnOk_Click(object sender, EventArgs e)
		{
			int res = BlfForm.m_CentralServices.LoginAdmin(txtLogin.Text, txtPassword.Text);
			if (res != 0)
			{
				BlfForm.m_GLog.Add(Assembly.Blf, Severity.Warn, Category.Tracing, this.ToString() + " Administrator login refused: " + res);
				Message msg = new Message(cErrorMessage.GetErrorMessageFromCode(res), this.Text);
				msg.ShowDialog(this);
				txtPassword.Text = string.Empty;
				return;
			}
			s_szLastLogin = txtLogin.Text;
			this.DialogResult = DialogResult.OK;
			this.Close();
			if (AdminLogged != null)
			{
				AdminLogged(this, EventArgs.Empty);
			}
		}
	}
}
