using System;
using System.Runtime.InteropServices;
using TorviRen;
using GallaRen;

namespace JalteVio
{
  //----------------------------------------------------------------------
  // Description:
  //    A class that implement the IAOCCentralServices interface.
  //    This is the central class to interact with AOCBackOffice.
  //----------------------------------------------------------------------
  [ComVisible(true)]
  [Guid("F30630F1-B531-49c5-887B-0566707B4BFC")]
  [ClassInterface(ClassInterfaceType.None)]
  public class CaocCentralServices : IaocCentralServices, IDisposable
  {
    /// <summary>
    /// Every wrapped entry point has the same shape. It presets the outputs, calls the mapper
    /// inside a try, turns any exception into a status with RallarexError.ManageException, traces the
    /// outcome, and returns the status. As a result, these methods report failures as status codes
    /// instead of throwing to the COM client.
    /// </summary>
    CaocCSMapper m_JalteVioMapper = null;
    Log m_AocCSGLog = null;
    #region RallarexTrace to Log
    // this class allows to trace underlying code of C# wich is done by using directly GallaRen.RallarexTrace
    // but must NOT be exposed to COM 
    [ComVisible(false)]
    internal class JalteVioLogDelegate : ILogDelegate
    {
      private TorviRen.Log m_log;

      /// <summary>
      /// The delegate keeps its own reference to the log, so tracing still works after the owner
      /// clears m_AocCSGLog.
      /// </summary>
      public JalteVioLogDelegate(TorviRen.Log log)
      {
        m_log = log;
      }

      #region ILogDelegate Members

      public void AddTrace(int level, string message)
      {
        // Any level not matched below keeps this verbose severity.
        Severity severity = Severity.TraceVerbose;
        // The RallarexTrace levels collapse onto three severities. Log maps to request, Verbose and
        // Info map to response, and Warning and Error map to error.
        switch (level)
        {
          case RallarexTrace.LevelLog:
            severity = Severity.TraceRequest;
            break;
          case RallarexTrace.LevelVerbose:
          case RallarexTrace.LevelInfo:
            severity = Severity.TraceResponse;
            break;
          case RallarexTrace.LevelWarning:
          case RallarexTrace.LevelError:
            severity = Severity.TraceError;
            break;
        }
        // Every trace routed through RallarexTrace is filed under the OCxCs assembly and the AocApi
        // category, whatever its level.
        m_log.Add(TorviRen.Assembly.OCxCs, severity, Category.AocApi, message);
      }

      public void SetVerbosity(RallarexTrace.Verbosity verbosity)
      {
        // The verbosity applies only to the OCxCs assembly's entries.
        m_log.SetVerbosity(TorviRen.Assembly.OCxCs, (TorviRen.Verbosity)verbosity);
      }

      #endregion
    }
    #endregion

    //-------------------------------------------------------------------
    // Function:
    //   print_call_fct_log_trc
    // Description:
    //   Traces the result of a function call
    // Parameters:
    //   str_fct_name : [in] the name of the called function
    //   fct_result   : [in] the status code returned by the function
    //   category     : [in] the log category
    //   strOutValue  : [in] the value returned by the function
    // Returns:
    //   none
    //-------------------------------------------------------------------
    void print_call_fct_log_trc(string str_fct_name, int fct_result, Category category)
    {
      // Passes the no-value marker, so only " OK" is traced on success.
      print_call_fct_log_trc(str_fct_name, fct_result, category, "OK");
    }

    void print_call_fct_log_trc(string str_fct_name, int fct_result, Category category, int iOutValue)
    {
      // Converts the value to text so it is traced as " OK , value = n" on success.
      print_call_fct_log_trc(str_fct_name, fct_result, category, iOutValue.ToString());
    }

    /// <summary>
    /// The string "OK" marks a call with no return value, so a real value equal to "OK" is traced
    /// as a bare success. A success is traced at LevelLog. Any other status is traced at
    /// LevelWarning with the text RallarexError gives for that code. Exceptions raised while tracing are
    /// swallowed, so logging never changes the status a method returns.
    /// </summary>
    void print_call_fct_log_trc(string str_fct_name, int fct_result, Category category, string strOutValue)
    {
      try
      {
        string strResult;
        if (fct_result == GallaRen.RallarexError.OXO_OK)
        {
          if (strOutValue == "OK")
            strResult = " OK";
          else
            strResult = " OK , value = " + strOutValue;
          RallarexTrace.Trace(RallarexTrace.LevelLog, str_fct_name + " " + strResult);
        }
        else
        {
          strResult = RallarexError.GetMessageFromError(fct_result);
          RallarexTrace.Trace(RallarexTrace.LevelWarning, str_fct_name + " " + strResult);
        }
      }
      catch
      {
      }
    }

    #region Events
    public event NodeAddedEventHandler nodeAddedEventHandler;
    public event NodeDeletedEventHandler nodeDeletedEventHandler;
    #endregion
    void OnNodeAdded(object sender, NodeEventArgs oxoNode)
    {
      // The event is null while no client has subscribed. The mapper's sender is replaced by this
      // object.
      if (nodeAddedEventHandler != null)
        nodeAddedEventHandler(this, oxoNode);
    }

    void OnNodeDeleted(object sender, NodeEventArgs oxoNode)
    {
      // The event is null while no client has subscribed. The mapper's sender is replaced by this
      // object.
      if (nodeDeletedEventHandler != null)
        nodeDeletedEventHandler(this, oxoNode);
    }
    //-------------------------------------------------------------------
    // Description:
    //   Default constructor
    // Parameters:
    //   none
    // Returns:
    //   none
    //-------------------------------------------------------------------
    public CaocCentralServices()
    {
      // The log must exist before InitialiseLog, because every RallarexTrace call from here on goes
      // through the delegate into it, including the creation trace below.
      try
      {
        // create the JalteVioGlobalLog even if there is no file to save at this time
        m_AocCSGLog = new Log();
        // Allow to use GallaRen.RallarexTrace
        RallarexTrace.InitialiseLog(new JalteVioLogDelegate(m_AocCSGLog));


        RallarexTrace.Trace("CaocCentralServices Creation");

        // The mapper is created after tracing is wired up, so anything it traces while being built
        // is captured.
        m_JalteVioMapper = new CaocCSMapper();

        // The mapper's node events are re-raised by this object, so COM clients subscribe here and
        // see this instance as the sender.
        m_JalteVioMapper.nodeAddedEventHandler += new NodeAddedEventHandler(OnNodeAdded);
        m_JalteVioMapper.nodeDeletedEventHandler += new NodeDeletedEventHandler(OnNodeDeleted);
      }
      catch (Exception e)
      {
        // A failure here leaves m_JalteVioMapper null. Later wrapped calls then fail inside their own
        // try blocks and report a status through ManageException.
        RallarexTrace.Trace(RallarexTrace.LevelError, "Cannot create instance of CaocCentralServices");
        RallarexError.ManageException(e);
      }
    }

