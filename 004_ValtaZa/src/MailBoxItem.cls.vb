' Represents one mailbox message to COM clients. The header assigned through MsgHeader backs most
' read-only properties, and the XMLServices object in Session carries the playback, callback,
' forward, URL and read-status requests. The action methods call the session, copy the returned
' state into State and return State. Errors from those calls are logged as warnings and swallowed,
' so callers get the previous State or an empty result instead of an exception. Session and
' MsgHeader should be assigned before use, since most header-backed properties read the header
' without checking it.
Imports torviRen
Imports TorviRen.Log
Imports torviRen.Telephony
Imports System.Runtime.InteropServices

<ComVisible(True)> <ComClass(MailBoxItem.ClassId, MailBoxItem.InterfaceId, MailBoxItem.EventsId)> _
Public Class MailBoxItem

#Region "COM GUIDs"
' These  GUIDs provide the COM identity for this class 
' and its COM interfaces. If you change them, existing 
' clients will no longer be able to access the class.
Friend Const ClassId As String = "1346D48C-8709-4b29-A6C6-EA3FC40BF52E"
Friend Const InterfaceId As String = "FC1E927E-6BB4-49f9-A67C-C546806BD1B5"
Friend Const EventsId As String = "E03E0A8A-5CE4-47af-9631-73DBE1CD7756"
#End Region

'************************************************************************************************************
'                                    EVENTS DECLARATIONS
'************************************************************************************************************

Public Event StateChanged(ByRef state As MessagesManager.aocMessageItemState)
''' <summary>
''' Raised from the MsgHeader setter when a replacement header's unread flag differs from the
''' current one; status carries the new flag, True meaning unread.
''' </summary>
Public Event ReadStatusChanged(ByRef sender As MailBoxItem, ByVal status As Boolean)


'************************************************************************************************************
'                                EXTERNAL CLASSES INSTANCIATION
'************************************************************************************************************

Private mvarAttachment As Attachment

''' <summary>
''' Creates an empty Attachment on first read, so the getter never returns Nothing, even after
''' Nothing was assigned.
''' </summary>
<ComVisible(True)> Public Property Attachment() As Attachment
    Get
        If mvarAttachment Is Nothing Then
            mvarAttachment = New Attachment
        End If
        Return mvarAttachment
    End Get
    Set(ByVal Value As Attachment)
        mvarAttachment = Value
    End Set
End Property

'************************************************************************************************************
'                               EXTERNAL MAIBOX OBJECT AUTOMATION INSTANCIATION
'************************************************************************************************************
Private WithEvents m_Session As XMLServices

''' <summary>
''' Hidden from COM. Every service request goes through m_Session, so while it is unset, the methods
''' that reach it fail inside their Try blocks, log a warning and return their fallback values.
''' </summary>
<ComVisible(False)> Public Property Session() As XMLServices
    Get
        Return m_Session
    End Get
    Set(ByVal Value As XMLServices)
        m_Session = Value
    End Set
End Property

'************************************************************************************************************
'                                        MEMEBERS DECLARATIONS
'************************************************************************************************************

'Define Enumeration for Record Item
<ComVisible(True)> Public Enum aocMessageType

    ''' <summary>
    ''' Type converts the header's type by numeric value, so this order fixes the mapping: a header
    ''' type of 2 reads as Email.
    ''' </summary>
    Voice
    Fax
    Email
    RecordOnLine
    Text

End Enum

' hidden memeber
Private _MsgHeader As MessagingService.IMMsgHeader
Private _MsgId As String
Private _Caller As String
Private _CallerNb As String
Private _Type As aocMessageType
Private _UnRead As Boolean
Private _Date As Date
Private _Duration As Integer
Private _CallId As Integer
Private _External As Boolean
Private _Url() As String
Private _Callable As Boolean
Private _Forwardable As Boolean
Private _ReplyAllowed As Boolean
Private _state As MessagesManager.aocMessageItemState

'Initialize members variable
Sub New()
    'Call Initialize reinitiaze Item members
    initialize()
End Sub

Private Sub initialize()

End Sub

