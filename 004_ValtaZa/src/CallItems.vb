' Keeps a COM-visible, keyed collection of CallItem objects for one extension and runs the
' multi-call operations on them: making calls, sending DTMF, transfer, conference, unpark and
' pickup. Add stores a new item under a caller's key or under the first free key from "0" to "9".
' It copies the parent ExtensionItem's session onto the item and raises NewCallItem. Count,
' Capabilities and CurrentCallEntryID raise PropertyChange only when their value actually changes.
' MakeCall first scans existing calls to decide whether a new call may be placed, then goes
' through Add and Dial. Attachment.Parent must be an ExtensionItem before Add, Unpark or Pickup is
' called, because those members cast it and use its session or methods.
Imports TorviRen

<System.Runtime.InteropServices.ComVisible(True)> _
<ComClass(CallItems.ClassId, CallItems.InterfaceId, CallItems.EventsId)> _
Public Class CallItems
    Implements IEnumerable

    ''' <summary>
    ''' These GUIDs feed the ComClass attribute and fix the class, interface and event-interface
    ''' identities that COM clients bind to.
    ''' </summary>
    Friend Const ClassId As String = "D9F4660E-8760-4f0c-8C45-18312227F647"
    Friend Const InterfaceId As String = "9F761C4C-30DB-4ab5-951E-13FF194DCE06"
    Friend Const EventsId As String = "99378421-CF49-4cce-9511-77631801F6C8"

    ' local variable to hold collection
    Private mCol As Collection
    ''' <summary>
    ''' Last count announced through PropertyChange; Count compares the live size against it so the
    ''' event fires only on a change.
    ''' </summary>
    Private mvarCount As Integer
    ''' <summary>
    ''' Raised by Add with the key under which the new item was stored, after the item is already in
    ''' the collection.
    ''' </summary>
    Public Event NewCallItem(ByRef vntKeyIndex As Object)
    ''' <summary>
    ''' Carries which property changed and its new value; raised by Count, Capabilities and
    ''' CurrentCallEntryID.
    ''' </summary>
    Public Event PropertyChange(ByRef _Property As aocCallsProperties, ByRef value As Object)

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Const DtmfPrefix As String = "DTMF"

    Public Enum aocCallsProperties
        PropCount = 0
        PropCurrentCallEntryID = 1
        PropCallsCapabilities = 2
    End Enum

    ''' <summary>
    ''' Bit flags combined with Or; all five together give 2+4+128+2048+4096 = 6278.
    ''' </summary>
    Public Enum aocCallsCapabilities
        MultiCallMakeCall = 2
        MultiCallPickup = 4
        MultiCallUnpark = 128
        MultiCallTransfer = 2048
        MultiCallConference = 4096
    End Enum

    Private Sub Initialize()
        ' create the New collection when this class is created
        mCol = New Collection
    End Sub

    ''' <summary>
    ''' The collection must exist before any member runs, since every lookup, count and scan goes
    ''' through mCol.
    ''' </summary>
    Public Sub New()
        Initialize()
    End Sub

    Private Sub Terminate()
        ' set the collection class to Nothing for safe
        mCol = Nothing
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator()
    End Function

    ''' <summary>
    ''' Returns Nothing instead of throwing when the key or index is not found. A missing key is
    ''' logged as info, and any other failure is logged as critical.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As CallItem
        Get
            Dim cSeur As String = String.Empty

            Item = Nothing

            ' Replace spaces in key
            If TypeOf vntIndexKey Is String Then
                ' Spaces are removed from string keys, so a lookup of "1 2" searches for "12"; a
                ' non-string argument is passed on unchanged.
                vntIndexKey = CStr(vntIndexKey).Replace(" ", "")
            End If

            ' this property allow you to return an item in the collection
            ' reference it by key, this is the default property
            Try
                Item = mCol.Item(vntIndexKey)
            Catch e As ArgumentException
                Item = Nothing
                MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "CallItems.Item with reference: " + vntIndexKey + " doesn't exist.")
            Catch ex As Exception
                MyGLog.Add(Assembly.ValtaZa, Severity.Critical, Category.Fail, "CallItems.Item " & ex.ToString)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Reading Count is also how size changes are announced. If the set grows from 2 to 3, the
    ''' first read raises PropertyChange with 3, and later reads raise nothing until the size
    ''' changes again.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            ' used when counting the nbr of calls in the collection
            Dim nCurrentCount As Integer

            nCurrentCount = mCol.Count
            If nCurrentCount <> mvarCount Then
                mvarCount = nCurrentCount
                MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "callitems.Count Raise Event PropertyChange CallItems.Count = " & nCurrentCount)
                RaiseEvent PropertyChange(aocCallsProperties.PropCount, mvarCount)
            End If

            'count is a property that return the current number of calls in the collection
            Count = mCol.Count
        End Get
    End Property

    ''' <summary>
    ''' With no key, the item takes the lowest free key from GetNewKey; if all ten are taken, it
    ''' logs the failure, stores nothing and returns Nothing. With an explicit key, the item is
    ''' stored as given, and a key already present makes Collection.Add throw to the caller.
    ''' </summary>
    Public Function Add(Optional ByRef sKey As String = "") As CallItem
        'create a New object, which is a call object in our case
        Dim objNewMember As CallItem
        Dim szNewKey As String

        objNewMember = New CallItem
        ' The new item shares the session of the ExtensionItem that owns this collection; this
        ' cast requires Attachment.Parent to be that ExtensionItem.
        objNewMember.Session = CType(Me.Attachment.Parent, ExtensionItem).session

        'set the properties passed into the method
        If Len(sKey) = 0 Then
            szNewKey = GetNewKey()
            If Not String.IsNullOrEmpty(szNewKey) Then
                ' The item is stored before its fields are set and before NewCallItem is raised,
                ' so event handlers can already look it up by the key.
                mCol.Add(objNewMember, szNewKey)
                objNewMember.EntryID = szNewKey
                objNewMember.ExtensionEntryID = mvarExtensionEntryID
                ' Pointing the item's attachment at this collection lets the item reach back to
                ' its owner.
                objNewMember.Attachment.Parent = Me
                MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "CallItems.Add Raise Event NewCallItem szNewKey: " + szNewKey)
                RaiseEvent NewCallItem(szNewKey)
                ' Reading Count here raises PropertyChange for the new size after NewCallItem has
                ' gone out.
                mvarCount = Count
            Else
                MyGLog.Add(Assembly.ValtaZa, Severity.Critical, Category.Fail, "CallItems.Add No new key available, add canceled " & szNewKey)
                objNewMember = Nothing
            End If
        Else
            mCol.Add(objNewMember, sKey)
            objNewMember.EntryID = sKey
            objNewMember.ExtensionEntryID = mvarExtensionEntryID
            objNewMember.Attachment.Parent = Me
            MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "CallItems.Add Raise Event NewCallItem sKey: " + sKey)
            RaiseEvent NewCallItem(sKey)
            mvarCount = Count

        End If

        'return the object created
        Add = objNewMember

    End Function

    ''' <summary>
    ''' Tries keys "0" through "9" in order and returns the first one with no stored item. For
    ''' example, with "0" and "1" in use and "2" removed, it returns "2". It returns an empty string
    ''' when all ten are taken, which Add treats as no key available.
    ''' </summary>
    Private Function GetNewKey() As String
        ' Find a new key for a new call item
        ' Free key is a key with no call item stored

        Dim nCtr As Short
        Dim szNewKey As String
        Dim objNewMember As CallItem

        GetNewKey = String.Empty
        objNewMember = Nothing

        ' Find a new key with Nothing value => Available key
        Try
            For nCtr = 0 To 9   ' 10 Call items
                Try
                    ' Reset on each pass so that a failed lookup is not mistaken for the item
                    ' found under the previous key.
                    objNewMember = Nothing
                    objNewMember = mCol.Item(nCtr.ToString)
                Catch ex As ArgumentException
                    ' Ignore
                Catch ex As IndexOutOfRangeException
                    ' Ignore
                End Try
                If objNewMember Is Nothing Then
                    szNewKey = nCtr.ToString
                    GetNewKey = szNewKey
                    Exit Function
                Else
                    ' A cleared call still holds its key; here it is only logged, so its key stays
                    ' unavailable until the item is removed.
                    If objNewMember.State = CallItem.aocCallStates.CallStateCleared Then
                        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "CallItems.GetNewKey() => CallItems.remove() Indexkey: " + objNewMember.EntryID)
                    End If
                End If

            Next
        Catch ex As Exception
            MyGLog.Add(Assembly.ValtaZa, Severity.Critical, Category.Fail, "CallItems.GetNewKey() " & ex.ToString)
        End Try
        ' All call items are already in use

    End Function

    ''' <summary>
    ''' Looks the item up through Item first, so an unknown key is logged and ignored rather than
    ''' throwing from Collection.Remove.
    ''' </summary>
    Public Sub Remove(ByVal vntIndexKey As Object)
        'used when removing an item from the collection
        'Id can be passed either as the Call ID or the
        'key which mCol uses

        Dim objCallItem As CallItem
        Dim nbrCalls As Short

        objCallItem = Me.Item(vntIndexKey)
        If Not objCallItem Is Nothing Then
            ' Spaces are stripped the same way Item strips them, so the key removed is the one
            ' that was found.
            If TypeOf vntIndexKey Is String Then vntIndexKey = CStr(vntIndexKey).Replace(" ", "")
            mCol.Remove(vntIndexKey)
            ' Reading Count raises PropertyChange for the reduced size.
            nbrCalls = Me.Count()
        End If

    End Sub

    Private mvarAttachment As Attachment

    ''' <summary>
    ''' Created on first read when none was assigned; Unpark and Pickup read the field directly, so
    ''' an Attachment with an ExtensionItem parent must be in place before they are called.
    ''' </summary>
    Public Property Attachment() As Attachment
        Get
            If mvarAttachment Is Nothing Then
                mvarAttachment = New Attachment
            End If
            Attachment = mvarAttachment
        End Get
        Set(ByVal vNewValue As Attachment)
            mvarAttachment = vNewValue
        End Set
    End Property

    Private mvarCapabilities As Integer

    ''' <summary>
    ''' The setter raises PropertyChange only when the new flag set differs from the stored one;
    ''' every read is logged.
    ''' </summary>
    Public Property Capabilities() As aocCallsCapabilities
        Get
            MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "CallItems.Capabilities = " + CStr(mvarCapabilities))
            Capabilities = mvarCapabilities
        End Get
        Set(ByVal vData As aocCallsCapabilities)
            If vData <> mvarCapabilities Then
                mvarCapabilities = vData
                MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "CallItems.Set_Capabilities Raise Event PropertyChange aocCallsProperties.PropCallsCapabilities: " & vData)
                RaiseEvent PropertyChange(aocCallsProperties.PropCallsCapabilities, vData)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts from all five flags (6278). If any call is conferenced, it clears MakeCall and
    ''' Pickup. Otherwise it asks each call to restore its own capabilities. The result goes through
    ''' the Capabilities setter so that listeners hear only real changes.
    ''' </summary>
    Friend Sub UpdateCallsCapabilities()
        Dim lCaps As Integer
        Dim bFoundConferenced As Boolean

        lCaps = aocCallsCapabilities.MultiCallMakeCall _
                Or aocCallsCapabilities.MultiCallPickup _
                Or aocCallsCapabilities.MultiCallUnpark _
                Or aocCallsCapabilities.MultiCallTransfer _
                Or aocCallsCapabilities.MultiCallConference

        ' check if any calls are conferenced
        bFoundConferenced = False
        Dim objCallItem As CallItem
        For Each objCallItem In mCol
            If objCallItem.State = CallItem.aocCallStates.CallStateConferenced Then
                bFoundConferenced = True
                Exit For
            End If
        Next

        ' If conferenced found, disable the multi-call make call and pickup caps
        '   else, restore the capabilities of each call
        If bFoundConferenced Then
            ' Removing bits 2 and 4 turns 6278 into 6272, which later makes MakeCall refuse to
            ' place new calls while a conference exists.
            lCaps = lCaps And (Not (aocCallsCapabilities.MultiCallMakeCall Or aocCallsCapabilities.MultiCallPickup))
        Else
            For Each objCallItem In mCol
                objCallItem.RestoreCallCapabilities()
            Next
        End If

        Me.Capabilities = lCaps
    End Sub

    Private mvarCurrentCallEntryID As String

    ''' <summary>
    ''' MakeCall uses this key to pick the call that receives DTMF digits.
    ''' </summary>
    Public Property CurrentCallEntryID() As String
        Get
            CurrentCallEntryID = mvarCurrentCallEntryID
        End Get
        Set(ByVal vData As String)
            ' VB string comparison treats Nothing and "" as equal, so changing between them raises
            ' no event.
            If vData <> mvarCurrentCallEntryID Then
                mvarCurrentCallEntryID = vData
                MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "CallItems.Set_CurrentCallEntryID Raise Event PropertyChange aocCallsProperties.PropCurrentCallEntryID: " + vData)
                RaiseEvent PropertyChange(aocCallsProperties.PropCurrentCallEntryID, vData)
            End If
        End Set
    End Property

    Private mvarExtensionEntryID As String

    ''' <summary>
    ''' Add copies this value onto every new item, so it should be set before items are added.
    ''' </summary>
    Public Property ExtensionEntryID() As String
        Get
            ExtensionEntryID = mvarExtensionEntryID
        End Get
        Set(ByVal vNewValue As String)
            mvarExtensionEntryID = vNewValue
        End Set
    End Property

    Private mvarLastOnholdCallEntryID As String

    ''' <summary>
    ''' Only stored; unlike the other setters, it raises no event.
    ''' </summary>
    Public Property LastOnholdCallEntryID() As String
        Get
            LastOnholdCallEntryID = mvarLastOnholdCallEntryID
        End Get
        Set(ByVal vNewValue As String)
            If vNewValue <> mvarLastOnholdCallEntryID Then
                mvarLastOnholdCallEntryID = vNewValue
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns True when both entry IDs resolve and the held call has been asked to transfer to the
    ''' active call's CallID. It returns False when either lookup fails and then does nothing.
    ''' </summary>
    Public Function Transfer(ByRef CallEntryID As String, ByRef ConsultCallEntryID As String, Optional ByRef ToVM As Boolean = False) As Boolean    ' Transfer to an external destination

        Dim objCallHeld As CallItem
        Dim objCallActive As CallItem

        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "Begin Function CallItems.Transfer - " & " CallEntryID: " & CallEntryID & " ConsultCallEntryID: " & ConsultCallEntryID & "ToVM: " & ToVM.ToString)
        objCallHeld = Me.Item(CallEntryID)
        objCallActive = Me.Item(ConsultCallEntryID)
        If Not objCallHeld Is Nothing And Not objCallActive Is Nothing Then
            objCallHeld.Transfer(ToVM, objCallActive.CallID)
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The roles are the reverse of Transfer: CallEntryID is the active call, and the consult ID is
    ''' the held call whose CallID is passed as a number.
    ''' </summary>
    Public Function Conference(ByRef CallEntryID As String, ByRef ConsultCallEntryID As String) As Boolean    ' Conference to an external destination

        Dim objCallActive As CallItem
        Dim objCallHeld As CallItem

        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "Begin Function CallItems.Conference - " & "CallEntryID: " & CallEntryID & " ConsultCallEntryID: " & ConsultCallEntryID)

        objCallActive = Me.Item(CallEntryID)
        objCallHeld = Me.Item(ConsultCallEntryID)
        If Not objCallHeld Is Nothing And Not objCallActive Is Nothing Then
            ' Val converts the held call's CallID text to a number, so "12" becomes 12.
            objCallActive.Conference(Val(objCallHeld.CallID))
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns Nothing for DTMF requests, for blocked or refused calls and for failed dials; it
    ''' returns the new item only when Dial reports 0.
    ''' </summary>
    Public Function MakeCall(ByRef DialableAddress As String) As CallItem
        Dim nCallId As Integer
        Dim NewCallItem As CallItem
        Dim objCallItem As CallItem
        Dim bIdle As Boolean
        Dim sKey As String

        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "Begin Function CallItems.MakeCall - DialableAddress: " + DialableAddress)
        MakeCall = Nothing
        ' A Length test with And on the Integer flag gives a nonzero result only when bit 2 is
        ' set. With capabilities of 6272 the mask is 0, so the call is refused.
        If DialableAddress.Length <> 0 And (mvarCapabilities And aocCallsCapabilities.MultiCallMakeCall) Then

            If DialableAddress.StartsWith(DtmfPrefix) Then
                'This is DTMF request
                MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, " **** DTMF Call begin")
                ' DTMF needs an existing call; the digits go to the item keyed by
                ' CurrentCallEntryID, and nothing happens if that key is not found.
                If Me.Count = 0 Then
                    MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, " **** Sorry DTMF Calls only available on existing calls")
                    MakeCall = Nothing
                Else
                    objCallItem = Me.Item(mvarCurrentCallEntryID)
                    If Not objCallItem Is Nothing Then
                        ' Only the text after the prefix is sent, so "DTMF#5" sends "#5".
                        objCallItem.GenerateDTMFDigits(DialableAddress.Remove(0, DtmfPrefix.Length))
                    End If
                End If
                MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, " **** DTMF Call end")

            Else

                'Check to see if there is an idle call to use
                bIdle = True
                ' A call in state None, an alerting call to the same number in any of its three
                ' address forms, or a reoffering call stops the scan and blocks the new call. Init
                ' or alerting calls to other numbers are cleared, and the scan continues.
                For Each objCallItem In mCol
                    If objCallItem.State = CallItem.aocCallStates.CallStateNone Then
                        bIdle = False
                        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, " CallItem.State = CallStateNone, call canceled")
                        Exit For
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ElseIf objCallItem.State = CallItem.aocCallStates.CallStateInit And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.Number And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.DialableNumber And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.CanonicalNumber Then
                        ' Should NOT try to free an initialised call blockings a make call if "outgoing barred" (avoid initialised call with the same idle callID)
                        objCallItem.Clear()
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ElseIf objCallItem.State = CallItem.aocCallStates.CallStateAlerting And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.Number And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.DialableNumber And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.CanonicalNumber Then
                        ' Should NOT try to free an initialised call blockings a make call if "outgoing barred"
                        objCallItem.Clear()
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ElseIf objCallItem.State = CallItem.aocCallStates.CallStateInit And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.Number And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.DialableNumber And _
                      DialableAddress <> objCallItem.OriginalCalledAddress.CanonicalNumber Then
                        ' Should NOT try to free an initialised call blockings a make call if "outgoing barred" (avoid initialised call with the same idle callID)
                        objCallItem.Clear()
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ElseIf objCallItem.State = CallItem.aocCallStates.CallStateAlerting And _
                    (DialableAddress = objCallItem.OriginalCalledAddress.Number Or _
                     DialableAddress = objCallItem.OriginalCalledAddress.CanonicalNumber Or _
                     DialableAddress = objCallItem.OriginalCalledAddress.DialableNumber) Then
                        ' Should try to free an alerting call blockings a make call to the same dialed number to allow make call with the same idle callID
                        bIdle = False
                        ' An alerting call to the same dialed number ends the scan with bIdle
                        ' False, so no new item is created.
                        Exit For
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ElseIf objCallItem.State = CallItem.aocCallStates.CallStateReOffering Then
                        ' ReOfferring call => Should keep the call
                        bIdle = False
                        Exit For
                    End If
                Next

                ' bIdle stays True only when no blocking call was found during the scan.
                If bIdle Then
                    MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, " **** MakeCall begin")
                    'Means that there is no idle call, we need to create a new item, try to make the call
                    'Add a new call item
                    NewCallItem = Me.Add()
                    If Not NewCallItem Is Nothing Then
                        sKey = NewCallItem.EntryID
                        ' Dial returns 0 on success; any other value removes the item so that its
                        ' key is free again for GetNewKey.
                        nCallId = NewCallItem.Dial(DialableAddress)
                        If Not (nCallId = 0) Then
                            MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "  CalItems.MakeCall(): Dial NOK => CallItems.Remove Indexkey: " + sKey)
                            ' Dial failed remove the call item
                            Remove(sKey)
                            MakeCall = Nothing
                        Else
                            'The object remains
                            MakeCall = NewCallItem
                        End If
                        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, " **** MakeCall end")
                    Else
                        ' Add returned Nothing, which means all ten auto keys are in use.
                        MyGLog.Add(Assembly.ValtaZa, Severity.Critical, Category.Fail, "No available call item to perform CalItems.MakeCall(): Dial NOK => CallItems is Nothing")
                    End If
                End If
            End If
        Else
            'Could be me or something else
            MakeCall = Nothing
        End If
        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "End Function CallItems.MakeCall")
    End Function

    Public Function Unpark(ByRef ParkerAddress As String) As Integer
        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "Begin Function CallItems.Unpark - ParkerAddress: " & ParkerAddress)

        ' A Nothing address is rejected before it reaches the extension; an empty string is passed
        ' on.
        If ParkerAddress Is Nothing Then
            Throw New System.ArgumentNullException
        End If
        ' Uses the field rather than the Attachment property, so no attachment is created here;
        ' its Parent must already be the owning ExtensionItem.
        With CType(mvarAttachment.Parent, ExtensionItem)
            .UnPark(ParkerAddress)
        End With
        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "End Function CallItems.Unpark")
    End Function

    Public Function Pickup(ByRef AlertingAddress As String) As Integer
        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "Begin Function CallItems.Pickup - AlertingAddress: " & AlertingAddress)

        If AlertingAddress Is Nothing Then
            Throw New System.ArgumentNullException
        End If
        ' Works like Unpark: it checks for Nothing and then hands the address to the owning
        ' ExtensionItem.
        With CType(mvarAttachment.Parent, ExtensionItem)
            .Pickup(AlertingAddress)
        End With
        MyGLog.Add(Assembly.ValtaZa, Severity.Info, Category.Success, "End Function CallItems.Pickup")
    End Function

    ''' <summary>
    ''' Reads and writes CallItem.ExtendedFeatures through the type name, a shared value, so a
    ''' change affects every CallItem and not just this collection's.
    ''' </summary>
    Public Property CallItemExtendedFeatures() As Boolean
        Get
            CallItemExtendedFeatures = CallItem.ExtendedFeatures
        End Get
        Set(ByVal value As Boolean)
            CallItem.ExtendedFeatures = value
        End Set
    End Property

End Class
