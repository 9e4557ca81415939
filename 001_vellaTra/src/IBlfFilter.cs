/*
 * Describes a COM-hidden filter contract. Items are added or removed either as a UserControl or as
 * a team name string, and ApplyFilter applies the current selection. FilterChanged signals
 * changes. IsSameFilterValue compares two users. Sorting mode, title mode, local site and selected
 * item are read-write properties.
 */
namespace vellaTra
{
    using System;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public interface IBlfFilter
    {
        void AddToList(UserControl User);
        void AddToList(string szNewTeam);
        void AddToList(string szNewTeam, bool bSelectRequest);
        void ApplyFilter();
        bool IsDefaultItem();
        bool IsSameFilterValue(UserControl user1, UserControl user2);
        void RemoveFromList(string szItem);
        void RemoveFromList(UserControl User);
        void SelectDefaultItem();

        event EventHandler FilterChanged;

        SortingMode CurrentSortingMode
        {
            get;
            set;
        }

        TitleMode CurrentTitleMode
        {
            get;
            set;
        }

        string LocalSite
        {
            get;
            set;
        }

        string SelectedItem
        {
            get;
            set;
        }
    }
}
