using System;
using System.Runtime.InteropServices;

namespace vellaTra
{
    #region IUserControl
    /// <summary>
    /// Interface applying to a <see cref="UserControl">UserControl</see> contained in the <see cref="IBlfForm">BLF</see>.
    /// </summary>
    [ComVisible(true), Guid("9BE5E94A-1C3B-45bf-91A2-0B3553B798C1")]
    public interface IUserControl : IDisposable
    {
        /// <summary>
        /// <see cref="UserControl.Edn">Eigene Rufnummer</see>
        /// </summary>
        [DispId(1)]
        string Edn
        {
            get;
        }
        /// <summary>
        /// <see cref="UserControl.Firstname">First name</see>
        /// </summary>
        [DispId(2)]
        string FirstName
        {
            get;
        }
        /// <summary>
        /// <see cref="UserControl.Name">Last name</see>
        /// </summary>
        [DispId(3)]
        string LastName
        {
            get;
        }
        /// <summary>
        /// <see cref="UserControl.OfficePhone">Office phone</see>
        /// </summary>
        [DispId(4)]
        string OfficePhone
        {
            get;
        }
        /// <summary>
        /// <see cref="UserControl.HomePhone">Home hphone</see>
        /// </summary>
        [DispId(5)]
        string HomePhone
        {
            get;
        }
        /// <summary>
        /// <see cref="UserControl.Email">E-mail</see>
        /// </summary>
        [DispId(6)]
        string Mail
        {
            get;
        }
        /// <summary>
        /// <see cref="UserControl.Group">Value of the selected filter.</see>
        /// </summary>
        [DispId(7)]
        string Group
        {
            get;
        }
        /// <summary>
        /// Copies this entry's data into Dest, which must be an existing UserControl.
        /// </summary>
        [DispId(8)]
        void Copy(UserControl Dest);
        /// <summary>
        /// <see cref="UserControl.Mobile">Mobiltelefonnumber</see>
        /// </summary>
        [DispId(9)]
        string MobilePhone
        {
            get;
        }
        /// <summary>
        /// Gets the current phone set state text.
        /// </summary>
        /// <value>The current phone set state text.</value>
        [DispId(10)]
        string CurrentPhoneSetStateText { get; }
        /// <summary>
        /// Unsubscribe from an event 
        /// </summary>
        /// <param name="strEventName">Name of the event.</param>
        [DispId(11)]
        void Unsubscribe(string strEventName);
    }
    #endregion

    #region IUserControlEvents
    /// <summary>
    /// Listener interface for <see cref="UserControl">UserControl</see> to get notifications of occurring events.
    /// </summary>
    [Guid("A1E45577-242B-4c4f-9CF6-660532882A62"), InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IUserControlEvents
    {
        /// <summary>
        /// Occurs when [state text changed event].
        /// </summary>
        /// <param name="strStateText">Text of current state.</param>
        [DispId(1)]
        void StateTextChangedEvent(string strStateText);

        /// <summary>
        /// Occurs when [state changed event].
        /// </summary>
        /// <param name="State">The state.</param>
        [DispId(2)]
        void StateChangedEvent(int State);
    }
    #endregion

}