''' <summary>
''' When both the old and the new header exist and their unread flags differ, the new flag is first
''' written onto the old header object, ReadStatusChanged is raised and an entry is logged, and only
''' then is the header replaced. Example: old unRead True, new False raises the event with False.
''' Assigning the first header, or Nothing, raises nothing.
''' </summary>
Friend Property MsgHeader() As MessagingService.IMMsgHeader
    Get
        Return _MsgHeader
    End Get
    Set(ByVal Value As MessagingService.IMMsgHeader)
        If Not _MsgHeader Is Nothing And Not Value Is Nothing Then
            If _MsgHeader.unRead <> Value.unRead Then
                _MsgHeader.unRead = Value.unRead
                RaiseEvent ReadStatusChanged(Me, Value.unRead)
                MyGLog.Add(Assembly.Internal, Severity.D_INFO, Category.General, "MailBoxItem MsgId: " + Me.MsgId + " Status Updated")
            End If

        End If

        _MsgHeader = Value
    End Set
End Property

<ComVisible(True)> Public ReadOnly Property MsgId() As String

    Get
        ' This and the other header-backed getters read _MsgHeader without a null check, so they
        ' throw while no header is assigned.
        MsgId = _MsgHeader.msgId
    End Get

End Property

<ComVisible(True)> Public ReadOnly Property Caller() As String
    Get
        Caller = _MsgHeader.name
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property CallerNb() As String
    Get
        CallerNb = _MsgHeader.from
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property Type() As aocMessageType
    Get
        Type = CType(_MsgHeader.type, aocMessageType)
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property UnRead() As Boolean
    Get
        UnRead = _MsgHeader.unRead
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property MsgDate() As DateTime
    Get
        Dim datad As Date
        ' On runtime major version 2 or later the date goes through ToLocalTime, which leaves a
        ' Local-kind value as it is and shifts Utc or Unspecified values by the machine's offset;
        ' older runtimes get it unchanged.
        datad = CType(_MsgHeader.date, DateTime)
        If (Environment.Version.Major >= 2) Then
            MsgDate = datad.ToLocalTime()
        Else
            MsgDate = datad
        End If
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property Duration() As Integer
    Get
        Duration = _MsgHeader.length
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property CallId() As Integer
    Get
        Return 0
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property External() As Boolean
    Get
        Return False
    End Get
End Property

''' <summary>
''' Gives Nothing when there is no header or message id, or when getMessageUrl throws (logged);
''' otherwise it gives the session's array as returned.
''' </summary>
<ComVisible(True)> Public ReadOnly Property Urls() As String()
    Get
        Dim context() As String = Nothing
        Try
            If Me.MsgHeader IsNot Nothing Then
                If MsgHeader.msgId IsNot Nothing Then
                    context = m_Session.getMessageUrl(MsgHeader.msgId)
                End If
            End If
        Catch ex As Exception
            MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "Url exception occur: " + ex.ToString())
        End Try
        Return context
    End Get
End Property

''' <summary>
''' A Nothing or empty array gives Nothing; for an array of two URLs only the first comes back.
''' </summary>
<ComVisible(True)> Public Function GetUrl() As String
    Dim context() As String = Urls()

    If context Is Nothing OrElse context.Length = 0 Then
        Return Nothing
    End If

    Return context(0)

End Function

<ComVisible(True)> Public ReadOnly Property Callable() As Boolean
    Get
        Callable = _MsgHeader.callable
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property Forwardable() As Boolean
    Get
        Forwardable = _MsgHeader.forwardable
    End Get
End Property

<ComVisible(True)> Public ReadOnly Property ReplyAllowed() As Boolean
    Get
        ReplyAllowed = _MsgHeader.replyAllowed
    End Get
End Property

''' <summary>
''' A value equal to the current one is ignored, so an action that gets back the same state raises
''' no StateChanged.
''' </summary>
<ComVisible(True)> Public Property State() As MessagesManager.aocMessageItemState
    Get
        Return _state
    End Get

    Set(ByVal Value As MessagesManager.aocMessageItemState)
        If (_state <> Value) Then
            _state = Value
            RaiseEvent StateChanged(Value)
        End If
    End Set

End Property

''' <summary>
''' The position is written back to Position. The returned State stays unchanged if the header
''' is missing or the call fails.
''' </summary>
<ComVisible(True)> Public Function Play(Optional ByRef Position As Integer = Nothing) As MessagesManager.aocMessageItemState
    ' Info entries bracket the call, so each Play leaves a begin and an end entry even when the
    ' session call fails.
    MyGLog.Add(Assembly.Internal, Severity.D_INFO, Category.General, "Begin Function Play")

    Dim reponse As MessagingService.IMPlayResult = Nothing

    Try
        If Not Me.MsgHeader Is Nothing Then
            If Not MsgHeader.msgId Is Nothing Then
                reponse = m_Session.play(MsgHeader.msgId)
                ' State is set first, so StateChanged handlers run before Position receives the
                ' reported position.
                State = reponse.state

                Position = reponse.position
            End If
        End If

    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "Play exception occur: " + ex.ToString())
    End Try

    MyGLog.Add(Assembly.Internal, Severity.D_INFO, Category.General, "End Function Play")

    Return State
End Function

''' <summary>
''' Unlike Play, it needs neither header nor message id; only the session is addressed.
''' </summary>
<ComVisible(True)> Public Function [Stop]() As MessagesManager.aocMessageItemState
    Dim reponse As MessagingService.IMResult = Nothing

    Try
        reponse = m_Session.stop()
        State = reponse.state
    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "Stop exception occur: " + ex.ToString())
    End Try

    Return State
