using System;
using System.Windows.Forms;
using System.Collections;
using System.Runtime.InteropServices;
using TorviRen;
using ValtaZa;

namespace vellaTra
{
	/// <summary>
	/// Defining an UserArray in collection sense so that 
	/// it can be easily managed in the UI..
	/// Items in the second array are seen in the UI as after the first.
	/// </summary>
	[Guid("99162CAD-8B9E-4b6f-BB55-50009754C1CB")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComVisible(false)]
	public class UserArray : IEnumerable
	{
		[ComVisible(false)]
		public enum eArray { Cards, Preferred };

		public UserArray()
		{
		}

		/// <summary>
		/// Comparer for sorting the cards.
		/// </summary>
		public void	Sort(IComparer Comparer) 
		{
			arrayUserControls.Sort(Comparer);
			arrayPreferredUsers.Sort(Comparer);
		}

		/// <summary>
		/// Any value other than Cards sorts the preferred list.
		/// </summary>
		public void	Sort(IComparer Comparer, eArray eSelection) 
		{ 
			if ( eSelection == eArray.Cards )
				arrayUserControls.Sort(Comparer);
			else
				arrayPreferredUsers.Sort(Comparer);
		}

		/// <summary>
		/// Return the number of user controls. This number includes both the Cards array
		/// and the Preferred array.
		/// </summary>
		public int Count
		{
			// Duplicates are counted once per entry, so two preferred plus three cards gives 5
			// even if one control is in both.
			get { return arrayPreferredUsers.Count + arrayUserControls.Count; }
		}

		/// <summary>
		/// Return an iterator as preferred users always comes before the entries in the
		/// cards array.
		/// </summary>
		public UserEnumerator GetEnumerator()
		{
			// Each call returns a fresh enumerator over the live lists, so adding or removing
			// while iterating makes ArrayList throw on the next MoveNext.
			return new UserEnumerator(arrayPreferredUsers, arrayUserControls);
		}

		IEnumerator IEnumerable.GetEnumerator()
		{
			return GetEnumerator();
		}

		/// <summary>
		/// Check if a UserControl is present in either of the array. Uses default Equals.
		/// </summary>
		public bool	Contains(UserControl User)
		{
			bool bContained = false;

			if ( arrayPreferredUsers.Contains(User) == true ) 
				bContained = true;
			else if ( arrayUserControls.Contains(User) == true ) 
				bContained = true;

			return bContained;
		}

		/// <summary>
		/// Remove a UserControl from either of the userarray,
		/// </summary>
		public void	Remove(UserControl User)
		{ 
			try
			{
				// A control is removed from only one list: if it sits in both, only the preferred
				// entry goes. The catch swallows any failure, so callers get no error signal.
				if ( arrayPreferredUsers.Contains(User) == true ) 
				{
					arrayPreferredUsers.Remove(User);
				}
				else if ( arrayUserControls.Contains(User) == true ) 
				{
					arrayUserControls.Remove(User);
				}
			}
			catch {  }

		}

		/// <summary>
		/// Default add method adds to the user control array which has the normal 
		/// extension cards as opposed to the preferred array.
		/// </summary>
		public int	Add(UserControl User)
		{
			return Add(User, eArray.Cards);
		}

		/// <summary>
		/// Add to the Cards array or the Preferred array.
		/// </summary>
		public int	Add(UserControl User, eArray eSelection)
		{
			int		nPosition;

			// The returned index is relative to the chosen list, not to the combined enumeration
			// order. Any value other than Cards adds to the preferred list.
			if ( eSelection == eArray.Cards )
				nPosition = arrayUserControls.Add(User);
			else
				nPosition = arrayPreferredUsers.Add(User);

			return nPosition;
		}

		internal ArrayList GetArray(eArray eSelection)
		{
			if ( eSelection == eArray.Cards )
				return arrayUserControls;
			else if ( eSelection == eArray.Preferred )
				return arrayPreferredUsers;

			return null;
		}

		/// <summary>
		/// Move a specific UserControl from one array to the other.
		/// </summary>
		public int Move(UserControl User, eArray eToArray)
		{
			// Remove does nothing if the control is not in the source list, so moving a control
			// already in the target list adds it a second time.
			if ( eToArray == eArray.Cards )
			{
				arrayPreferredUsers.Remove(User);
				return arrayUserControls.Add(User);
			}
			else if ( eToArray == eArray.Preferred )
			{
				arrayUserControls.Remove(User);
				return arrayPreferredUsers.Add(User);
			}

			// Reached only for an enum value outside Cards and Preferred; nothing is moved.
			return -1;

		}

		public int ArrayCount(eArray eArrayToCount)
		{

			if ( eArrayToCount == eArray.Cards )
				return arrayUserControls.Count;
			else if ( eArrayToCount == eArray.Preferred )
				return arrayPreferredUsers.Count;

			return -1;
		}


		#region private properties and methods

		protected ArrayList					arrayUserControls = new ArrayList();
		protected ArrayList					arrayPreferredUsers = new ArrayList();

		#endregion private properties and methods

	}//end class UserArray

	/// <summary>
	/// Defines an Enumerator to assist in the joining of get() functions through iterators.
	/// Goes through arrayPreferredUsers and the arrayUserControls in that order.
	/// </summary>
	[Guid("D1EF8270-2FA8-425f-B759-79A5F721A235")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComVisible(false)]
	public class UserEnumerator : IEnumerator
	{
		public UserEnumerator(ArrayList arrayPreferredUsers, ArrayList arrayUserControls)
		{
			m_arrayPreferredUsers = arrayPreferredUsers;
			m_arrayUserControls = arrayUserControls;
			m_MyEnum = m_arrayPreferredUsers.GetEnumerator();
		}
		
		public void Reset()
		{
			// Reset starts again from the preferred list and clears the flag. Resetting only the
			// current enumerator would restart inside the cards list.
			m_MyEnum = m_arrayPreferredUsers.GetEnumerator();
			m_MyEnum.Reset();
			m_bPreferredDone = false;
		}
		
		/// <summary>
		/// Valid only after MoveNext has returned true. The cast throws if a list holds a
		/// non-UserControl.
		/// </summary>
		public UserControl Current
		{
			get 
			{ 
				return (UserControl)m_MyEnum.Current; 
			}
		}

		object IEnumerator.Current 
		{
			get 
			{ 
				return Current; 
			}
		}

		public bool MoveNext()
		{
			// When the preferred list runs out, this switches once to the cards list. Later calls
			// keep returning false because m_bPreferredDone stays set. An empty preferred list
			// goes straight to the first card.
			bool bMore = m_MyEnum.MoveNext();
			if (!bMore)
			{
				if ( (m_bPreferredDone == false) )
				{
					m_MyEnum = m_arrayUserControls.GetEnumerator();
					bMore = m_MyEnum.MoveNext();
					m_bPreferredDone = true;
				}
			}
			return bMore;
		}

		private ArrayList				m_arrayUserControls;
		private ArrayList				m_arrayPreferredUsers;
		private System.Collections.IEnumerator m_MyEnum;
		private bool					m_bPreferredDone;

	}//end UserEnumerator
}//end namespace
