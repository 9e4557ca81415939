namespace vellaTra
{
	using System.Drawing;
	using System.Drawing.Drawing2D;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;

	/// <summary>
	/// Draws the images the cards show (the form's resources hold none): the states indexed by
	/// PhoneState and the preferred pin (0 loose, 1 pinned).
	/// </summary>
	[ComVisible(false)]
	internal static class BlfImages
	{
		/// <summary>
		/// State colours by PhoneState: ringing, busy, forwarded, not available, nomadic,
		/// barred, number switched, picked up, special call, (unused), free.
		/// </summary>
		private static readonly Color[] StateColors = {
			Color.Orange, Color.Red, Color.RoyalBlue, Color.Gray, Color.MediumPurple, Color.DarkRed,
			Color.Teal, Color.Gold, Color.Magenta, Color.LightGray, Color.LimeGreen };

		internal static void Fill(ImageList imglistState, ImageList imglistPunaise)
		{
			foreach (Color color in StateColors)
			{
				imglistState.Images.Add(Disc(imglistState.ImageSize, color));
			}
			imglistPunaise.Images.Add(Pin(imglistPunaise.ImageSize, Color.Silver));
			imglistPunaise.Images.Add(Pin(imglistPunaise.ImageSize, Color.Red));
		}

		private static Bitmap Disc(Size size, Color color)
		{
			Bitmap bmp = new Bitmap(size.Width, size.Height);
			using (Graphics g = Graphics.FromImage(bmp))
			using (Brush brush = new SolidBrush(color))
			{
				g.SmoothingMode = SmoothingMode.AntiAlias;
				g.FillEllipse(brush, 1, 1, size.Width - 3, size.Height - 3);
				g.DrawEllipse(Pens.DimGray, 1, 1, size.Width - 3, size.Height - 3);
			}
			return bmp;
		}

		private static Bitmap Pin(Size size, Color color)
		{
			Bitmap bmp = new Bitmap(size.Width, size.Height);
			using (Graphics g = Graphics.FromImage(bmp))
			using (Brush brush = new SolidBrush(color))
			{
				g.SmoothingMode = SmoothingMode.AntiAlias;
				g.FillEllipse(brush, 4, 1, 8, 8);
				g.DrawLine(Pens.DimGray, 8, 9, 8, 15);
			}
			return bmp;
		}
	}
}
