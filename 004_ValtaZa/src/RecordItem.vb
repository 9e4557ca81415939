' Wraps one messaging-service record item for COM clients: each playback, recording, send and
' draft operation forwards to the XMLServices object assigned through Session and copies the state
' the service reports into State, which the operation then returns. Session must be set before any
' of these calls; otherwise the resulting exception is caught and logged, and the previous State
' comes back unchanged. The send headers in MsgHeader get default values on construction and are
' passed to the service by Send, while Attachment and MsgHeader are each created on first read.
Imports System.Runtime.InteropServices
Imports TorviRen

''' <summary>
''' The three GUIDs are the COM class, interface and event identities; changing them changes the
''' identity that registered COM clients look up.
''' </summary>
<Microsoft.VisualBasic.ComClass("649A7E6A-83D8-4a37-A1D2-0AAFF76A8946", "9A3C62CA-7E03-4a99-A62D-AD6231882AA4", "9150A533-A392-42bd-BE6A-7E660435FD5F")> Public Class RecordItem

    Private mvarAttachment As Attachment
        Public Property Attachment() As Attachment
            Get

                ' The getter never returns Nothing: even after Nothing is assigned, the next read
                ' creates a new Attachment.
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
    <ComVisible(False)> _
    Public Property Session() As XMLServices
        Get
            Return m_Session
        End Get
        Set(ByVal value As XMLServices)
            m_Session = value
        End Set
    End Property

    Private _state As MessagesManager.aocMessageItemState
    Public Property State() As MessagesManager.aocMessageItemState
        Get
            Return _state
        End Get
        Set(ByVal value As MessagesManager.aocMessageItemState)
            If _state <> value Then
                _state = value
            End If
        End Set
    End Property

    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Runs through the MsgHeader getter, so this also creates the header object; the defaults are
    ''' normal priority, no read receipt, public sensitivity and an empty subject.
    ''' </summary>
    Private Sub Initialize()
        MsgHeader.priority = MessagingService.IMMsgPriority.NORMAL
        MsgHeader.readReceipt = False
        MsgHeader.sensitivity = MessagingService.IMMsgSensitivity.PUBLIC
        MsgHeader.subject = ""
    End Sub

    ''' <summary>
    ''' If the service call throws, State keeps its prior value, so the returned state reflects the
    ''' last successful operation rather than this one; Cancel, Stop and Pause follow the same
    ''' pattern.
    ''' </summary>
    Public Function Append() As MessagesManager.aocMessageItemState
        Dim IMResult As MessagingService.IMResult = Nothing
        Try

            IMResult = m_Session.append()
            State = IMResult.state

        Catch ex As Exception
            MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, "Append exception occur: " + ex.ToString)
        End Try

        Return State
    End Function

    Public Function Cancel() As MessagesManager.aocMessageItemState
        Dim IMResult As MessagingService.IMResult = Nothing
        Try

            IMResult = m_Session.cancel()
            State = IMResult.state
        Catch ex As Exception
            MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, "Cancel exception occur: " + ex.ToString)
        End Try

        Return State
    End Function

    ''' <summary>
    ''' Position is ByRef and receives the playback position reported by the service; it is left
    ''' untouched when the call fails. The empty string is passed to the service's play call as it
    ''' is.
    ''' </summary>
    Public Function Play(Optional ByRef Position As Integer = Nothing) As MessagesManager.aocMessageItemState
        MyGLog.Add(Assembly.ValtaZa, Severity.Debug, Category.Debug, "Begin Function Play")
        Dim IMPlayResult As MessagingService.IMPlayResult = Nothing
        Try
            If Not Me.MsgHeader Is Nothing Then
                IMPlayResult = m_Session.play("")
                State = IMPlayResult.state
                Position = IMPlayResult.position
            End If
        Catch ex As Exception
            MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, "Play exception occur: " + ex.ToString)
        End Try
        MyGLog.Add(Assembly.ValtaZa, Severity.Debug, Category.Debug, "End Function Play")
        Return State
    End Function

    Public Function [Stop]() As MessagesManager.aocMessageItemState
        Dim IMResult As MessagingService.IMResult = Nothing
        Try

            IMResult = m_Session.stop()
            State = IMResult.state
        Catch ex As Exception
            MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, "Stop exception occur: " + ex.ToString)
        End Try

        Return State
    End Function

    ''' <summary>
    ''' Like Play, this writes the position reported by the service back into the caller's Position
    ''' variable.
    ''' </summary>
    Public Function Pause(Optional ByRef Position As Integer = Nothing) As MessagesManager.aocMessageItemState
        Dim IMPauseResult As MessagingService.IMPauseResult = Nothing
        Try

            IMPauseResult = m_Session.pause()
            State = IMPauseResult.state
            Position = IMPauseResult.position
        Catch ex As Exception
            MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, "Pause exception occur: " + ex.ToString)
        End Try

        Return State
    End Function

    Public Function Send(ByRef pDestinations() As RecordDestination) As MessagesManager.aocMessageItemState
        Dim IMSendResult As MessagingService.IMSendResult = Nothing
        Dim Destination As RecordDestination
        Dim DestinationResult As MessagingService.IMSendResultItem
        ' VB's Dim takes an upper bound, so this array has one slot more than pDestinations;
        ' non-null destinations are packed from index 0 in input order, and slots left unfilled
        ' stay Nothing when the array is passed to send.
        Dim DestinationsBase(pDestinations.GetLength(0)) As MessagingService.IMDestination
        Dim i As Integer = 0
        Try
            For Each Destination In pDestinations
                If Not Destination Is Nothing Then
                    DestinationsBase(i) = New MessagingService.IMDestination
                    ' GetBase fills the new service destination from this RecordDestination.
                    Destination.GetBase(DestinationsBase(i))
                    i = i + 1
                End If
            Next

                IMSendResult = m_Session.send(DestinationsBase, _MsgHeader)
                State = IMSendResult.state

                i = 0
                ' Every non-null destination is first marked Ok; the loop below then overrides
                ' only those the service lists, so a destination the service does not list counts
                ' as successful.
                For Each Destination In pDestinations
                    If Not Destination Is Nothing Then
                        Destination.Result = MailBoxItem.aocForwardResultCause.Ok
                    End If
                Next

                If Not IMSendResult.destinations Is Nothing Then
                    For Each Destination In pDestinations
                        If Not Destination Is Nothing Then
                            ' Matches on key equal to MailboxNumber and stops at the first match.
                            ' Example: for destinations with mailboxes 100 and 200 and a result
                            ' list holding only key 200, mailbox 100 stays Ok and mailbox 200 gets
                            ' that entry's cause.
                            For Each DestinationResult In IMSendResult.destinations
                                If DestinationResult.key = Destination.MailboxNumber Then
                                    Destination.Result = DestinationResult.cause
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
        Catch ex As Exception
            ' If send throws, no destination Result is written and State is unchanged.
            MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, "Send exception occur: " + ex.ToString)
        End Try

        Return State
    End Function

    Private _MsgHeader As MessagingService.IMSendHeaders

    <ComVisible(False)> _
    Public Property MsgHeader() As MessagingService.IMSendHeaders
        Get
            If _MsgHeader Is Nothing Then
                _MsgHeader = New MessagingService.IMSendHeaders
            End If
            Return _MsgHeader
        End Get
        Set(ByVal value As MessagingService.IMSendHeaders)
            _MsgHeader = value
        End Set
    End Property

    Private _DraftUrls() As String
    <ComVisible(False)> _
    Public ReadOnly Property DraftUrls() As String()

        Get
            ' Each read queries the service again and updates State as a side effect; it returns
            ' Nothing when the query fails, otherwise the url array the service reports.
            Dim r As MessagingService.IMGetResult = Nothing
            Try
                r = m_Session.getDraftUrl()
                Me.State = r.state
            Catch ex As Exception
                MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, "DraftUrl exception occur: " & ex.ToString)
            End Try
            If r Is Nothing Then
                Return Nothing
            End If
            Return r.urls
        End Get
    End Property
End Class
