Imports System.Diagnostics
Imports ValtaZa

''' <summary>
''' The telephony jobs T1-T7 through ValtaZa's Session, one per line as the start creates it, against
''' the PBX stand-in (stubs/pbx with its pbx.json: alice 101 forwards to 102, bob 102 is on DND, carol
''' 103). Each test starts its own stand-in with its sites on a loopback block of their own, the first
''' on a free port, and stops it.
''' </summary>
Public Class TelephonyJobsTests
    Implements IDisposable

    ''' <summary>
    ''' One Pbx per test instance. xUnit builds a new instance of this class for each test and
    ''' disposes it afterwards, so no two tests share a Pbx, its Sessions or its Block.
    ''' </summary>
    Private ReadOnly Pbx As New PbxStandIn

    ''' <summary>
    ''' xUnit calls this after each test, success or failure, so the Pbx this instance started is
    ''' disposed even when an assertion threw mid-test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Pbx.Dispose()
    End Sub

    ''' <summary>A line added to a session of its own on the stand-in (T1), on its first site unless another is
    ''' given, Nothing when Add refused it.</summary>
    Private Function AddLine(login As String, password As String, Optional ByRef code As Integer = 0, Optional siteHost As String = Nothing, Optional sitePort As Integer = 0) As ExtensionItem
        Dim session As New Session
        ' The session is kept in Pbx.Sessions so a test can reach it later, as T1 does with
        ' Pbx.Sessions(0) to get the lines of its first AddLine call.
        Pbx.Sessions.Add(session)
        session.CentralServices = New JalteVio.CaocCentralServices
        Dim lines = session.ExtensionItems
        lines.Hostname = If(siteHost, Pbx.Block & "1")
        ' A given host always brings its own port, even a port of 0. With no host, the line uses
        ' the Pbx's first address and port. For example, AddLine("gina", "7777", code, annex,
        ' 8080) sets Port to "8080", while AddLine("carol", "3333") sets it to Pbx.Port.
        lines.Port = If(siteHost Is Nothing, Pbx.Port, sitePort).ToString()
        lines.EvtPort = lines.Port
        Dim line As ExtensionItem = Nothing
        ' Add returns its code and hands the line back through the ByRef argument. A wrong
        ' password still gives a line object, as T1 shows, but its SessionID is empty.
        code = lines.Add(login, password, line)
        Return line
    End Function

    ''' <summary>
    ''' A line added and monitored (T2), with what it and its calls raise; its first static state
    ''' (the text forward it reports) has come, so it can't overwrite what a test sets next.
    ''' </summary>
    Private Function Monitored(login As String, password As String) As Watcher
        Dim w As New Watcher(AddLine(login, password))
        ' All three must hold before returning: the monitoring event, the PropOnTextForward change
        ' and the in-service state. A test that sets state too early could otherwise be
        ' overwritten by the line's initial report.
        WaitFor(Function() w.Has("monitoring") AndAlso w.Has("PropOnTextForward") AndAlso w.Line.ConnectionState = ExtensionItem.aocExtensionStates.StateInService, login & " monitored")
        Return w
    End Function

    Private Shared Sub WaitFor(condition As Func(Of Boolean), what As String)
        ' Polls every 50 ms. Once 15 seconds have passed, the assertion inside the loop throws
        ' with "waited for " plus the description, so a condition that never comes true fails the
        ' test instead of hanging it.
        Dim limit = DateTime.Now.AddSeconds(15)
        While Not condition()
            Assert.True(DateTime.Now < limit, "waited for " & what)
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>Records the events of a line and of each of its calls, in the order they come.</summary>
    Private Class Watcher
        Public ReadOnly Line As ExtensionItem
        ''' <summary>
        ''' Events may arrive on other threads than the test's, so every read or write of this list
        ''' goes through SyncLock Seen.
        ''' </summary>
        Private ReadOnly Seen As New List(Of String)

        Public Sub New(line As ExtensionItem)
            Me.Line = line
            ' Handlers are attached before Monitor is called below, so no event raised as
            ' monitoring starts is missed.
            AddHandler line.Monitoring, Sub() Add("monitoring")
            AddHandler line.MonitoringStop, Sub() Add("monitoring stopped")
            AddHandler line.PropertyChange, AddressOf OnProperty
            ' Each new call gets its own handlers in OnNewCall. Its events are stored with a "call
            ' " prefix, which keeps them apart from line events.
            AddHandler line.CallItems.NewCallItem, AddressOf OnNewCall
            line.Monitor(ExtensionItem.aocMonitorModes.Client_DiallerNotInSysTray)
        End Sub

        Public Sub Add(what As String)
            SyncLock Seen
                Seen.Add(what)
            End SyncLock
        End Sub

        Public Function Has(what As String) As Boolean
            SyncLock Seen
                Return Seen.Contains(what)
            End SyncLock
        End Function

        ''' <summary>The call events seen so far, then forgotten.</summary>
        Public Function CallEvents() As String()
            SyncLock Seen
                ' Substring(5) strips the five characters of "call ". For example, "call on hold"
                ' is returned as "on hold".
                Dim calls = Seen.Where(Function(s) s.StartsWith("call ")).Select(Function(s) s.Substring(5)).ToArray()
                ' Only call entries are removed, so a later CallEvents returns just newer calls.
                ' Line entries such as "monitoring" or "PropDND" stay visible to Has.
                Seen.RemoveAll(Function(s) s.StartsWith("call "))
                Return calls
            End SyncLock
        End Function

        Public ReadOnly Property Calls As CallItem()
            Get
                ' A fresh snapshot on every read. This lets WaitFor conditions see calls that
                ' appear or vanish between polls.
                Return Line.CallItems.Cast(Of CallItem).ToArray()
            End Get
        End Property

        ''' <summary>
        ''' The enum's name is recorded, for example "PropDND" or "PropForwardMode", which is the
        ''' string tests pass to Has.
        ''' </summary>
        Private Sub OnProperty(ByRef p As ExtensionItem.aocExtensionProperties, ByRef value As Object)
            Add(p.ToString())
        End Sub

        Private Sub OnNewCall(ByRef key As Object)
            ' The key from the event looks up the CallItem just added to the line's collection.
            Dim c As CallItem = Line.CallItems(key)
            AddHandler c.Init, Sub() Add("call dialing")
            AddHandler c.Offering, Sub() Add("call offering")
            AddHandler c.Alerting, Sub() Add("call alerting")
            AddHandler c.Connected, Sub() Add("call connected")
            AddHandler c.NewConnected, Sub() Add("call new party")
            AddHandler c.OnHold, Sub() Add("call on hold")
            AddHandler c.Reconnected, Sub() Add("call reconnected")
            AddHandler c.OnHoldForConsultation, Sub() Add("call on hold for consultation")
            AddHandler c.ConsultationAlerting, Sub() Add("call consultation alerting")
            AddHandler c.ConsultationConnected, Sub() Add("call consultation connected")
            AddHandler c.ConsultationCleared, Sub() Add("call consultation cleared")
            AddHandler c.Conferenced, Sub() Add("call conferenced")
            AddHandler c.Releasing, Sub() Add("call releasing")
            AddHandler c.Cleared, Sub() Add("call cleared")
        End Sub
    End Class

    <Fact>
    Public Sub T1_LineLogsInWithItsNumber_AWrongPasswordGetsNoSession()
        Dim line = AddLine("carol", "3333")
        Assert.Equal("103", line.Address)
        Assert.NotEqual("", line.SessionID)

        ' A refused login still yields a line, but with an empty SessionID. The two-second sleep
        ' gives a monitoring event time to arrive, and none must.
        Dim refused = AddLine("carol", "wrong")
        Assert.Equal("", refused.SessionID)
        Dim w As New Watcher(refused)
        Threading.Thread.Sleep(2000)
        Assert.False(w.Has("monitoring"))
        Assert.Equal(ExtensionItem.aocExtensionStates.StateOutOfService, refused.ConnectionState)

        ' Removed by its login, the line leaves the session's lines.
        Dim lines = Pbx.Sessions(0).ExtensionItems
        ' Pbx.Sessions(0) is the session of the first, accepted carol line. Removing by login
        ' leaves its collection empty.
        lines.Remove("carol")
        Assert.Equal(0, lines.Count)
    End Sub

    <Fact>
    Public Sub T2_MonitoredLineGetsItsStateAndReportsALostEventStream()
        Dim alice = Monitored("alice", "1111")
        WaitFor(Function() alice.Line.UncondForward = "102", "alice's forward from the PBX")

        ' Stopping the Pbx ends the event stream. The line must then raise MonitoringStop and fall
        ' to out of service.
        Pbx.Stop()
        WaitFor(Function() alice.Has("monitoring stopped"), "the lost stream")
        Assert.Equal(ExtensionItem.aocExtensionStates.StateOutOfService, alice.Line.ConnectionState)
    End Sub

    <Fact>
    Public Sub T3_CallMadeAnsweredHeldTransferredAndCleared()
        Dim alice = Monitored("alice", "1111")
        Dim bob = Monitored("bob", "2222")
        Dim carol = Monitored("carol", "3333")
        ' Turning DND off lets the consultation call to 102 ring bob. The wait also needs the
        ' PropDND event so it does not pass on a stale value.
        bob.Line.DND = False
        WaitFor(Function() Not bob.Line.DND AndAlso bob.Has("PropDND"), "bob's DND off")

        Assert.NotNull(alice.Line.CallItems.MakeCall("103"))
        WaitFor(Function() carol.Calls.Length = 1 AndAlso carol.Calls(0).State = CallItem.aocCallStates.CallStateOffering, "carol rung")
        Assert.Equal("101", carol.Calls(0).OriginalCallerAddress.DialableNumber)
        carol.Calls(0).Answer()
        WaitFor(Function() alice.Calls(0).State = CallItem.aocCallStates.CallStateConnected, "alice connected")
        ' A call that is not held can't be reconnected.
        Assert.Equal(-1, alice.Calls(0).Reconnect())

        alice.Calls(0).Hold()
        WaitFor(Function() alice.Calls(0).State = CallItem.aocCallStates.CallStateOnHold, "alice holding")
        alice.Calls(0).Reconnect()
        WaitFor(Function() alice.Calls(0).State = CallItem.aocCallStates.CallStateConnected, "alice back")

        alice.Calls(0).ConsultationCall("102")
        WaitFor(Function() bob.Calls.Length = 1, "bob rung")
        bob.Calls(0).Answer()
        WaitFor(Function() alice.Calls(0).State = CallItem.aocCallStates.CallStateConsultationConnected, "alice consulting")
        ' After the transfer alice holds no call, and carol's current party becomes 102. Both are
        ' checked together because they may arrive in either order.
        alice.Calls(0).Transfer()
        WaitFor(Function() alice.Calls.Length = 0 AndAlso carol.Calls(0).CurrentAddress.DialableNumber = "102", "carol given to bob")
        Assert.Equal("103", bob.Calls(0).CurrentAddress.DialableNumber)

        carol.Calls(0).Clear()
        WaitFor(Function() bob.Calls.Length = 0 AndAlso carol.Calls.Length = 0, "the call cleared")
        Assert.Equal({"dialing", "alerting", "connected", "on hold", "reconnected", "on hold for consultation",
                      "consultation alerting", "consultation connected", "consultation cleared", "releasing", "cleared"}, alice.CallEvents())
        ' Carol sees hold and reconnect twice: once for alice's Hold, and again while alice
        ' consults. She then gets "new party" when handed to bob.
        Assert.Equal({"offering", "connected", "on hold", "reconnected", "on hold", "reconnected", "new party",
                      "releasing", "cleared"}, carol.CallEvents())
        Assert.Equal({"offering", "connected", "releasing", "cleared"}, bob.CallEvents())
    End Sub

    <Fact>
    Public Sub T4_EachForwardKindSendsItsTypeAndTarget_DndAndNomadic()
        Dim carol = Monitored("carol", "3333")
        Dim line = carol.Line
        line.Forward(1, "102", 0)
        WaitFor(Function() line.UncondForward = "102", "immediate forward")
        line.Forward(16, "101", 0)
        ' Each Forward replaces the previous kind. After the busy forward to 101, the immediate
        ' forward's UncondForward reads "" again.
        WaitFor(Function() line.OnBusyForward = "101" AndAlso line.UncondForward = "", "forward on busy")
        ' The delay is given in milliseconds and read back in seconds: 15000 appears as FwdDelay =
        ' 15.
        line.Forward(1048576, "102", 15000)
        WaitFor(Function() line.OnDelayForward = "102" AndAlso line.FwdDelay = 15 AndAlso line.OnBusyForward = "", "forward on no answer")
        line.Forward(16777216, "BACK 1500", 0)
        WaitFor(Function() line.OnTextForward = "BACK 1500" AndAlso line.OnDelayForward = "", "text forward")
        line.ForwardToVoiceMail = True
        ' With ForwardToVoiceMail set, the immediate forward carries an empty target.
        line.Forward(1, "", 0)
        WaitFor(Function() carol.Has("PropForwardMode") AndAlso line.OnTextForward = "", "voice-mail forward")
        ' Forward raises PropForwardMode but not PropVoiceMailForward. That event only comes once
        ' GetForwardStateByEvent asks for the forward state.
        Assert.False(carol.Has("PropVoiceMailForward"))
        line.GetForwardStateByEvent()
        Assert.True(carol.Has("PropVoiceMailForward"))
        ' Mode 0 turns forwarding off. The wait expects the voice-mail flag and the immediate and
        ' busy targets all to be cleared.
        line.Forward(0, "", 0)
        WaitFor(Function() Not line.ForwardToVoiceMail AndAlso line.UncondForward = "" AndAlso line.OnBusyForward = "", "forward off")

        line.DND = True
        WaitFor(Function() line.DND, "DND on")
        Assert.True(line.nomadLogin("0612345678"))
        WaitFor(Function() carol.Has("PropNomadic"), "nomadic mode")
    End Sub

    <Fact>
    Public Sub T5_NationalInternationalAndInternalNumbers()
        Dim line = AddLine("carol", "3333")
        ' a country code's longer probes (3314, 4420, 331, 442; "33 1" reads 331) are refused; a number of
        ' letters alone has nothing to dial
        Dim forms = {"0145000001", "+33145000001", "0044207946000", "+44 20 7946 0000", "+1 (212) 5550100", "103", "+5", "xyz"}.Select(
            Function(number)
                ' A fresh Address for each number, so nothing carries over between translations.
                Dim address As New Address
                line.TranslateAddress(number, address)
                Return address.CanonicalNumber & ", " & address.DialableNumber
            End Function)
        ' Worked examples: "0044207946000" gives canonical "+44 207946000" and dialable
        ' "00044207946000". "+5" is kept as "+5" and dials "5". "xyz" keeps its text but has an
        ' empty dialable number.
        Assert.Equal({"+33 145000001, 0145000001", "+33 145000001, 0145000001", "+44 207946000, 00044207946000",
                      "+44 20 7946 0000, 000442079460000", "+1 (212) 5550100, 00012125550100", "103, 103", "+5, 5", "xyz, "}, forms)
    End Sub

    <Fact>
    Public Sub T6_ACallForwardedToVoiceMailLeavesAMessage_PlayedAndDeleted()
        Dim alice = Monitored("alice", "1111")
        Dim carol = Monitored("carol", "3333")
        carol.Line.ForwardToVoiceMail = True
        carol.Line.Forward(1, "", 0)
        WaitFor(Function() carol.Line.ForwardToVoiceMail AndAlso carol.Has("PropForwardMode"), "carol's voice-mail forward")
        alice.Line.CallItems.MakeCall("103")
        WaitFor(Function() alice.Calls.Length = 1 AndAlso alice.Calls(0).State = CallItem.aocCallStates.CallStateConnected, "alice in carol's mailbox")
        alice.Calls(0).Clear()

        Dim box = carol.Line.MessagesManager
        ' a refused login returns with no mailbox session; the right password then logs in
        Assert.True(Threading.Tasks.Task.Run(Sub() box.Login("9999", "carol")).Wait(10000), "the refused login returned")
        Assert.Equal("", carol.Line.session.VMSessionID)
        box.Login("3333", "carol")
        Dim items = box.MailBoxItems
        items.UpdateMailBoxItemList()
        Assert.Equal(1, items.Count)
        ' ItemByIndex starts at 1 here: with Count 1, index 1 is the only message.
        Dim message = items.ItemByIndex(1)
        Assert.Equal("101", message.CallerNb)
        Assert.True(message.UnRead)
        Assert.Equal(MessagesManager.aocMessageItemState.Play, message.Play())
        Dim position As Integer
        ' Pause hands back the playing position through its ByRef argument, 1 here.
        Assert.Equal(MessagesManager.aocMessageItemState.PlayPaused, message.Pause(position))
        Assert.Equal(1, position)
        ' The list is read again, because the UnRead flag only shows as cleared after a refresh
        ' that follows playing.
        items.UpdateMailBoxItemList()
        Assert.False(items.ItemByIndex(1).UnRead)
        items.DeleteMessage(message.MsgId)
        items.UpdateMailBoxItemList()
        Assert.Equal(0, items.Count)
    End Sub

    <Fact>
    Public Sub T7_TheLineRegisteredAsIpSetStartsAndClosesTheIpSet()
        Dim settings As New aocutils.CRegSettings()
        ' The settings are keyed by the company name in the IpApi assembly's file version info and
        ' by the fixed app name.
        settings.Company = FileVersionInfo.GetVersionInfo(GetType(IpApi).Assembly.Location).CompanyName
        settings.AppName = "TSpi_CSTA"
        ' A login no other test adds, the user of the data file's third site (port 8080 of the block's
        ' third address): the IP set starts (UASig stand-in, attached at that address) before the
        ' line logs in.
        Dim annex = Pbx.Block & "3"
        ' The provider settings name gina as the IP-set user and the block's third address as its
        ' location. So alice's line must not be an IP set, and gina's must.
        settings.SaveSetting("Provider", "EdnIP", "gina")
        settings.SaveSetting("Provider", "IpAddress", annex)
        Try
            Dim code As Integer
            Assert.False(AddLine("alice", "1111", code).IPAPI.IsEdnIP)
            Assert.Equal(CInt(IpApi.ipApiError.Success), code)
            Dim ipSet = AddLine("gina", "7777", code, annex, 8080).IPAPI
            Assert.Equal(CInt(IpApi.ipApiError.Success), code)
            Assert.True(ipSet.IsEdnIP)
            ' Off hook runs the library's wave test, which passes only while the set is attached.
            Assert.True(ipSet.OffHookHandset("test"))
            ' Once the set is closed, off hook returns False. IPSetInit then attaches it again
            ' with a success code.
            ipSet.IPSetClose()
            Assert.False(ipSet.OffHookHandset("test"))
            Assert.True(ipSet.IPSetInit(code))
            Assert.Equal(CInt(IpApi.ipApiError.Success), code)
            ipSet.IPSetClose()
        Finally
            ' The EdnIP setting is cleared even when an assertion failed, so lines added by later
            ' tests are not taken as the IP set.
            settings.SaveSetting("Provider", "EdnIP", "")
        End Try
    End Sub
End Class