End Function

''' <summary>
''' The position is written back to Position, as in Play.
''' </summary>
<ComVisible(True)> Public Function Pause(Optional ByRef Position As Integer = Nothing) As MessagesManager.aocMessageItemState
    Dim reponse As MessagingService.IMPauseResult = Nothing

    Try
        reponse = m_Session.pause()
        State = reponse.state

        Position = reponse.position

    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "Pause exception occur: " + ex.ToString())
    End Try

    Return State
End Function

''' <summary>
''' Like Pause and Stop it sends no message id; on failure both State and Position keep what they
''' held.
''' </summary>
<ComVisible(True)> Public Function Fastforward(Optional ByRef Position As Integer = Nothing) As MessagesManager.aocMessageItemState
    Dim reponse As MessagingService.IMFastForwardResult = Nothing

    Try
        reponse = m_Session.fastforward()
        State = reponse.state

        Position = reponse.position

    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "Fastforward exception occur: " + ex.ToString())
    End Try

    Return State
End Function

''' <summary>
''' Same pattern as Fastforward, through the session's fastbackward call.
''' </summary>
<ComVisible(True)> Public Function Fastbackward(Optional ByRef Position As Integer = Nothing) As MessagesManager.aocMessageItemState
    Dim reponse As MessagingService.IMFastBackwardResult = Nothing

    Try
        reponse = m_Session.fastbackward()
        State = reponse.state

        Position = reponse.position

    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "Fastbackward exception occur: " + ex.ToString())
    End Try

    Return State
End Function

''' <summary>
''' Without a header or message id, no session call is made and the current State is returned; the
''' empty first argument and False flag are passed as they stand.
''' </summary>
<ComVisible(True)> Public Function Callback() As MessagesManager.aocMessageItemState
    Dim reponse As MessagingService.IMResult = Nothing

    Try
        If Not Me.MsgHeader Is Nothing Then
            If Not MsgHeader.msgId Is Nothing Then
                reponse = m_Session.callback("", MsgHeader.msgId, False)
                State = reponse.state
            End If
        End If
    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "Record exception occur: " + ex.ToString())
    End Try

    Return State
End Function