    #region IAOCCentralServices Members

    public int SetConnectionParameters(string strIPAddress, int iPort, int iTimeout)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.SetConnectionParameters(strIPAddress, iPort, iTimeout);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetConnectionParameters", iResult, Category.AocApi);
      return iResult;
    }

    //-------------------------------------------------------------------
    // Function:
    //   GetConnectionParameters
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strIPAddress : [out] Contains the IP address of the OXO
    //   iPort        : [out] Contains the port or TCP listening socket.
    //   iTimeout     : [out] Contains timeout of TCP/IP socket transaction
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetConnectionParameters(out string strIPAddress,
      out int iPort, out int iTimeout)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      // Preset so that a COM caller gets defined outputs if the mapper throws before assigning
      // them.
      strIPAddress = "";
      iPort = -1;
      iTimeout = -1;
      try
      {
        iResult = m_JalteVioMapper.GetConnectionParameters(out strIPAddress, out iPort, out iTimeout);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetConnectionParameters", iResult, Category.AocApi);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   SetProxyParameters
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strIPAddress : [in] Represents the proxy's IP Address of the proxy
    //                to connect.
    //   iPort        : [in] Represents the proxy's port
    //   strLogin     : [in] Represents the login to use to connect to OXO
    //   strPassword  : [in] Represents the proxy passwors used to 
    //                  authenticate login.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int SetProxyParameters(string strIPAddress, int iPort, string strLogin,
      string strPassword)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.SetProxyParameters(strIPAddress, iPort, strLogin, strPassword);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetProxyParameters", iResult, Category.AocApi);
      return iResult;
    }

    public int SetDebugParameters(int iDebugFlag)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.SetDebugParameters(iDebugFlag);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetDebugParameters", iResult, Category.AocApi);

      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetCapabilities
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   iCapabilities : [out] The capabilities
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetCapabilities(out int iCapabilities)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      iCapabilities = 0;
      try
      {
        iResult = m_JalteVioMapper.GetCapabilities(out iCapabilities);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetCapabilities", iResult, Category.AocApi, iCapabilities);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetOXOTime
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strRemoteTime : [in]  String representation of the remote time.
    //   strOXOTime    : [out] String representation of the OXO time.
    //   iOXODiffTime  : [out] The time zone difference (in seconds).
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetOXOTime(string strRemoteTime, out string strOXOTime,
      out int iOXODiffTime)
    {
      strOXOTime = "";
      iOXODiffTime = 0;
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Read the OXO time");
      try
      {
        iResult = m_JalteVioMapper.GetOXOTime(strRemoteTime, out strOXOTime, out iOXODiffTime);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetOXOTime", iResult, Category.AocApiMin);

      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetErrorMessageFromCode
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   error   : [in] the result code from a function
    //   message : [out] the associated error message
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetErrorMessageFromCode(int error, out string message)
    {
      message = "";
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.GetErrorMessageFromCode(error, out message);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetErrorMessageFromCode", iResult, Category.AocApi, message);

      return iResult;
    }
    //-------------------------------------------------------------------
    //   LoginUser
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strLoginName     : [in] A string of maxi 23-characters contains the login account.
    //   strPassword      : [in] A string of maxi 7-characters contains the password account.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int LoginUser(string strLoginName, string strPassword)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Login of the user " + strLoginName);
      try
      {
        iResult = m_JalteVioMapper.LoginUser(strLoginName, strPassword);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("Login User", iResult, Category.AocApiMin);

      return iResult;
    }
    //-------------------------------------------------------------------
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strOldPassword     : [in] A string of maxi 7-characters contains the old password.
    //   strNewPassword     : [in] A string of maxi 7-characters contains the new password.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int ChangePassword(string strOldPassword, string strNewPassword)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Change the user password");
      try
      {
        iResult = m_JalteVioMapper.ChangePassword(strOldPassword, strNewPassword);
        // An expired session gets exactly one re-login and one retry. The first failure is traced
        // before ReLogin, so both attempts show in the log. ReLogin's own status is not checked,
        // so the caller receives the retry's status, which may still be an error.
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ChangePassword", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ChangePassword(strOldPassword, strNewPassword);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ChangePassword", iResult, Category.AocApiMin);

      return iResult;
    }
    //-------------------------------------------------------------------
    //   LogoutUser
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int LogoutUser()
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Logout from the OTS");
      try
      {
        iResult = m_JalteVioMapper.LogoutUser();
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("Logout User", iResult, Category.AocApiMin);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   SetSessionId
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strSessionId : [in] A string contains the session identifier.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int SetSessionId(string strSessionId)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.SetSessionId(strSessionId);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetSessionId", iResult, Category.AocApi);
      return iResult;
    }

    //-------------------------------------------------------------------
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strUserLoginName : [in] A string off the user's login name
    // Returns:
    //   The status code.
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int SetSessionUser(string strUserLoginName)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.SetSessionUser(strUserLoginName);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetSessionUser", iResult, Category.AocApi);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetSessionId
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strSessionId : [out] Current string session identifier assignated. 
    //                  In case of error, this string is empty.
    // Returns:
    //   The status code.
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetSessionId(out string strSessionId)
    {
      strSessionId = "";
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.GetSessionId(out strSessionId);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetSessionId", iResult, Category.AocApi, strSessionId);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetGlobalProperties
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetGlobalProperties()
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Read the global informations from the OTS");
      try
      {
        iResult = m_JalteVioMapper.GetGlobalProperties();
        // Same single re-login and retry as ChangePassword. A second expired session is returned
        // as is.
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("GetGlobalProperties", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.GetGlobalProperties();
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetGlobalProperties", iResult, Category.AocApiMin);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   ReadGlobalProperty
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strPropertyName : [in] A string contains the property name.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int ReadGlobalProperty(string strPropertyName, out CSProperty property)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      property = null;
      try
      {
        iResult = m_JalteVioMapper.ReadGlobalProperty(strPropertyName, out property);
        // One re-login and one retry. The out property is reassigned by the retry, so the caller
        // only sees the second attempt's value.
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadGlobalProperty", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadGlobalProperty(strPropertyName, out property);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadGlobalProperty", iResult, Category.AocApi);

      return iResult;
    }
    
    public int ReadGlobalPropertyString(string strPropertyName, out string strValue, out int iAvailable)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      strValue = "";
      iAvailable = 0;
      try
      {
        iResult = m_JalteVioMapper.ReadGlobalPropertyString(strPropertyName, out strValue, out iAvailable);
        // One re-login and one retry. strValue and iAvailable come from the retry when it happens.
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadGlobalPropertyString", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadGlobalPropertyString(strPropertyName, out strValue, out iAvailable);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadGlobalPropertyString", iResult, Category.AocApi, strValue);
      return iResult;
    }

    public int ReadGlobalPropertyInt(string strPropertyName, out int iValue, out int iAvailable)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      iValue = 0;
      iAvailable = 0;
      try
      {
        iResult = m_JalteVioMapper.ReadGlobalPropertyInt(strPropertyName, out iValue, out iAvailable);
        // One re-login and one retry. iValue and iAvailable come from the retry when it happens.
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadGlobalPropertyInt", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadGlobalPropertyInt(strPropertyName, out iValue, out iAvailable);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadGlobalPropertyInt", iResult, Category.AocApi, iValue);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   WriteGlobalProperty
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strPropertyName : [in] A string contains the property name.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int WriteGlobalProperty(string strPropertyName, CSProperty property)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.WriteGlobalProperty(strPropertyName, property);
        // One re-login and one retry of the same write, with the same property object.
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("WriteGlobalProperty", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.WriteGlobalProperty(strPropertyName, property);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("WriteGlobalProperty", iResult, Category.AocApi);

      return iResult;
    }
    public int WriteGlobalPropertyInt(string strPropertyName, int iValue)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.WriteGlobalPropertyInt(strPropertyName, iValue);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("WriteGlobalPropertyInt", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.WriteGlobalPropertyInt(strPropertyName, iValue);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("WriteGlobalPropertyInt", iResult, Category.AocApi);
      return iResult;
    }
    public int WriteGlobalPropertyString(string strPropertyName, string strValue)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.WriteGlobalPropertyString(strPropertyName, strValue);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("WriteGlobalPropertyString", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.WriteGlobalPropertyString(strPropertyName, strValue);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("WriteGlobalPropertyString", iResult, Category.AocApi);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   CommitGlobalProperties
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int CommitGlobalProperties()
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Save all the written properties to the OTS");
      try
      {
        iResult = m_JalteVioMapper.CommitGlobalProperties();
        // One re-login and one retry. Whether writes made before the session expired are still
        // pending for this commit depends on the mapper.
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("CommitGlobalProperties", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.CommitGlobalProperties();
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("CommitGlobalProperties", iResult, Category.AocApiMin);
      
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetUserProperties
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetUserProperties()
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Read the logged user profile from the OTS");
      try
      {
        iResult = m_JalteVioMapper.GetUserProperties();
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("GetUserProperties", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.GetUserProperties();
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetUserProperties", iResult, Category.AocApiMin);
      
      return iResult;
    }

    //-------------------------------------------------------------------
    // Function:
    //   GetUsers
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   num : [out] The number of users
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetUsers(out int num)
    {
      num = 0;
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Read the list of users from the OTS");
      try
      {
        // Unlike the per-user reads that follow it, an expired session here is passed back to the
        // caller without a re-login.
        iResult = m_JalteVioMapper.GetUsers(out num);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetUsers", iResult, Category.AocApiMin);
      
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   ReadUserAt
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   index      : [in]  The index of user to read in the previous list of users.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int ReadUserAt(int index, out CSUser user)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      user = null;
      try
      {
        // Index refers to the list fetched by the last GetUsers call. An expired session gets one
        // re-login and one retry.
        iResult = m_JalteVioMapper.ReadUserAt(index, out user);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadUserAt", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadUserAt(index, out user);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadUserAt", iResult, Category.AocApi);
      return iResult;
    }
    //-------------------------------------------------------------------//
    // Function:
    //   ReadUserProperty
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strPropertyName : [in] A string contains the property name.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------//
    public int ReadUserProperty(string strPropertyName, out CSProperty property)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      property = null;
      try
      {
        iResult = m_JalteVioMapper.ReadUserProperty(strPropertyName, out property);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadUserProperty", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadUserProperty(strPropertyName, out property);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadUserProperty", iResult, Category.AocApi);
      return iResult;
    }
    public int ReadUserPropertyString(string strPropertyName, out string strValue, out int iAvailable)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      strValue = "";
      iAvailable = 0;
      try
      {
        iResult = m_JalteVioMapper.ReadUserPropertyString(strPropertyName, out strValue, out iAvailable);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadUserPropertyString", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadUserPropertyString(strPropertyName, out strValue, out iAvailable);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadUserPropertyString", iResult, Category.AocApi, strValue);
      return iResult;
    }

    public int ReadUserPropertyInt(string strPropertyName, out int iValue, out int iAvailable)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      iValue = 0;
      iAvailable = 0;
      try
      {
        iResult = m_JalteVioMapper.ReadUserPropertyInt(strPropertyName, out iValue, out iAvailable);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadUserPropertyInt", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadUserPropertyInt(strPropertyName, out iValue, out iAvailable);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadUserPropertyInt", iResult, Category.AocApi, iValue);
      return iResult;
    }

    //------------------------------------------------------------------
    // Function:
    //   WriteUserProperty
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strPropertyName : [in] A string contains the property name.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------//
    public int WriteUserProperty(string strPropertyName, CSProperty property)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.WriteUserProperty(strPropertyName, property);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("WriteUserProperty", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.WriteUserProperty(strPropertyName, property);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("WriteUserProperty", iResult, Category.AocApi);
      return iResult;
    }
    public int WriteUserPropertyString(string strPropertyName, string strValue)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.WriteUserPropertyString(strPropertyName, strValue);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("WriteUserPropertyString", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.WriteUserPropertyString(strPropertyName, strValue);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("WriteUserPropertyString", iResult, Category.AocApi);
      return iResult;
    }
    public int WriteUserPropertyInt(string strPropertyName, int iValue)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.WriteUserPropertyInt(strPropertyName, iValue);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("WriteUserPropertyInt", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.WriteUserPropertyInt(strPropertyName, iValue);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("WriteUserPropertyInt", iResult, Category.AocApi);
      return iResult;
    }

    //-------------------------------------------------------------------
    // Function:
    //   CommitUserProperties
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int CommitUserProperties()
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Save all the written user properties to the OTS");
      try
      {
        iResult = m_JalteVioMapper.CommitUserProperties();
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("CommitUserProperties", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.CommitUserProperties();
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("CommitUserProperties", iResult, Category.AocApiMin);
      
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetCallLog
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   num : [out] The number of call log entries
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetCallLog(out int num)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      num = 0;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Read the number of call log entries");
      try
      {
        iResult = m_JalteVioMapper.GetCallLog(out num);
        // One re-login and one retry. num then holds the count from the retry.
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("GetCallLog", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.GetCallLog(out num);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetCallLog", iResult, Category.AocApiMin);

      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   ReadCallLogAt
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   index   : [in]  The index of the call log entry to read.
    //   callLog : [out] The call log entry.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int ReadCallLogAt(int index, out CSCallLog callLog)
    {
      callLog=null;
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        // Index refers to the entries counted by the last GetCallLog call. An expired session gets
        // one re-login and one retry.
        iResult = m_JalteVioMapper.ReadCallLogAt(index, out callLog);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadCallLogAt", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadCallLogAt(index, out callLog);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadCallLogAt", iResult, Category.AocApi);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   SearchByFullName
    // Description:
    //   Refer to the documentation
    // Parameters:
    //    strName    : [in] A string contains the fullname to search.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int SearchByFullName(string strName)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      // The search methods write to the log directly under AocApiMin, rather than through
      // RallarexTrace.
      m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceRequest, Category.AocApiMin, "SearchByFullName() : Begin");
      m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceRequest, Category.AocApiMin, "Start the search in OXOPhonebook and LDAP for: " + strName);
      try
      {
        iResult = m_JalteVioMapper.SearchByFullName(strName);
        // Here a raw status of 1 triggers the re-login and retry, not the
        // OXO_ERROR_INVALID_SESSION constant used by the property calls.
        if (iResult == 1)
        {
          print_call_fct_log_trc("SearchByFullName", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.SearchByFullName(strName);
        }
      }
      catch (Exception e)
      {
        m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceError, Category.AocApiMin, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SearchByFullName", iResult, Category.AocApiMin);

      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetNextResults
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   searchStatus     : [out] The current status, indicating if a search
    //                      is still in progress.
    //   csUdaContacts    : [out] An array of CSUdaContact, where the
    //                      searched contacts will be placed.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetNextResults(out int searchStatus, out CSUdaContact[] csUdaContacts)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      csUdaContacts = null;
      // -1 is the status the caller sees if the mapper throws before setting it.
      searchStatus = -1;
      m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceRequest, Category.AocApiMin, "GetNextResults() : Begin");
      m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceRequest, Category.AocApiMin, "Getting the search results from one of the directory");
      try
      {
        iResult = m_JalteVioMapper.GetNextResults(out searchStatus, out csUdaContacts);
        // A status of 1 triggers one re-login and one retry. searchStatus and csUdaContacts then
        // come from the retry.
        if (iResult == 1)
        {
          print_call_fct_log_trc("GetNextResults", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.GetNextResults(out searchStatus, out csUdaContacts);
        }
      }
      catch (Exception e)
      {
        m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceError, Category.AocApiMin, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetNextResults", iResult, Category.AocApiMin);

      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   StopSearch
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   stopped : [out] Indicates whether the search was stopped. 
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int StopSearch(out bool stopped)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      stopped = false;
      m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceRequest, Category.AocApiMin, "StopSearch() : Begin");
      m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceRequest, Category.AocApiMin, 
        "Stopping the search, if any search exists with the given SearchIdentifier");

      try
      {
        iResult = m_JalteVioMapper.StopSearch(out stopped);
        // A status of 1 triggers one re-login and one retry of the stop request.
        if (iResult == 1)
        {
          print_call_fct_log_trc("StopSearch", iResult, Category.AocApiMin);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.StopSearch(out stopped);
        }
      }
      catch (Exception e)
      {
        m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceError, Category.AocApiMin, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("StopSearch", iResult, Category.AocApiMin);

      return iResult;
    }
    //-------------------------------------------------------------------
    //   GetPhoneBookByName
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strName    : [in] A string contains the name to search in 
    //                the phone book directory.
    //  num : [out] The number of phonebook returned
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetPhoneBookByName(string strName, out int num)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      num = 0;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Read the number of phonebooks matching with the name " + strName );
      try
      {
        iResult = m_JalteVioMapper.GetPhoneBookByName(strName, out num);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("GetPhoneBookByName", iResult, Category.AocApiMin);          
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.GetPhoneBookByName(strName, out num);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetPhoneBookByName", iResult, Category.AocApiMin, num);
      
      return iResult;
    }
    //-------------------------------------------------------------------
    //   ReadPhoneBookAt
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   index      : [in] The index of phonebook to get in the match list.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int ReadPhoneBookAt(int index, out CSPhoneBook phonebook)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      phonebook = null;
      try
      {
        // Index refers to the matches counted by the last GetPhoneBookByName call. An expired
        // session gets one re-login and one retry.
        iResult = m_JalteVioMapper.ReadPhoneBookAt(index, out phonebook);
        if (iResult == GallaRen.RallarexError.OXO_ERROR_INVALID_SESSION)
        {
          print_call_fct_log_trc("ReadPhoneBookAt", iResult, Category.AocApi);
          m_JalteVioMapper.ReLogin();
          iResult = m_JalteVioMapper.ReadPhoneBookAt(index, out phonebook);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReadPhoneBookAt", iResult, Category.AocApi);
      
      return iResult;
    }

    //-------//
    //License//
    //-------//
    public int GetAppLicense(out int Result, out int SoftWareRelease, out int LicObtained, out int LicRequested, out int LicType, out int Expiration)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      SoftWareRelease = 0;
      // These presets are what the caller receives if the mapper throws before writing its
      // outputs. Result and SoftWareRelease stay 0 in that case.
      LicObtained = 0xFFFF;
      LicRequested = 0xFFFF;
      LicType = 0xFFFF;
      Expiration = 0;
      Result = 0;

      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get an Application License");
      try
      {
        iResult = m_JalteVioMapper.GetAppLicense(out Result, out SoftWareRelease, out LicObtained, out LicRequested, out LicType, out Expiration);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetAppLicense", iResult, Category.AocApiMin);
      return iResult;
    }

    public int FreeAppLicense()
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Free the Application License used");
      try
      {
        iResult = m_JalteVioMapper.FreeAppLicense();
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("FreeAppLicense", iResult, Category.AocApiMin);
      return iResult;
    }

    public int GetInfoAppLicense(int licType, int licId, out int licAppConsumed, out int licAppTotal, out int licAppValidity)
    {
      // These presets are what the caller receives if the mapper throws before writing its
      // outputs.
      licAppConsumed = 0xFFFF;
      licAppTotal = 0xFFFF;
      licAppValidity = 0;
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get infos about the Application License");
      try
      {
        iResult = m_JalteVioMapper.GetInfoAppLicense(licType, licId, out licAppConsumed, out licAppTotal, out licAppValidity);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetInfoAppLicense", iResult, Category.AocApiMin);
      return iResult;
    }

    //-----------------//
    //Administrator API//
    //-----------------//
    //-------------------------------------------------------------------
    //   LoginAdmin
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   strLoginName     : [in] A string om maxi 23-characters contains the administrator login account.
    //   strPassword      : [in] A string of maxi 7-characters contains the password account.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int LoginAdmin(string strLoginName, string strPassword)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Login of the Administrator " + strLoginName);
      try
      {
        iResult = m_JalteVioMapper.LoginAdmin(strLoginName, strPassword);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("LoginAdmin", iResult, Category.AocApiMin);
      return iResult;
    }

    //-------------------------------------------------------------------//
    //   LogoutAdmin
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------//
    public int LogoutAdmin()
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Logout of the Administrator" );
      try
      {
        iResult = m_JalteVioMapper.LogoutAdmin();
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("LogoutAdmin", iResult, Category.AocApiMin);
      return iResult;
    }

    //-------------------------------------------------------------------
    // Function:
    //   AddNode
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   ipAddress       : [in]  the ip address of new node.
    //   port        : [in]  the port of the new node 
    //   secureConnection    : [in]  the security mode will be used for the connection for the new node
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int AddNode(string ipAddress, int port, bool secureConnection)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Add the node");
      try
      {
        iResult = m_JalteVioMapper.AddNode(ipAddress, port, secureConnection);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("AddNode", iResult, Category.AocApiMin);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   SetNode
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   node    : [in] The node to set
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int SetNode(CSNode node)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Set the node");
      try
      {
        iResult = m_JalteVioMapper.SetNode(node);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetNode", iResult, Category.AocApi);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   DeleteNode
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   node    : [in] The node to delete
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int DeleteNode(CSNode node)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Delete the node");
      try
      {
        iResult = m_JalteVioMapper.DeleteNode(node);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("DeleteNode", iResult, Category.AocApiMin);
      return iResult;
    }

    //-------------------------------------------------------------------
    // Function:
    //   DeleteNode
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   nodeGuid    : [in] The GUIS of the node to delete
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int DeleteNode(string nodeGuid)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Delete the node");
      try
      {
        // FromGuid runs inside the try, so a malformed GUID string becomes a status code through
        // ManageException.
        iResult = m_JalteVioMapper.DeleteNode(NodeId.FromGuid(nodeGuid));
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("DeleteNode", iResult, Category.AocApiMin);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetNetworkGlobalProperties
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   localOnly : [in]  restricts the result to the local node
    //   network   : [out] the network global properties
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetNetworkGlobalProperties(bool localOnly, out CSNetwork network)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      network = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get the network global properties");
      try
      {
        iResult = m_JalteVioMapper.GetNetworkGlobalProperties(localOnly, out network);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetNetworkGlobalProperties", iResult, Category.AocApiMin);
      return iResult;
    }

    public int GetNetworkGlobalProperties(out CSNetwork network)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      network = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get the network global properties");
      try
      {
        // Same as the overload above with localOnly set to false.
        iResult = m_JalteVioMapper.GetNetworkGlobalProperties(false, out network);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetNetworkGlobalProperties", iResult, Category.AocApiMin);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   ReReadNodeProfile
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   nodeGuid : [in]: the guid of the node to reread.
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int ReReadNodeProfile(string nodeGuid)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        // A malformed GUID string is converted into a status code by the catch below.
        iResult = m_JalteVioMapper.ReReadNodeProfile(NodeId.FromGuid(nodeGuid));
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ReReadNodeProfile", iResult, Category.AocApi);
      return iResult;
    }

    //-------------------------------------------------------------------
    // Function:
    //   CommitNetworkGlobalProperties
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int CommitNetworkGlobalProperties()
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.CommitNetworkGlobalProperties();
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("CommitNetworkGlobalProperties", iResult, Category.AocApi);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   GetUserProfile
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   shortUser	 : [in]  CSShortUser
    //   userProfile : [out] CSUserProfile
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int GetUserProfile(CSShortUser shortUser, out CSUserProfile userProfile)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      userProfile = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get the user profile");
      try
      {
        iResult = m_JalteVioMapper.GetUserProfile(shortUser, out userProfile);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetUserProfile", iResult, Category.AocApiMin);
      return iResult;
    }
    public int GetUserProfile(string userLoginName, string siteGuid, out CSUserProfile userProfile)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      userProfile = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get the user profile");
      try
      {
        // The site GUID string is converted inside the try, so a bad GUID is reported as a status
        // code.
        iResult = m_JalteVioMapper.GetUserProfile(userLoginName, NodeId.FromGuid(siteGuid), out userProfile);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetUserProfile", iResult, Category.AocApiMin);
      return iResult;
    }
    //-------------------------------------------------------------------
    // Function:
    //   SetUserProfile
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   userProfile : [in] CSUserProfile
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int SetUserProfile(CSUserProfile userProfile)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Set the user profile");
      try
      {
        iResult = m_JalteVioMapper.SetUserProfile(userProfile);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetUserProfile", iResult, Category.AocApiMin);
      return iResult;
    }

    public int GetUserState(CSShortUser shortUser, out CSUserState userState)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      userState = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get the user state");
      try
      {
        iResult = m_JalteVioMapper.GetUserState(shortUser, out userState);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetUserState", iResult, Category.AocApiMin);
      return iResult;
    }

    public int GetUserState(string userLoginName, string siteGuid, out CSUserState userState)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      userState = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get the user state");
      try
      {
        iResult = m_JalteVioMapper.GetUserState(userLoginName,
          NodeId.FromGuid(siteGuid), out userState);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetUserState", iResult, Category.AocApiMin);
      return iResult;
    }

    public int SetUserState(CSUserState user)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Set the user state");
      try
      {
        iResult = m_JalteVioMapper.SetUserState(user);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetUserState", iResult, Category.AocApiMin);
      return iResult;
    }

    //-------------------------------------------------------------------
    // Function:
    //   SetOXOTime
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   time          : [in] system date & time
    // Returns:
    //   The status code (TorviRen.resources, TorviRen namespace).
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int SetOXOTime(System.DateTime time)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Set the OXO time");
      try
      {
        iResult = m_JalteVioMapper.SetOXOTime(time);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetOXOTime", iResult, Category.AocApiMin);
      return iResult;
    }
    
    //-------------------------------------------------------------------
    // Function:
    //   LoginMgtSrv
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code.
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int LoginMgtSrv()
    {
      RallarexTrace.Trace(RallarexTrace.LevelLog, "LoginMgtSrv called");
      // There is no try and no outcome trace here. The mapper's status, or its exception, goes
      // straight to the caller.
      return m_JalteVioMapper.LoginMgtSrvLocal();
    }

    //-------------------------------------------------------------------
    // Function:
    //   LogoutMgtSrv
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   none
    // Returns:
    //   The status code.
    // Exception:
    //   None
    //-------------------------------------------------------------------
    public int LogoutMgtSrv()
    {
      RallarexTrace.Trace(RallarexTrace.LevelLog, "LogoutMgtSrv called");
      // There is no try and no outcome trace here. The mapper's status, or its exception, goes
      // straight to the caller.
      return m_JalteVioMapper.LogoutMgtSrvLocal();
    }

    public int LoginMgtSrvRemote(string guid)
    {
      RallarexTrace.Trace(RallarexTrace.LevelLog, "LoginMgtSrvRemote called");
      // FromGuid and the mapper call run outside any try here, so their exceptions reach the COM
      // caller instead of being turned into a status code.
      return m_JalteVioMapper.LoginMgtSrvRemote(NodeId.FromGuid(guid));
    }
    public int LogoutMgtSrvRemote(string guid)
    {
      RallarexTrace.Trace(RallarexTrace.LevelLog, "LogoutMgtSrvRemote called");
      return m_JalteVioMapper.LogoutMgtSrvRemote(NodeId.FromGuid(guid));
    }
    public void SetApplicationName(string name)
    {
      RallarexTrace.Trace(RallarexTrace.LevelLog, "SetApplicationName called");
      // Stored on the mapper, with no status returned and no outcome trace.
      m_JalteVioMapper.applicationName = name;
    }
    public int GetPhoneBook(string siteGuid, out CSPhoneBookEntry[] phoneBook)
    {
      // Starts at 0 rather than OXO_FUNCTION_FAILED. Either the mapper call or ManageException
      // always replaces it before it is returned.
      int iResult = 0;
      phoneBook = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get the PhoneBook");
      try
      {
        // Uses the fixed mask 0x0f. Callers who need another subscriber type mask use the overload
        // below.
        iResult = m_JalteVioMapper.GetPhoneBook(NodeId.FromGuid(siteGuid), 0x0f, out phoneBook);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetPhoneBook", iResult, Category.AocApiMin);
      return iResult;
    }
    public int GetPhoneBook(string siteGuid, int subscriberTypeMask, out CSPhoneBookEntry[] phoneBook)
    {
      int iResult = 0;
      phoneBook = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get the PhoneBook");
      try
      {
        iResult = m_JalteVioMapper.GetPhoneBook(NodeId.FromGuid(siteGuid), subscriberTypeMask, out phoneBook);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetPhoneBook", iResult, Category.AocApiMin);
      return iResult;
    }
    //erase
    public int ErasePhoneBook(string siteGuid)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Erase the PhoneBook");
      try
      {
        // Erasing is SetPhoneBook with no entries and the erase flag set.
        iResult = m_JalteVioMapper.SetPhoneBook(NodeId.FromGuid(siteGuid), null, true);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("ErasePhoneBook", iResult, Category.AocApiMin);
      return iResult;
    }
    public int SetPhoneBook(string siteGuid, CSPhoneBookEntry[] phoneBook, bool erasePhoneBook)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Set the PhoneBook");
      try
      {
        // With erasePhoneBook set, the site's existing entries are cleared as part of the write.
        // The mapper decides how the entries in phoneBook are combined with that.
        iResult = m_JalteVioMapper.SetPhoneBook(NodeId.FromGuid(siteGuid), phoneBook, erasePhoneBook);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetPhoneBook", iResult, Category.AocApiMin);
      return iResult;
    }

    public int GetExternalSubscribers(string siteGuid, out CSExternalSubscriber[] csExternalSubscribers)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      csExternalSubscribers = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Get External Subscribers");
      try
      {
        iResult = m_JalteVioMapper.GetExternalSubscribers(NodeId.FromGuid(siteGuid), out csExternalSubscribers);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetExternalSubscribers", iResult, Category.AocApiMin);
      return iResult;
    }

    public int SetExternalSubscribers(string siteGuid, CSExternalSubscriber[] externalSubscribers)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Set Extrenal Subscribers");
      try
      {
        iResult = m_JalteVioMapper.SetExternalSubscribers(NodeId.FromGuid(siteGuid), externalSubscribers);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetExternalSubscribers", iResult, Category.AocApiMin);
      return iResult;
    }

    public int GetPhoneBookSynchronizer(out CSPhoneBookSynchronizer phoneBookSynchronizer)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      phoneBookSynchronizer = null;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "GetPhoneBookSynchronizer");
      try
      {
        // No outcome trace is written for this call. Only the exception path is traced.
        iResult = m_JalteVioMapper.GetPhoneBookSynchronizer(out phoneBookSynchronizer);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      return iResult;
    }

    public int SetConnectionParameters2(string strIPAddress, int iPort, bool bSecureConnection, int iTimeout)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      try
      {
        iResult = m_JalteVioMapper.SetConnectionParameters2(strIPAddress, iPort, bSecureConnection, iTimeout);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("SetConnectionParameters2", iResult, Category.AocApi);
      return iResult;
    }

    public int GetConnectionParameters2(out string strIPAddress,
          out int iPort, out bool bSecureConnection, out int iTimeout)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      // Unlike GetConnectionParameters, the address preset here is null rather than an empty
      // string, and the port and timeout presets are 0 rather than -1.
      strIPAddress = null;
      iPort = 0;
      bSecureConnection = false;
      iTimeout = 0;
      try
      {
        iResult = m_JalteVioMapper.GetConnectionParameters2(out strIPAddress, out iPort, out bSecureConnection, out iTimeout);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetConnectionParameters2", iResult, Category.AocApi);
      return iResult;
    }

    public int LoginUser2(string strLoginName, string strPassword, out int iSuggestedPort, out bool bSuggestSecuredConnection)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      iSuggestedPort = 0;
      // Defaults to a secured suggestion, whereas GetSuggestedPort defaults to false. Either
      // default remains only if the mapper throws before assigning.
      bSuggestSecuredConnection = true;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Login to the OTS of the user " + strLoginName);
      try
      {
        iResult = m_JalteVioMapper.LoginUser2(strLoginName, strPassword, out iSuggestedPort, out bSuggestSecuredConnection);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      // The suggested port is traced as the value, and the secured flag is not traced.
      print_call_fct_log_trc("LoginUser2", iResult, Category.AocApiMin, iSuggestedPort);
      
      return iResult;
    }
    
    public int GetSuggestedPort(out int iSuggestedPort, out bool bSuggestSecuredConnection)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      iSuggestedPort = 0;
      bSuggestSecuredConnection = false;
      try
      {
        iResult = m_JalteVioMapper.GetSuggestedPort(out iSuggestedPort, out bSuggestSecuredConnection);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("GetSuggestedPort", iResult, Category.AocApi, iSuggestedPort);
      return iResult;
    }

    public int TestConnectionParameters(int port, bool secureConnection, out string apiVersion)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      apiVersion = string.Empty;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "Check the connection parameters");
      try
      {
        iResult = m_JalteVioMapper.TestConnectionParameters(port, secureConnection, out apiVersion);
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      print_call_fct_log_trc("TestConnectionParameters", iResult, Category.AocApiMin, apiVersion);
      return iResult;
    }

    /// <summary>
    /// Probes several endpoints in parallel and reports which one answered first. The three lists
    /// are split on ';' and matched by position. Port entries are base-10 integers. Secure entries
    /// are integers, where zero means plain and any other value means secured. For example, "a;b",
    /// "80;443" and "0;1" probe a on port 80 plain and b on port 443 secured. A port or secure list
    /// shorter than the address list ends in OXO_LIB_INCONSISTENT_PARAMETERS. A non-numeric entry
    /// ends in OXO_LIB_INCONSISTENT_ENCODING_DATA. Extra port or secure entries beyond the address
    /// count are ignored.
    /// </summary>
    public int TestConnectionEx(string strIPAddressList, string strPortList, string strSecureList, int TimeOut)
    {
      int iResult = -1;
      string[] astrIPAddress;
      string[] astrPort;
      string[] astrSecure;
      // The splits run before the try, so a null list throws out of the method instead of becoming
      // a status code.
      astrIPAddress = strIPAddressList.Split(new Char[] { ';' });
      astrPort = strPortList.Split(new Char[] { ';' });
      astrSecure = strSecureList.Split(new Char[] { ';' });

      try
      {
        System.Threading.ManualResetEvent loEvent = new System.Threading.ManualResetEvent(false);
        // WaitAny accepts at most 64 handles. A longer address list makes it throw
        // NotSupportedException, which the general catch turns into OXO_FUNCTION_FAILED. By then
        // the work items for every address have already been queued.
        System.Threading.ManualResetEvent[] ListEvent = new System.Threading.ManualResetEvent[astrIPAddress.Length];
        ConnectionStruct[] lConnectionStruct = new ConnectionStruct[astrIPAddress.Length];

        for (int i = 0; i < astrIPAddress.Length; i++)
        {
          // Each probe gets its own unsignalled event, so WaitAny can tell which address answered
          // first.
          ListEvent.SetValue(new System.Threading.ManualResetEvent(false), i);

          // Work out of context
          lConnectionStruct[i].strIPAddress = astrIPAddress[i];
          lConnectionStruct[i].iPort = Convert.ToInt32(astrPort[i], 10);
          // The entry goes through ToInt32 first because Convert.ToBoolean on a string accepts
          // only "True" or "False". This way "0" gives false and any other integer gives true.
          lConnectionStruct[i].bSecureConnection = Convert.ToBoolean(Convert.ToInt32(astrSecure[i]));
          lConnectionStruct[i].iTimeOut = TimeOut;
          // The struct is boxed when it is queued, so each worker holds its own copy of these
          // fields. The events are reference types, so Set in the worker reaches the same handle
          // that WaitAny watches.
          lConnectionStruct[i].WaitEvent = ListEvent[i];
          lConnectionStruct[i].SyncEvent = loEvent;

          // Queue the work items
          System.Threading.ThreadPool.QueueUserWorkItem(new System.Threading.WaitCallback(TestConnectionProc), lConnectionStruct[i]);
        }

        // WaitAny returns the zero-based index of the first probe that signalled, and adding 1
        // turns it into a one-based position in the address list. For example, with two addresses
        // where only the second answers, WaitAny yields 1 and the method returns 2. The wait runs
        // one second longer than the per-probe timeout, so a probe that uses its whole timeout can
        // still report.
        iResult = System.Threading.WaitHandle.WaitAny(ListEvent, TimeOut + 1000, false) + 1;

        // The handles are closed as soon as the wait ends, but slower workers may still be
        // running. If such a worker later calls Set on its closed event, the empty catch in
        // TestConnectionProc absorbs what Set throws.
        for (int i = 0; i < astrIPAddress.Length; i++)
          ListEvent[i].Close();

        // On timeout WaitAny returns WaitHandle.WaitTimeout, so it is compared here after the same
        // +1 shift. In that case the method returns OXO_OK instead of a list position.
        if (iResult == System.Threading.WaitHandle.WaitTimeout + 1)
        {
          iResult = GallaRen.RallarexError.OXO_OK;
        }

      }
      catch (IndexOutOfRangeException)
      {
        iResult = GallaRen.RallarexError.OXO_LIB_INCONSISTENT_PARAMETERS;
      }
      catch (FormatException)
      {
        iResult = GallaRen.RallarexError.OXO_LIB_INCONSISTENT_ENCODING_DATA;
      }
      catch (Exception)
      {
        iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      }
      
      return iResult;
    }

    //-------------------------------------------------------------------
    // Function:
    //   TestConnectionProc
    // Description:
    //   Refer to the documentation
    // Parameters:
    //   stateInfo : State information
    // Returns:
    //   None
    // Exception:
    //   None
    //-------------------------------------------------------------------
    static private void TestConnectionProc(Object stateInfo)
    {
      // Runs on a thread-pool thread and has no access to instance state. It builds its own
      // CaocCSMapper, so probing never alters the connection settings of the instance's mapper. It
      // signals only when both configuring and testing return OXO_OK. Any failure, or any
      // exception, leaves the event unset, so WaitAny keeps waiting for another probe or for the
      // timeout.
      string strApiVersion;
      int iResult = -1;
      try
      {
        CaocCSMapper jalteVioMapper = new CaocCSMapper();

        ConnectionStruct lConnectionStruct = (ConnectionStruct)stateInfo;
        iResult = jalteVioMapper.SetConnectionParameters2(lConnectionStruct.strIPAddress,
                                  lConnectionStruct.iPort,
                                  lConnectionStruct.bSecureConnection,
                                  lConnectionStruct.iTimeOut);

        if (iResult == GallaRen.RallarexError.OXO_OK)
        {
          // Reached only when the connection parameters were accepted. The API version it reports
          // is not passed back to TestConnectionEx.
          iResult = jalteVioMapper.TestConnectionParameters(lConnectionStruct.iPort, lConnectionStruct.bSecureConnection, out strApiVersion);
        }

        // The probe's mapper is released before the waiting caller is woken.
        jalteVioMapper.Dispose();

        if (iResult == GallaRen.RallarexError.OXO_OK)
        {
          lConnectionStruct.WaitEvent.Set();
        }
      }
      catch
      {
      }
    }

    //-------------------------------------------------------------------
    // Function:
    //   ConnectionStruct
    // Description:
    //   Struct internally used to perform socket connection test
    //   multithreaded
    // Parameters:
    //   None
    // Returns:
    //   None
    // Exception:
    //   None
    //-------------------------------------------------------------------
    struct ConnectionStruct
    {
      public string strIPAddress;
      public int iPort;
      public bool bSecureConnection;
      public int iTimeOut;
      public System.Threading.ManualResetEvent WaitEvent;
      public System.Threading.ManualResetEvent SyncEvent;
    }

    public int GetOxoRelease(out int iRelease)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      iRelease = 0;
      RallarexTrace.Trace(RallarexTrace.LevelLog, "GetOXORelease");
      try
      {
        iResult = m_JalteVioMapper.GetOxoRelease(out iRelease);
        // Traced whatever the status, so after a failure this shows the preset 0 unless the mapper
        // wrote another value.
        RallarexTrace.Trace(RallarexTrace.LevelLog, "GetOXORelease : " + iRelease.ToString());
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.LevelWarning, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      return iResult;
    }

    public int GetOxoTarget(out string iTarget)
    {
      int iResult = GallaRen.RallarexError.OXO_FUNCTION_FAILED;
      iTarget = string.Empty;
      m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceRequest, Category.AocApi, "GetOxoTarget");
      try
      {
        iResult = m_JalteVioMapper.GetOxoTarget(out iTarget);
        // Written straight to the log, like the search methods, rather than through RallarexTrace. No
        // outcome trace follows.
        m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceRequest, Category.AocApi, "GetOxoTarget : " + iTarget);
      }
      catch (Exception e)
      {
        m_AocCSGLog.Add(Assembly.OCxCs, Severity.TraceError, Category.JalteVio, e.ToString());
        iResult = RallarexError.ManageException(e);
      }
      return iResult;
    }
    #endregion // IaocCentralServices
    #region IDisposable Members
    public void Dispose()
    {
      // The field is cleared first, but the trace below still reaches the log through the delegate
      // registered with RallarexTrace, which holds its own reference.
      m_AocCSGLog = null;
      RallarexTrace.Trace("CaocCentralServices Destruction");
      if (m_JalteVioMapper != null)
        m_JalteVioMapper.Dispose();
      GC.SuppressFinalize(this);
    }
    #endregion // IDisposable Members

    ~CaocCentralServices()
    {
      // Finalization goes through Dispose, so the mapper is released even when a COM client never
      // calls Dispose.
      Dispose();
    }
  }
}
