/*
 * Declares an empty class, hidden from COM, with only a parameterless constructor.
 */
using System.Runtime.InteropServices;

namespace vellaTra
{
	[ComVisible(false)]
	public class BlfManager
	{
		public BlfManager()
		{
		}
	}
}
