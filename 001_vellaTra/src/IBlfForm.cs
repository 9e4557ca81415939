using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

using TorviRen;
using JalteVio;
using ValtaZa;

namespace vellaTra
{
    #region BlfForm
    /// <summary>
    /// Interface between AvA and external programs/classes. This interface generates current status information
    /// on device (phone and user) states and creates and sends commands/requests to the AvA call server.
    /// </summary>
    [ComVisible(true), Guid("905950C4-9AD4-4e35-AD9C-9C8C46C4C696")]
    public interface IBlfForm : IDisposable
    {

        #region DisplayBlf
        /// <summary>
        /// Makes form invisible or visible, depending on entry in parameter.
        /// </summary>
        /// <param name="bVisible">TRUE for visible; FALSE for invisible</param>
        [DispId(1)]
        void DisplayBlf(bool bVisible);
        #endregion

        #region Connect
        /// <summary>
        /// Opens a connection to the AvA call server. Needed to fulfill it before data requests can be sent to the server
        /// as a group creation, list retrieval and user actions.
        /// </summary>
        /// <returns>TRUE if success; FALSE otherwise</returns>
        [DispId(2)]
        bool Connect();
        #endregion

        #region Disconnect
        /// <summary>
        /// Closes an established connection to the AvA call server.
        /// </summary>
        [DispId(3)]
        void Disconnect();
        #endregion

        #region SetPosition
        /// <summary>
        /// Changes the position for the Self Service Interface.
        /// </summary>
        /// <param name="PosX">Horizontal coordinates.</param>
        /// <param name="PosY">Vertical coordinates.</param>
        [DispId(4)]
        void SetPosition(int PosX, int PosY);
        #endregion

        #region SetSize
        /// <summary>
        /// Resizes the client interface
        /// </summary>
        /// <param name="Width">new width</param>
        /// <param name="Height">new height</param>
        [DispId(5)]
        void SetSize(int Width, int Height);
        #endregion

        /// <summary>
        /// DispId 7 is not used; keep the existing numbers so late-bound clients still bind.
        /// </summary>
        [DispId(6)]
        ValtaZa.Session Session
        {
            set;
            get;
        }

        [DispId(8)]
        Int32 Left
        {
            get;
            set;
        }

        [DispId(9)]
        Int32 Top
        {
            get;
            set;
        }

        [DispId(10)]
        Int32 Width
        {
            get;
            set;
        }

        [DispId(11)]
        Int32 Height
        {
            get;
            set;
        }
        [DispId(12)]
        FormWindowState WindowState
        {
            set;
            get;
        }

        [DispId(13)]
        CaocCentralServices CentralServices
        {
            get;
            set;
        }

        [DispId(14)]
        Int32 Profile
        {
            set;
            get;
        }

        /// <summary>
        /// DispId 17 is skipped; new members need unused ids, not reused ones.
        /// </summary>
        [DispId(15)]
        void Close();

        #region Attached
        /// <summary>
        /// Gets or sets a value indicating whether BlfForm is shown attached to AvAClient.
        /// </summary>
        /// <value></value>
        [DispId(16)]
        bool Attached
        {
            set;
            get;
        }
        #endregion

        #region getEmployee
        /// <summary>
        /// This method searches the employee list for the given paamters of name, number of e-mail.
        /// Only non-empty parameters get used for the search.
        /// </summary>
        /// <param name="szName">The szName.</param>
        /// <param name="szNumber">The szNumber.</param>
        /// <returns>
        /// Employee
        /// </returns>
        [DispId(18)]
        UserControl getEmployee(string szName, string szNumber);
        #endregion

        #region SelectGroup
        /// <summary>
        /// sets the selected group item by the name of the teamfilter.
        /// </summary>
        /// <param name="szGroup">The name of the team filter. Any. Station not.</param>
        /// <returns>0 if the given team could be found, another value otherwise.</returns>
        [DispId(19)]
        int SelectGroup(string szGroup);
        #endregion

        #region getCurrentGroupItem
        /// <summary>
        /// This method returns a complete filtered group list. 
        ///  all filters 
        /// </summary>
        /// <param name="num">The index of the list.</param>
        /// <returns>
        /// Employees of the current view
        /// </returns>
        [DispId(20)]
        UserControl getCurrentGroupItem(int num);
        #endregion

        #region getGroupAssistant
        /// <summary>
        /// Gets the group kontakt by the date filter.
        /// </summary>
        /// <param name="szGroup">The sz group.</param>
        /// <returns></returns>
        [DispId(21)]
        UserControl getGroupAssistant(string szGroup);
        #endregion

        #region BringToFront
        /// <summary>
        /// Brings to the form to the front
        /// </summary>
        [DispId(22)]
        void BringToFront();
        #endregion

        /// <summary>
        /// Gets or sets a value indicating whether [assistant mode]. If <c>true</c> [assistant mode], else Single Mode.
        /// </summary>
        /// <value><c>true</c> if [assistant mode]; otherwise, <c>false</c>.</value>
        [DispId(23)]
        bool AssistantMode
        {
            set;
            get;
        }

        #region SearchUser
        /// <summary>
        /// Searches the user.
        /// </summary>
        /// <param name="szUsername">The sz username.</param>
        /// <returns></returns>
        [DispId(24)]
        bool SearchUser(string szUsername);
        #endregion

        /// <summary>
        /// Gets the handle.
        /// </summary>
        [DispId(25)]
        IntPtr Handle { get; }

    }
    #endregion

}
