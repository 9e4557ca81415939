' Exposes a messaging session to COM clients: login, logout, recording, mailbox mode, voicemail
' notification and hangup are passed to the XMLServices held in Session. Results come back as
' MessagingResult or aocMessageItemState values, and exceptions are logged instead of thrown.
' Session must be assigned before any call, and MailBoxItems and RecordItem objects receive it
' when they are created. Session events lead back in: PhoneEventSubscribed triggers a relogin and
' OnMailBoxState is re-raised as StateChanged.
Imports Wrapper = ValtaZa.MessagingService
Imports System.Runtime.InteropServices
Imports TorviRen

<ComClass(MessagesManager.ClassId, MessagesManager.InterfaceId, MessagesManager.EventsId)> _
Public Class MessagesManager

    ''' <summary>
    ''' These GUIDs fix the COM identity of the class, interface and event source, so changing them
    ''' breaks clients already registered against them.
    ''' </summary>
    Friend Const ClassId As String = "3ED7249C-C6D8-40cb-97F7-E059464C6A8C"
    Friend Const InterfaceId As String = "05E747EF-F9B4-4fae-A753-230D94FFB131"
    Friend Const EventsId As String = "3D4EBCC8-2900-4e37-BEF5-A36EFFE1EB75"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Event Capabilities(ByRef cmd As Wrapper.IMCommands)
    Public Event StateChanged(ByRef state As aocMessageItemState)

    Private mvarAttachment As Attachment


    Public Property Attachment() As Attachment
        Get
            ' Lazy creation means the getter never returns Nothing, even after the setter has
            ' stored Nothing.
            If mvarAttachment Is Nothing Then
                mvarAttachment = New Attachment
            End If

            Attachment = mvarAttachment
        End Get
        Set(ByVal vNewValue As Attachment)
            mvarAttachment = vNewValue
        End Set
    End Property

    Private WithEvents m_Session As XMLServices

    <ComVisible(False)> _
    Public Property Session() As XMLServices
        Get
            Session = m_Session
        End Get
        Set(ByVal value As XMLServices)
            m_Session = value
        End Set
    End Property

    Private WithEvents _MailBoxItems As MailBoxItems

    Public ReadOnly Property MailBoxItems() As MailBoxItems
        Get
            ' The collection is built on first read and takes the Session current at that moment,
            ' and this class does not update it when Session is reassigned later.
            If _MailBoxItems Is Nothing Then
                _MailBoxItems = New MailBoxItems
                _MailBoxItems.Attachment.Parent = Me
                _MailBoxItems.Session = Me.Session
            End If
            MailBoxItems = _MailBoxItems
        End Get
    End Property

    ''' <summary>
    ''' Holds the result of the most recent successful MessagingLogin call and decides whether a
    ''' resubscription triggers a relogin.
    ''' </summary>
    Private m_connectionStatus As Boolean = False
    Private m_VMPassword As String
    Private m_VMNumber As String
    Public Function Login(ByVal VMPassword As String, ByVal VMNumber As String)
        Try
            ' Credentials are stored before the call, so a later relogin reuses them even if this
            ' login threw. In that case m_connectionStatus keeps its previous value. The function
            ' always returns Nothing.
            m_VMPassword = VMPassword
            m_VMNumber = VMNumber
            m_connectionStatus = m_Session.MessagingLogin(VMPassword, VMNumber)
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.ValtaZa, Severity.ErrorError, Category.gITI, "Login exception occur: " & ex.ToString)
        End Try
        Return Nothing
    End Function

    Public Function Logout()
        Try
            m_Session.MessagingLogout()
            ' Clears the cached mailbox items after the server logout, so a following Login starts
            ' with an empty list.
            _MailBoxItems.RemoveAllItems()
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.ValtaZa, Severity.ErrorError, Category.gITI, "Logout exception occur: " & ex.ToString)
        End Try
        Return Nothing
    End Function

    Private Sub m_Session_PhoneEventSubscribed() Handles m_Session.PhoneEventSubscribed
        ' Only when the last login succeeded, the session is logged out and back in with the
        ' stored number and password.
        If m_connectionStatus = True Then
            Logout()
            Login(m_VMPassword, m_VMNumber)
        End If
    End Sub

    Public Function Record(ByRef RecItem As RecordItem) As aocMessageItemState

        Dim addProgress As Wrapper.IMResult
        Try
            addProgress = m_Session.record
            ' RecItem is replaced only after m_Session.record returns. If that call throws, the
            ' caller's item is left as it was and the function returns the default Unlogged (0).
            RecItem = New RecordItem
            RecItem.Session = Me.Session
            RecItem.Attachment.Parent = Me
            Record = addProgress.state
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.ValtaZa, Severity.ErrorError, Category.gITI, "Record exception occur: " & ex.ToString)
        End Try
    End Function

    Public Function getMailBox(ByRef MailboxNumber As Integer, ByRef mode As lanralinMailBoxMode) As MessagingResult

        Dim addProgress As Wrapper.GetMailBoxResult
        Dim addGetMailBoxResult As New MessagingResult

        Try
            ' Reset first, so the caller gets None when the session returns Nothing or throws.
            ' MailboxNumber then stays unchanged and the returned result is freshly constructed.
            mode = lanralinMailBoxMode.None

            addProgress = m_Session.getMailBox
            If Not addProgress Is Nothing Then
                MailboxNumber = addProgress.mbxNumber
                mode = addProgress.mode
                addGetMailBoxResult.SetFromBase(addProgress.status)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.ValtaZa, Severity.ErrorError, Category.gITI, "getMailBox exception occur: " & ex.ToString)
        End Try
        Return addGetMailBoxResult
    End Function

    Public Function setMailBox(ByVal mode As lanralinMailBoxMode) As MessagingResult
        Dim tmpMess As Wrapper.RallarexStatus = Nothing
        Try
            ' If this throws, tmpMess stays Nothing and the MessagingResult is built from Nothing.
            tmpMess = m_Session.setMailBox(mode)
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.ValtaZa, Severity.ErrorError, Category.gITI, "setMailBox exception occur: " & ex.ToString)
        End Try
        Return New MessagingResult(tmpMess)
    End Function

    Public Function NotifyVoiceMail(ByVal eMailAddress As String, ByVal options As NotifyOptions) As MessagingResult
        Dim addProgress As Wrapper.RallarexStatus = Nothing
        Dim tmpOptions As Wrapper.NotifyVoiceMailOptions = Nothing
        Try
            ' GetBase fills tmpOptions by reference with the wrapper form of the options passed to
            ' the session.
            options.GetBase(tmpOptions)
            addProgress = m_Session.notifyVoiceMail(eMailAddress, tmpOptions)
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.ValtaZa, Severity.ErrorError, Category.gITI, "notifyVoiceMail exception occur: " & ex.ToString)
        End Try
        Return New MessagingResult(addProgress)
    End Function

    Private Sub OnMailBoxState(ByVal EvtMailBoxState As Wrapper.MailBoxStateEvent) Handles m_Session.OnMailBoxState
        ' The event is raised before the state change is logged, so handlers run first.
        RaiseEvent StateChanged(EvtMailBoxState.mailboxState)
        Log_const.MyGLog.Add(Assembly.ValtaZa, Severity.ErrorInfo, Category.gUnitStatusChanged, "Global State Change, Current State: " & EvtMailBoxState.mailboxState.ToString)
    End Sub

    Public Function Hangup() As aocMessageItemState
        Dim result As Wrapper.IMResult = Nothing

        Try
            result = m_Session.hangup
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.ValtaZa, Severity.ErrorError, Category.gITI, "hangup exception occur: " & ex.ToString)
        End Try

        ' If hangup threw or returned Nothing, the function returns the default Unlogged.
        If result IsNot Nothing Then
            Hangup = result.state
        End If

    End Function

    ''' <summary>
    ''' Without explicit values, Simple is 0, Record 1, Guest 2 and None 3.
    ''' </summary>
    Public Enum lanralinMailBoxMode
        Simple
        Record
        Guest
        None
    End Enum


    Public Enum aocMessageItemState
        Unlogged
        Logged
        Dial
        Session
        Play
        PlayPaused
        Callback
        Record
        RecordIdle
        RecordPaused
        PlayRecord
        PlayRecordPaused
    End Enum
End Class
