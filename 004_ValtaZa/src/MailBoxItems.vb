' Keeps a local, COM-visible collection of mailbox entries, keyed by message id, in step with the
' message list held by an XMLServices session. Mail notifications from the session trigger
' UpdateMailBoxItemList, which fetches the current headers, refreshes or adds entries, and removes
' entries the server no longer reports. Add and Remove raise Added and Deleted and attach or
' detach each entry's ReadStatusChanged forwarding. The Delete methods only send ids to the
' session; local entries leave when a later resync no longer finds them. Session must be set
' before any fetch or delete call.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports TorviRen
<ComClass(MailBoxItems.ClassId, MailBoxItems.InterfaceId, MailBoxItems.EventsId)> _
Public Class MailBoxItems
    Implements System.Collections.IEnumerable

#Region "COM GUIDs"
    Friend Const ClassId As String = "6C6BC47A-1C4E-4fe2-A2B6-5BA353238347"
    Friend Const InterfaceId As String = "001BDBC8-44E7-4674-A963-79D08E2A2EF2"
    Friend Const EventsId As String = "69D991D4-3C29-4071-97D7-421B93702FD3"
#End Region


    Public Event Added(ByRef mbItem As MailBoxItem)
    Public Event Deleted(ByVal MsgId As String)
    Public Event Modified(ByRef mbItem As MailBoxItem)
    Public Event ReadStatusChanged(ByRef mbItem As MailBoxItem, ByVal status As Boolean)
    Public Event MailBoxStateChanged(ByRef state As MessagesManager.aocMessageItemState)

    ''' <summary>
    ''' Holds MailBoxItem objects keyed by their msgId string, so one message id can occupy at most
    ''' one slot.
    ''' </summary>
    Private mCol As Collection
    ''' <summary>
    ''' Last count seen by Count, kept only to decide when a size change is written to the log.
    ''' </summary>
    Private mvarCount As Int32
    Private mvarAttachment As Attachment
    ''' <summary>
    ''' Reset on every getMessages call and set when that call throws, so UpdateMailBoxItemList can
    ''' tell a failed fetch from an empty mailbox.
    ''' </summary>
    Private mGetMessagesFailed As Boolean

    <System.Runtime.InteropServices.ComVisible(False)> Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function


    Sub New()
        Me.Initialize()
    End Sub

    Private Sub Initialize()
        mCol = New Collection
    End Sub

    Private Sub Terminate()
        mCol = Nothing
    End Sub

    ''' <summary>
    ''' Lookup by key, spaces stripped, or by 1-based position; any exception from the collection is
    ''' logged and Nothing is returned instead.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal MsgId) As MailBoxItem
        Get
            Dim aMboxItem As MailBoxItem = Nothing

            ' Only strings are cleaned; numeric arguments pass through untouched and are used as
            ' positions.
            If MsgId.GetType() Is GetType(String) Then
                MsgId = CType(MsgId, String).Replace(" ", "")
            End If
            Try
                aMboxItem = mCol.Item(MsgId)
            Catch ex18 As System.ArgumentException
                MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.MAJOR, Severity), CType(Category.INTD, Category), _
                       "MailBoxItems Item exception occur: " & ex18.ToString())
            Catch ex19 As System.IndexOutOfRangeException
                MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.MAJOR, Severity), CType(Category.INTD, Category), _
                       "MailBoxItems Item exception occur: " & ex19.ToString())
            Catch ex As System.Exception
                MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.MAJOR, Severity), CType(Category.INTD, Category), _
                       "MailBoxItems Item exception occur: " & ex.ToString())
            End Try


            Return aMboxItem
        End Get
    End Property


    ''' <summary>
    ''' Reading the count logs a line whenever the size differs from the previous read, so a size
    ''' change is reported once.
    ''' </summary>
    Public ReadOnly Property Count() As Integer

        Get
            Dim varCount As Int32 = mCol.Count
            If varCount <> mvarCount Then
                mvarCount = varCount
                MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.INFO, Severity), CType(Category.NOTY, Category), _
                       "Timer Ext -> count = " & varCount & "(" & TimeOfDay & ")")
            End If

            Count = mCol.Count
        End Get
    End Property

    ''' <summary>
    ''' Position is 1-based, as in the underlying collection, and an out-of-range index throws to
    ''' the caller.
    ''' </summary>
    Public Function ItemByIndex(ByVal index As Integer) As MailBoxItem
        ItemByIndex = mCol.Item(index)
    End Function

    ''' <summary>
    ''' The item must be read before the removal because the event and log need its MsgId
    ''' afterwards.
    ''' </summary>
    Private Sub Remove(ByVal index As Integer, Optional ByVal bRaiseDeleted As Boolean = True)
        Dim delEntry As MailBoxItem = Me(index)
        If Not delEntry Is Nothing Then
            mCol.Remove(index)
            ' Reading Count here makes the size-change log entry happen right after the removal.
            Dim tmpNrOfEntrys As Int16 = Count()
            ' Detaching stops a removed entry from still forwarding read-status changes through
            ' this collection.
            RemoveHandler delEntry.ReadStatusChanged, AddressOf OnReadStatusChangedHandler
            If bRaiseDeleted Then
                RaiseEvent Deleted(delEntry.MsgId)
            End If
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.INFO, Severity), CType(Category.NOTY, Category), _
                       "MailBoxItem MsgId: " & delEntry.MsgId & " Removed")
            delEntry = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The entry is found by a linear MsgId match, then removed by key; the Deleted event is always
    ''' raised on this path.
    ''' </summary>
    Private Sub Remove(ByVal MsgId As String)
        Dim delEntry As MailBoxItem = ItemFromMsgId(MsgId)
        If Not delEntry Is Nothing Then
            mCol.Remove(MsgId)
            Dim tmpNrOfEntrys As Int16 = Count()
            RemoveHandler delEntry.ReadStatusChanged, AddressOf OnReadStatusChangedHandler
            RaiseEvent Deleted(delEntry.MsgId)
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.INFO, Severity), CType(Category.NOTY, Category), _
                       "MailBoxItem MsgId: " & delEntry.MsgId & " Removed")
            delEntry = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Each pass removes whatever is now at position 1 with Deleted suppressed, so subscribers see
    ''' no per-item events.
    ''' </summary>
    <DispId(9)> Public Sub RemoveAllItems()
        Try
            While (mCol.Count <> 0)
                Remove(1, False)
            End While
        Catch ex As System.IndexOutOfRangeException
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.INFO, Severity), CType(Category.NOTY, Category), _
           "MailBoxItems collection empty")
        Catch ex2 As System.Exception
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.MAJOR, Severity), CType(Category.INTD, Category), _
                  "MailBoxItems::RemoveAllItems exception occur: " & ex2.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' The msgId becomes the collection key, so adding a header whose id is already present makes
    ''' the collection throw.
    ''' </summary>
    Private Function Add(ByVal msgHeader As MessagingService.IMMsgHeader) As MailBoxItem
        Dim newEntry As New MailBoxItem
        newEntry.Session = Session
        ' With a Nothing header the new entry is returned with its Session set but is never stored
        ' or announced.
        If Not msgHeader Is Nothing Then
            mCol.Add(newEntry, msgHeader.msgId)
            newEntry.MsgHeader = msgHeader
            newEntry.Attachment.Parent = Me
            ' Added fires before the read-status handler is attached, so a handler reacting to
            ' Added runs before forwarding is in place.
            RaiseEvent Added(newEntry)
            AddHandler newEntry.ReadStatusChanged, AddressOf OnReadStatusChangedHandler
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.INFO, Severity), CType(Category.NOTY, Category), _
                       "New MailBoxItem Added, MsgId: " & msgHeader.msgId)
        End If
        Return newEntry
    End Function

    ''' <summary>
    ''' Matches with String.Equals, case-sensitive and without stripping spaces, unlike the keyed
    ''' lookup in Item.
    ''' </summary>
    Public Function ItemFromMsgId(ByVal msgId As String) As MailBoxItem
        Dim curEntry As MailBoxItem = Nothing

        For Each curEntry In Me
            If Not curEntry Is Nothing Then
                If curEntry.MsgId.Equals(msgId) Then
                    Return curEntry
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Created on first read when none has been set.
    ''' </summary>
    Public Property Attachment() As Attachment
        Get
            If mvarAttachment Is Nothing Then
                mvarAttachment = New Attachment
            End If
            Attachment = mvarAttachment
        End Get
        Set(ByVal value As Attachment)
            mvarAttachment = value
        End Set
    End Property

    Private WithEvents m_Session As XMLServices

    ''' <summary>
    ''' Because the field is declared WithEvents, assigning a session hooks OnMailNotif and
    ''' OnMailBoxState to it and unhooks the previous one.
    ''' </summary>
    <ComVisible(False)> Public Property Session() As XMLServices
        Get
            Return m_Session
        End Get
        Set(ByVal Value As XMLServices)
            m_Session = Value
        End Set
    End Property

    Private _state As MessagesManager.aocMessageItemState
    Public Property State() As MessagesManager.aocMessageItemState
        Get
            Return _state
        End Get
        Set(ByVal Value As MessagesManager.aocMessageItemState)
            If (_state <> Value) Then
                _state = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any mail notification triggers a full resync, whatever the event carries.
    ''' </summary>
    Private Sub OnMailNotif(ByVal EvtMailNotif As MessagingService.MailNotifEvent) Handles m_Session.OnMailNotif
        UpdateMailBoxItemList()
    End Sub

    ''' <summary>
    ''' Relays an entry's read-status change to this collection's subscribers with the same sender
    ''' and status.
    ''' </summary>
    Private Sub OnReadStatusChangedHandler(ByRef sender As MailBoxItem, ByVal status As Boolean)
        RaiseEvent ReadStatusChanged(sender, status)
        MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.INFO, Severity), CType(Category.NOTY, Category), _
                   "MailBoxItem MsgId: " & sender.MsgId & " Read Status Updated")
    End Sub

    Private Sub OnMailBoxState(ByVal EvtMailBoxState As MessagingService.MailBoxStateEvent) Handles m_Session.OnMailBoxState

        ' The session's mailbox state value is cast to the local state enum before it is passed
        ' on.
        RaiseEvent MailBoxStateChanged(CType(EvtMailBoxState.mailboxState, MessagesManager.aocMessageItemState))

        MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.INFO, Severity), CType(Category.NOTY, Category), _
                   "Global State Change, Current State: " & EvtMailBoxState.mailboxState.ToString)
    End Sub

    Private Function getMessages() As MessagingService.IMMsgHeader()
        Dim ret As MessagingService.IMMsgHeader() = Nothing
        mGetMessagesFailed = False
        Try
            ' Fixed arguments 0 and 1000 go to the session; an exception leaves ret as Nothing
            ' with the failure flag set.
            ret = m_Session.getMessages(0, 1000)
        Catch ex As System.Exception
            mGetMessagesFailed = True
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.MAJOR, Severity), CType(Category.INTD, Category), _
                       "getMessages exception occur: " & ex.ToString())
        End Try
        Return ret
    End Function

    Public Function UpdateMailBoxItemList()
        ' Nothing from getMessages is treated as an empty mailbox and every local entry is
        ' removed, unless the call failed, in which case the local list is kept.
        Dim inboxCol As MessagingService.IMMsgHeader() = getMessages()
        Dim inboxTemp As MessagingService.IMMsgHeader = Nothing
        Dim item As MailBoxItem = Nothing
        If Not inboxCol Is Nothing Then

            ' First pass: a known id gets its header replaced, an unknown id becomes a new entry
            ' through Add.
            For Each inboxTemp In inboxCol
                item = ItemFromMsgId(inboxTemp.msgId)
                If Not item Is Nothing Then
                    item.MsgHeader = inboxTemp
                Else
                    Add(inboxTemp)
                End If
            Next inboxTemp
            Dim bExist As Boolean
            ' Second pass: each local entry whose id is absent from the fetched headers is
            ' removed. With local A and B and server B and C, B is refreshed, C is added, then A
            ' is removed.
            For Each item In Me
                bExist = False
                For Each inboxTemp In inboxCol
                    If (inboxTemp.msgId = item.MsgId) Then
                        bExist = True
                        Exit For
                    End If
                Next inboxTemp
                If (Not bExist) Then
                    Remove(item.MsgId)
                End If
            Next item
        ElseIf Not mGetMessagesFailed Then

            For Each item In Me
                Remove(item.MsgId)
            Next item

        End If
        ' The function has no declared type and always returns Nothing.
        Return Nothing

    End Function

    Public Function DeleteMessage(ByVal MsgId As String)
        Try
            If MsgId IsNot Nothing Then
                ' The session call takes an array, so the single id is wrapped in a one-element
                ' array.
                Dim msgToRemove(0) As String
                msgToRemove(0) = String.Copy(MsgId)

                ' The local collection is not changed here; the entry disappears only when a later
                ' resync no longer finds its id.
                m_Session.deleteMessages(msgToRemove)
            End If
        Catch ex As System.Exception
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.MAJOR, Severity), CType(Category.INTD, Category), _
                      "DeleteMessage exception occur: " & ex.ToString())
        End Try

        Return Nothing
    End Function

    Public Function DeleteMessages(ByVal MsgIdList As String())
        Try
            ' A Nothing list is ignored; any other array goes to the session as given.
            If MsgIdList IsNot Nothing Then
                m_Session.deleteMessages(MsgIdList)
            End If
        Catch ex As System.Exception
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.MAJOR, Severity), CType(Category.INTD, Category), _
                      "DeleteMessages exception occur: " & ex.ToString())
        End Try

        Return Nothing
    End Function

    Public Function DeleteAllMessages()
        Try
            ' Holds Count slots filled from the top down. With Count = 3, slots 2, 1, 0 get
            ' the ids in enumeration order.
            Dim msgToRemove(0 To Count - 1) As String
            Dim CurrIdx As Integer = (Count - 1)
            Dim currItem As MailBoxItem
            ' Filled while enumerating, so CurrIdx counts down from Count - 1 to 0; an empty
            ' collection sends an empty array.
            For Each currItem In Me
                msgToRemove(CurrIdx) = String.Copy(currItem.MsgId)
                CurrIdx = CurrIdx - 1
            Next
            m_Session.deleteMessages(msgToRemove)
        Catch ex As System.Exception
            MyGLog.Add(CType(Assembly.ActMgr, Assembly), CType(Severity.MAJOR, Severity), CType(Category.INTD, Category), _
                               "DeleteAllMessages exception occur: " & ex.ToString())
        End Try

        Return Nothing
    End Function

End Class
