/*
 * Fixed service versions, available only as these static instances because the constructor is
 * private.
 */
using GallaRen.Service;

namespace JalteVio.UdaServiceWrapper
{
	public class UdaServiceVersion : ServiceVersion
	{
		private UdaServiceVersion(int version) : base(version) { }

		/// <summary>
		/// The numbering starts at zero, so VERSION_1 holds 0 and VERSION_2 holds 1.
		/// </summary>
		public static UdaServiceVersion VERSION_1 = new UdaServiceVersion(0);
		public static UdaServiceVersion VERSION_2 = new UdaServiceVersion(1); 
	}
}