''' <summary>
''' The caller's RecItem is replaced by a new RecordItem that shares this Session and has its
''' Attachment's Parent set to this item, but only after forward returns; if forward throws or there
''' is no header, RecItem keeps what the caller passed.
''' </summary>
<ComVisible(True)> Public Function Forward(ByRef RecItem As RecordItem) As MessagesManager.aocMessageItemState
    Dim res As MessagingService.IMResult

    Try

        If Not Me.MsgHeader Is Nothing Then
            If Not MsgHeader.msgId Is Nothing Then
                res = m_Session.forward("", MsgHeader.msgId)

                RecItem = New RecordItem
                RecItem.Session = Me.Session
                RecItem.Attachment.Parent = Me

                State = res.state
            End If
        End If

    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "Forward exception occur: " + ex.ToString())
    End Try

    Return State
End Function

<ComVisible(True)> Public Function ForwardNoHeader(ByRef pDestinations() As RecordDestination) As MessagesManager.aocMessageItemState
    Dim res As MessagingService.IMForwardNoHeaderResult = Nothing
    Dim pDest As RecordDestination
    Dim pRes As MessagingService.IMForwardNoHeaderResultItem
    ' pDestinations is read before the Try, so Nothing throws to the caller. The array gets one
    ' slot more than pDestinations, and Nothing entries are skipped with the rest packed to the
    ' front: for three destinations with the second Nothing, slots 0 and 1 are filled and slots 2
    ' and 3 stay Nothing.
    Dim ptabDest(pDestinations.GetLength(0)) As MessagingService.IMDestination

    Dim i As Integer = 0

    Dim ptabsenderHeader As MessagingService.IMSendHeaders


    Try
        If Not Me.MsgHeader Is Nothing Then
            If Not MsgHeader.msgId Is Nothing Then

                ' Create destination array
                For Each pDest In pDestinations
                    If (Not pDest Is Nothing) Then
                        ptabDest(i) = New MessagingService.IMDestination
                        pDest.GetBase(ptabDest(i))
                        i = i + 1
                    End If
                Next

                ' Create IMSendHeader
                ptabsenderHeader = New MessagingService.IMSendHeaders
                ' Forwarding always asks for no read receipt at normal priority; callers cannot
                ' choose either.
                ptabsenderHeader.readReceipt = False
                ptabsenderHeader.priority = MessagingService.IMMsgPriority.NORMAL

                res = m_Session.forwardNoHeader(Me.MsgHeader.msgId, ptabDest, ptabsenderHeader)

                State = res.state

                'Successfull by default
                For Each pDest In pDestinations
                    ' Each non-Nothing destination is first marked Ok and overwritten only by a
                    ' service entry keyed with its MailboxNumber, so unlisted destinations stay
                    ' Ok; if the call throws, Result values are left untouched.
                    If (Not pDest Is Nothing) Then
                        pDest.Result = aocForwardResultCause.Ok
                    End If
                Next

                'Update result
                If (Not res.destinations Is Nothing) Then
                    For Each pDest In pDestinations
                        If (Not pDest Is Nothing) Then
                            For Each pRes In res.destinations
                                ' The first matching entry wins, and causes convert by numeric
                                ' value: mailboxes 101 and 102 with one returned entry keyed 102
                                ' and cause 1 leave 101 Ok and set 102 to Full.
                                If (pRes.key = pDest.MailboxNumber) Then
                                    pDest.Result = CType(pRes.cause, aocForwardResultCause)
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        End If
    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "ForwardNoHeader exception occur: " + ex.ToString())
    End Try

    Return State
End Function

''' <summary>
''' True requests the new state and False the read state. The result stays Nothing without a header
''' or id or when the call throws, and is wrapped either way. The local header's flag is not changed
''' here, so ReadStatusChanged fires only once a header with the new flag is assigned.
''' </summary>
<ComVisible(True)> Public Function ChangeReadStatus(ByVal newUnreadState As Boolean) As MessagingResult
    Dim result As MessagingService.RallarexStatus = Nothing
    Try
        If Not Me.MsgHeader Is Nothing Then
            If Not MsgHeader.msgId Is Nothing Then
                If (newUnreadState) Then
                    result = m_Session.modifyVoiceMail(Me.MsgHeader.msgId, MessagingService.ChangeVoiceMailState.[new])
                Else
                    result = m_Session.modifyVoiceMail(Me.MsgHeader.msgId, MessagingService.ChangeVoiceMailState.read)
                End If
            End If
        End If
    Catch ex As Exception
        MyGLog.Add(Assembly.Internal, Severity.D_WARNING, Category.Exception, "modifyVoiceMail exception occur: " + ex.ToString())
    End Try
    Return New MessagingResult(result)
End Function


'************************************************************************************************************
'                                    ENUMERATION DECLARATIONS
'************************************************************************************************************
'Define Enumeration for Forward result
<ComVisible(True)> Public Enum aocForwardResultCause
    ''' <summary>
    ''' Member order gives DND 0 through Ok 7, which ForwardNoHeader's cause conversion relies on.
    ''' </summary>
    DND
    Full
    Unknown
    SMTP
    Duplicate
    Other
    [Partial]
    Ok
End Enum


End Class
