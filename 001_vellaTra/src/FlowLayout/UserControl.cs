/*
 * Declares COM-hidden enums: LayoutStyle in the FlowLayout namespace, and TitleMode and
 * SortingMode in vellaTra. TitleMode uses 1 and 2 and SortingMode uses 4 and 8, so no two of their
 * values share a bit.
 */
using System.Runtime.InteropServices;
using System.Windows.Forms;

using ValtaZa.Supervision;

using TorviRen;

namespace FlowLayout
{
    #region Enumerations
    [ComVisibleAttribute(false)]
    public enum LayoutStyle
    {
        GridLayout,
        FlowLayout
    }
    #endregion
}

namespace vellaTra
{
    [ComVisibleAttribute(false)]
    public enum TitleMode
    {
        Name = 1,
        Phone = 2
    }

    [ComVisibleAttribute(false)]
    public enum SortingMode
    {
        Ascending = 4,
        Descending = 8
    }
}
