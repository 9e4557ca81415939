namespace vellaTra
{
	using System;
	using System.Drawing;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;

	/// <summary>
	/// A message box of the site administration: the text, an OK button and an icon, the error
	/// icon unless InfoIcon is set otherwise (null shows none).
	/// </summary>
	[ComVisible(false)]
	public class Message : System.Windows.Forms.Form
	{
		private PictureBox pictureIcon;
		private Label labelText;
		private Button btnOk;

		public Message(string szText, string szCaption)
		{
			this.pictureIcon = new PictureBox();
			this.labelText = new Label();
			this.btnOk = new Button();
			this.pictureIcon.Location = new Point(12, 12);
			this.pictureIcon.Size = new Size(32, 32);
			this.pictureIcon.Image = SystemIcons.Error.ToBitmap();
			this.labelText.Location = new Point(56, 12);
			this.labelText.Size = new Size(260, 48);
			this.labelText.Text = szText;
			this.btnOk.Location = new Point(126, 68);
			this.btnOk.Size = new Size(80, 22);
			this.btnOk.Text = "OK";
			this.btnOk.DialogResult = DialogResult.OK;
			this.AcceptButton = this.btnOk;
			this.ClientSize = new Size(332, 100);
			this.Controls.AddRange(new Control[] { this.pictureIcon, this.labelText, this.btnOk });
			this.FormBorderStyle = FormBorderStyle.FixedToolWindow;
			this.StartPosition = FormStartPosition.CenterScreen;
			this.Name = "Message";
			this.Text = szCaption;
		}

		public Image InfoIcon
		{
			get { return pictureIcon.Image; }
			set { pictureIcon.Image = value; }
		}
	}
}
