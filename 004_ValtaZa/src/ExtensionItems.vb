Option Strict Off
Imports System
Imports System.Collections
Imports System.Runtime.InteropServices

Imports TorviRen


<ComClass(ExtensionItems.ClassId, ExtensionItems.InterfaceId, ExtensionItems.EventsId), _
  ComVisible(True)> _
Public Class ExtensionItems
  Implements System.Collections.IEnumerable

#Region "COM GUIDs"
  ' These  GUIDs provide the COM identity for this class 
  ' and its COM interfaces. If you change them, existing 
  ' clients will no longer be able to access the class.
  Friend Const ClassId As String = "914140A1-CC86-40a3-BC46-3040BD86AA94"
  Friend Const InterfaceId As String = "C0C6184F-8EC3-4ce2-BED3-D54A7A2DB881"
  Friend Const EventsId As String = "7AE3FD9E-A6A7-4cbe-A58C-AE3EA3572C96"
#End Region

  ' local variable to hold collection
  Private mCol As Collection

  ' local variable to hold Attachment reference
  Private mvarAttachment As Attachment
  ' local variable to hold SessionEntryID
  Private mvarSessionEntryID As String

  ' local variable to hold PreferredEntryID
  Private mvarPreferredEntryID As String

  ' local variable to associate EntryID
  Private mvarAssociatedEntryID As String

  Private Enum lanralinExtensionsProperties
      PropPreferredLine
  End Enum

  Public Sub New()
    MyBase.New()
    Initialize()
  End Sub

  Private Sub Initialize()
    mCol = New Collection()
    ' The notification flag starts False, so lines added before it is set do not expect service
    ' state notifications.
    m_bExpectServiceStateNotification = False
  End Sub

  Private Sub Terminate()

  End Sub

  <DispId(4)> _
  Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    Return mCol.GetEnumerator()
  End Function


  ' add build in function for initialization
  <DispId(1)> _
  Function Add(ByVal UserLogin As String, ByVal UserPassword As String, ByRef Ext_It As ExtensionItem, Optional ByVal SessionID As String = "") As Integer
    Dim error_code As Integer = 0
    Dim RepeatedExt As Boolean
    Dim vItem As ExtensionItem
    'initialize output variable
    Ext_It = Nothing
    Dim ObjectAttachment As Attachment
    Try
      RepeatedExt = False
      ' On a match, Ext_It stays pointing at the existing line, so the caller gets that line
      ' back with no new login attempt.
      For Each vItem In mCol
        Ext_It = CType(vItem, ExtensionItem)
        'If extension is currently com_in mCol, so update userpassword and sessionid so he/she can be re-authenticated
        If Ext_It.UserLogin = UserLogin Then
          RepeatedExt = True
          Ext_It.UserPassword = UserPassword
          ' An empty SessionID keeps the line's current session ID, but the password is still
          ' replaced.
          If SessionID = "" Then
            Exit For
          End If
          Ext_It.session.SessionID = SessionID
          Exit For
        End If
      Next 'vItem

      'If extension is not currently com_in mCol, so update it with all the files and included in mCol
      If Not RepeatedExt Then
        Ext_It = New ExtensionItem
        ObjectAttachment = Ext_It.Attachments.Add("")
        ObjectAttachment.Parent = Me
        ' set extension  to be sent to service
        Ext_It.LineName = UserLogin
        'Change LogIn by Number. Not needed for 3rd Party Dialing Platform.
        Ext_It.Address = ""
        ' The switch settings are copied when a line is created. Changing Hostname, Port or the
        ' port types later affects only lines added after the change.
        Ext_It.SwitchInfo = Hostname
        Ext_It.SwitchPort = Port
        Ext_It.SwitchPortType = PortType
        Ext_It.SwitchEvtPort = EvtPort
        Ext_It.SwitchEvtPortType = EvtPortType
        Ext_It.UserLogin = UserLogin
        Ext_It.UserPassword = UserPassword
        Ext_It.session.SessionID = SessionID
        ' A new line takes the stored flag. The setter below pushes later changes to lines that
        ' already exist.
        Ext_It.ExpectServiceStateNotification = m_bExpectServiceStateNotification
        ' If IPSetInit fails, the line is neither logged in nor added, and error_code is
        ' returned.
        If Not Ext_It.IPAPI.IPSetInit(error_code) Then
          Log_const.MyGLog.Add(Assembly.App_Dial, Severity.Err, [Category].ProgrammingError, "ExtensionItems.Add: IPSetInit returned error - " & error_code.ToString())
          Ext_It = Nothing
          Return error_code
        Else
          Log_const.MyGLog.Add(Assembly.App_Dial, Severity.Info, [Category].General, "ExtensionItems.Add: IPSetInit returned OK - " & error_code.ToString())
        End If
        ' A failed login leaves Ext_It as Nothing, but the function still returns error_code
        ' from IPSetInit. Callers must test Ext_It and not rely on the return value alone.
        If (Ext_It.session.Login()) Then
          mCol.Add(Ext_It, UserLogin, Nothing, Nothing)
          ' EntryID is the line's 1-based position when it was added. For example, the third
          ' line added gets "3". The collection key is the login, not this value.
          Ext_It.EntryID = CStr(mCol.Count)
        Else
          Ext_It.Terminate()
          Ext_It = Nothing
        End If
      End If

    Catch ex As Exception
      ' Any exception is logged and the caller gets Ext_It as Nothing together with the current
      ' error_code.
      Log_const.MyGLog.Add(Assembly.App_Dial, Severity.Err, [Category].ProgrammingError, "Add exception occur: " & ex.ToString())
      Ext_It = Nothing
    End Try
    Return error_code
  End Function


  ' Count
  <DispId(2)> _
  ReadOnly Property Count() As Integer
    Get
      'Returns total number of extensions currently managed by service provider
      If Not Attachment Is Nothing Then
        ' If the attached session holds a different ExtensionItems instance, that instance's
        ' count is reported instead of this one's.
        If Not (Attachment.Session Is Nothing) Then
          If Attachment.Session.ExtensionItems Is Me Then
            Count = mCol.Count
          Else
            Count = Attachment.Session.ExtensionItems.Count
          End If
        Else
          Count = mCol.Count
        End If
      Else
        Count = mCol.Count
      End If
    End Get
  End Property


  ' RemoveAll
  ' 1) Terminate each line device that was ever initialized in the course of running application
  ' 2) Remove all lines from collection
  <DispId(3)> _
  Sub RemoveAll()
    'remove all accounts (of both types)
    Dim ObjectExtensionItem As ExtensionItem
    For Each ObjectExtensionItem In mCol
      ' Position 1 is always removed, so each pass drops the front line before terminating the
      ' line being enumerated.
      mCol.Remove(1)
      ObjectExtensionItem.Terminate()
      ObjectExtensionItem = Nothing
    Next
  End Sub

  ' Item
  Default ReadOnly Property Item(ByVal vntIndexKey As Object) As ExtensionItem
    Get
      Dim ext As ExtensionItem = Nothing
      Try
        ' The key may be a login string or a 1-based position. A failed lookup is logged and
        ' Nothing is returned instead of throwing.
        ext = CType(mCol.Item(vntIndexKey), ExtensionItem)
      Catch ex As ArgumentException
        Log_const.MyGLog.Add(Assembly.App_Dial, Severity.Err, [Category].ProgrammingError, "ExtensionItems Item exception occur: " & ex.ToString())
      Catch ex As IndexOutOfRangeException
        Log_const.MyGLog.Add(Assembly.App_Dial, Severity.Err, [Category].ProgrammingError, "ExtensionItems Item exception occur: " & ex.ToString())
      Catch ex As Exception
        Log_const.MyGLog.Add(Assembly.App_Dial, Severity.Err, [Category].ProgrammingError, "ExtensionItems Item exception occur: " & ex.ToString())
      End Try
      Return ext
    End Get
  End Property

  ' Attachment
  ' set Parent of ExtensionItems to given Attachment
  ' enables later reference to global variables defined in
  ' component's Main module
  <DispId(5)> _
  Property Attachment() As Attachment
    Get
      Attachment = mvarAttachment
    End Get
    Set(ByVal Value As Attachment)
      mvarAttachment = Value
    End Set
  End Property

  ' SessionEntryID
  <DispId(6)> _
  Property SessionEntryID() As String
    Get
      SessionEntryID = mvarSessionEntryID
    End Get
    Set(ByVal Value As String)
      mvarSessionEntryID = Value
    End Set
  End Property

  ' PreferredEntryID
  <DispId(7)> _
  Property PreferredEntryID() As String
    Get
      PreferredEntryID = mvarPreferredEntryID
    End Get
    Set(ByVal Value As String)
      ' Val turns the text into a number, so the check is by position. For example, "2" checks
      ' the second line.
      If Not (Me.Item(Val(Value)) Is Nothing) Then
        mvarPreferredEntryID = Value
      End If
    End Set
  End Property

  ' AssociatedEntryID
  <DispId(8)> _
  Property AssociatedEntryID() As String
    Get
      AssociatedEntryID = mvarAssociatedEntryID
    End Get
    Set(ByVal Value As String)
      ' The string is passed unchanged, so the check is by collection key, which is the login.
      If Not (Me.Item(Value) Is Nothing) Then
        mvarAssociatedEntryID = Value
      End If
    End Set
  End Property

  Private Function GetItemFromAddress(ByRef ExtAddress As String) As ExtensionItem
    Dim Ext As ExtensionItem
    ' This searches the session's collection, not this one, and needs Attachment and its Session
    ' to be set. It returns the first line with a matching address.
    For Each Ext In Attachment.Session.ExtensionItems
      If Ext.Address = ExtAddress Then
        Return Ext
      End If
    Next Ext
    Return Nothing
  End Function

  Private m_HostName As String
  ''' <summary>
  ''' Name or IP of the Lab Platform model server that contains the groupwise extension.
  ''' </summary>
  ''' <value>Lab model server name</value>
  ''' <remarks>Each extension may be attached to a physical groupwise server, so a member variable is needed to store the server name</remarks>
  <DispId(9)> _
  Property Hostname() As String
    Get
      Return m_HostName
    End Get
    Set(ByVal Value As String)
      m_HostName = Value
    End Set
  End Property

  Private m_Port As String
  ''' <summary>
  ''' Port of the Lab Platform model server.
  ''' </summary>
  ''' <value>Lab model server port</value>
  ''' <remarks>Each extension may be attached to a physical model server, so a member variable is needed to store the server port.</remarks>
  <DispId(10)> _
  Property Port() As String
    Get
      Port = m_Port
    End Get
    Set(ByVal Value As String)
      m_Port = Value
    End Set
  End Property

  '   Remove
  <DispId(11)> _
  Sub Remove(ByVal UserLogin As String)
    Dim ObjectExtensionItem As ExtensionItem
    For Each ObjectExtensionItem In mCol
      ' Only the first line with this login is removed.
      If ObjectExtensionItem.UserLogin = UserLogin Then
        mCol.Remove(ObjectExtensionItem.UserLogin)
        ObjectExtensionItem = Nothing
        Exit Sub
      End If
    Next
  End Sub
  '   Remove
  <DispId(12)> _
  Sub Remove(ByRef ext_it As ExtensionItem)
    ' Nothing is ignored. Otherwise the caller's reference is cleared after removal.
    If Not (ext_it Is Nothing) Then
      mCol.Remove(ext_it.UserLogin)
      ext_it = Nothing
    End If
  End Sub

  Private m_PortType As Integer
  ''' <summary>
  ''' Type of connection between this component and the Model. For Release 6.0, TCP.
  ''' </summary>
  ''' <value>TCP</value>
  ''' <remarks>In Release 6.0, this is always set to TCP.</remarks>
  <DispId(13)> _
  Public Property PortType() As Integer
    Set(ByVal Value As Integer)
      m_PortType = Value
    End Set
    Get
      Return m_PortType
    End Get
  End Property

  Private m_EvtPort As String
  ''' <summary>
  ''' Port of the lab model server that will send event reports.
  ''' </summary>
  ''' <value>Lab model event server port</value>
  ''' <remarks>Each extension may be attached to a physical model server, so a member variable is needed to store the event port.</remarks>
  <DispId(14)> _
  Public Property EvtPort() As String
    Set(ByVal Value As String)
      m_EvtPort = Value
    End Set
    Get
      Return m_EvtPort
    End Get
  End Property
  Private m_EvtPortType As Integer
  ''' <summary>
  ''' Type of connection between the Lab model and this component for event reporting. Always TCP.
  ''' </summary>
  ''' <value>TCP</value>
  ''' <remarks>This is always set to TCP.</remarks>
  <DispId(15)> _
  Public Property EvtPortType() As Integer
    Set(ByVal Value As Integer)
      m_EvtPortType = Value
    End Set
    Get
      Return m_EvtPortType
    End Get
  End Property
  Private m_bExpectServiceStateNotification As Boolean
  ''' <summary>
  ''' Whether to expect state notification on this extension
  ''' </summary>
  ''' <value>True to receive state notification</value>
  ''' <remarks>All extensions should be observed in order to receive event reports for that extension, both from a sessioned user and from a user who is not sessioned.</remarks>
  <ComVisible(False)> _
  Public Property ExpectServiceStateNotification() As Boolean
    Set(ByVal Value As Boolean)
      m_bExpectServiceStateNotification = Value
      Dim Ext As ExtensionItem
      ' The new value is pushed to every existing line so they all match the stored flag.
      For Each Ext In mCol
        Ext.ExpectServiceStateNotification = Value
      Next
    End Set
    Get
      Return m_bExpectServiceStateNotification
    End Get
  End Property

End Class
