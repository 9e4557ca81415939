Imports ValtaZa
Imports ValtaZa.Supervision

''' <summary>
''' Supervision of the users' phones across the sites (T8) through Session.Supervision, as the start
''' joins it, against the PBX stand-in (stubs/pbx with its pbx.json: Headquarters with alice 101
''' forwarding to 102, bob 102 on DND and carol 103; Branch, a remote site of its network, with dave
''' 201 forwarding on busy to voice mail and erin 202). Each test starts its own stand-in on a loopback
''' block of its own, the first site on a free port, Branch on port 8080 of the block's second address.
''' </summary>
Public Class SupervisionTests
    Implements IDisposable

    ''' <summary>
    ''' A new instance per test gives each test its own loopback block, port and data file.
    ''' </summary>
    Private ReadOnly Pbx As New PbxStandIn

    Public Sub Dispose() Implements IDisposable.Dispose
        Pbx.Dispose()
    End Sub

    ''' <summary>A session on the central services logged in as the user, with the user's line added and
    ''' monitored when <paramref name="withLine"/>.</summary>
    Private Function NewSession(login As String, password As String, withLine As Boolean) As Session
        Dim session As New Session
        ' Listed so the PBX's Dispose disconnects its sites and stops its lines.
        Pbx.Sessions.Add(session)
        session.CentralServices = New JalteVio.CaocCentralServices
        Assert.Equal(0, session.CentralServices.SetConnectionParameters2(Pbx.Block & "1", Pbx.Port, False, 10000))
        Assert.Equal(0, session.CentralServices.LoginUser(login, password))
        If withLine Then
            Dim lines = session.ExtensionItems
            lines.Hostname = Pbx.Block & "1"
            lines.Port = Pbx.Port.ToString()
            ' The event port is the same as the request port on the first site's address.
            lines.EvtPort = lines.Port
            Dim line As ExtensionItem = Nothing
            ' Add hands back the line by reference and returns a code, shown in the message when
            ' no line came back.
            Dim code = lines.Add(login, password, line)
            Assert.True(line IsNot Nothing, "Add " & code)
            line.Monitor(ExtensionItem.aocMonitorModes.Client_DiallerNotInSysTray)
            ' Returns only once the line is in service, so later calls and state changes have a
            ' live line.
            WaitFor(Function() line.ConnectionState = ExtensionItem.aocExtensionStates.StateInService, login & "'s line in service")
        End If
        Return session
    End Function

    Private Shared Function SiteOf(session As Session, name As String) As Site
        ' First throws when no site has that name, failing the test.
        Return session.Supervision.PbxList.Cast(Of Site).First(Function(s) s.Name = name)
    End Function

    Private Shared Function DeviceOf(session As Session, site As String, number As String) As Device
        Return SiteOf(session, site).Devices.Cast(Of Device).First(Function(d) d.Number = number)
    End Function

    ''' <summary>
    ''' Polls every 50 ms and fails with "waited for" and the description once the limit, 15 s by
    ''' default, has passed.
    ''' </summary>
    Private Shared Sub WaitFor(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 15)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            Assert.True(DateTime.Now < limit, "waited for " & what)
            Threading.Thread.Sleep(50)
        End While
    End Sub

    <Fact>
    Public Sub SupervisingTheLocalSiteShowsItsDevicesWithTheirStateAndForward()
        Dim session = NewSession("carol", "3333", True)
        ' Connect(True) asks only for the local site, as the Branch check at the end shows.
        Assert.True(session.Supervision.Connect(True))
        ' Connecting again adds no site twice.
        Assert.True(session.Supervision.Connect(True))
        ' After two connects the list still holds exactly two sites, local first.
        Assert.Equal({"Headquarters", "Branch"}, session.Supervision.PbxList.Cast(Of Site).Select(Function(s) s.Name).ToArray())
        Dim hq = SiteOf(session, "Headquarters")
        Assert.Equal(SiteLocation.Local, hq.Location)
        Assert.Equal({"101", "102", "103"}, hq.Devices.Cast(Of Device).Select(Function(d) d.Number).ToArray())
        WaitFor(Function() hq.ConnectionStatus = ConnectionStatus.InService, "Headquarters in service")

        Dim alice = DeviceOf(session, "Headquarters", "101")
        ' Forward states arrive after the site comes into service, hence the wait; alice forwards
        ' to 102.
        WaitFor(Function() alice.ForwardState = DeviceForwardStates.Immediate, "alice's immediate forward")
        Assert.Equal("102", alice.Destination)
        Assert.Equal(DeviceStates.Idle, alice.State)
        WaitFor(Function() DeviceOf(session, "Headquarters", "102").ForwardState = DeviceForwardStates.DoNotDisturb, "bob's DND")
        Assert.Equal(DeviceForwardStates.None, DeviceOf(session, "Headquarters", "103").ForwardState)
        ' Only the local site was asked for.
        Assert.Equal(ConnectionStatus.OutOfService, SiteOf(session, "Branch").ConnectionStatus)
    End Sub

    <Fact>
    Public Sub ACallMadeAnsweredAndClearedBetweenTwoLinesShowsOnTheirDevices()
        Dim carol = NewSession("carol", "3333", True)
        carol.Supervision.Connect(True)
        WaitFor(Function() SiteOf(carol, "Headquarters").ConnectionStatus = ConnectionStatus.InService, "Headquarters in service")
        Dim bobDevice = DeviceOf(carol, "Headquarters", "102")
        Dim carolDevice = DeviceOf(carol, "Headquarters", "103")
        Dim changes As New List(Of String)
        ' Events come from another thread, so the list is locked; e.State.ToString gives
        ' comma-joined flag names such as "Internal, Incoming".
        AddHandler carolDevice.ChangeEvent, Sub(sender, e)
                                                SyncLock changes
                                                    changes.Add(e.State.ToString())
                                                End SyncLock
                                            End Sub

        Dim bob = NewSession("bob", "2222", True)
        ' Item 1 is the line NewSession added to bob's session.
        Assert.NotNull(bob.ExtensionItems(1).CallItems.MakeCall("103"))
        WaitFor(Function() bobDevice.State = (DeviceStates.Busy Or DeviceStates.Internal Or DeviceStates.Outgoing), "bob calling")
        WaitFor(Function() carolDevice.State = (DeviceStates.Internal Or DeviceStates.Incoming), "carol ringing")

        WaitFor(Function() carol.ExtensionItems(1).CallItems.Count = 1, "carol's call")
        carol.ExtensionItems(1).CallItems.Cast(Of CallItem).First().Answer()
        WaitFor(Function() carolDevice.State = (DeviceStates.Busy Or DeviceStates.Internal Or DeviceStates.Incoming), "carol talking")
        ' While talking, bob's device keeps the Outgoing flag and carol's the Incoming one.
        Assert.Equal(DeviceStates.Busy Or DeviceStates.Internal Or DeviceStates.Outgoing, bobDevice.State)

        bob.ExtensionItems(1).CallItems.Cast(Of CallItem).First().Clear()
        WaitFor(Function() carolDevice.State = DeviceStates.Idle AndAlso bobDevice.State = DeviceStates.Idle, "both idle")
        SyncLock changes
            ' Exactly ringing, talking and idle, with no repeated or extra change on carol's
            ' device.
            Assert.Equal({"Internal, Incoming", "Busy, Internal, Incoming", "Idle"}, changes.ToArray())
        End SyncLock
    End Sub

    <Fact>
    Public Sub ARemoteSiteIsSupervisedThroughALoginFromAppAndItsChangesArePushed()
        Dim session = NewSession("alice", "1111", False)
        ' Connect(False) brings in the remote Branch site as well.
        Assert.True(session.Supervision.Connect(False))
        Dim branch = SiteOf(session, "Branch")
        Assert.Equal(SiteLocation.Remote, branch.Location)
        ' The data file's "127.0.0." prefix was rewritten to the block, so Branch sits on its
        ' second address.
        Assert.Equal(Pbx.Block & "2", branch.IPAddress)
        WaitFor(Function() branch.ConnectionStatus = ConnectionStatus.InService, "Branch in service")
        Dim dave = DeviceOf(session, "Branch", "201")
        WaitFor(Function() dave.ForwardState = (DeviceForwardStates.OnBusy Or DeviceForwardStates.VoiceMail), "dave's forward on busy to voice mail")
        Assert.Equal("500", dave.Destination)

        ' dave's own line, on his site, turns do-not-disturb on: the remote site's stream brings it.
        Dim own As New Session
        ' Not logged in to central services; its line goes straight to Branch on port 8080, and it
        ' is listed for cleanup.
        Pbx.Sessions.Add(own)
        own.ExtensionItems.Hostname = Pbx.Block & "2"
        own.ExtensionItems.Port = "8080"
        own.ExtensionItems.EvtPort = "8080"
        Dim line As ExtensionItem = Nothing
        own.ExtensionItems.Add("dave", "4444", line)
        line.DND = True
        ' Only the DND bit is tested, since the forward-on-busy bits may remain set.
        WaitFor(Function() (dave.ForwardState And DeviceForwardStates.DoNotDisturb) <> 0, "dave's DND pushed")
    End Sub

    <Fact>
    Public Sub AUserRenumberedWithTheAdministratorsRightsLeavesTheSiteAndComesBackUnderTheNewNumber()
        Dim carol = NewSession("carol", "3333", True)
        carol.Supervision.Connect(True)
        Dim hq = SiteOf(carol, "Headquarters")
        WaitFor(Function() hq.ConnectionStatus = ConnectionStatus.InService, "Headquarters in service")

        Dim alice = NewSession("alice", "1111", False).CentralServices
        ' The administrator login lets this session write alice's main number; the change takes
        ' effect only on commit.
        Assert.Equal(0, alice.LoginAdmin("admin", "pbxadmin"))
        Assert.Equal(0, alice.WriteUserPropertyString(JalteVio.CSUserData.USER_MAIN_NUMBER, "104"))
        Assert.Equal(0, alice.CommitUserProperties())
        ' The site drops 101 and lists alice under 104, in number order.
        WaitFor(Function() hq.Devices.Cast(Of Device).Select(Function(d) d.Number).SequenceEqual({"102", "103", "104"}), "101 gone, 104 added")
    End Sub

    <Fact>
    Public Sub SitesWithoutEventSupervisionArePolled()
        Pbx.Stop()
        ' Every "siteType" key gets a "supervisionEvents": false before it, so all sites are
        ' polled; the PBX is stopped first and restarted to load the edited file.
        File.WriteAllText(Pbx.Data, File.ReadAllText(Pbx.Data).Replace("""siteType"":", """supervisionEvents"": false, ""siteType"":"))
        Pbx.Start()
        Dim carol = NewSession("carol", "3333", True)
        carol.Supervision.Connect(False)
        Dim carolDevice = DeviceOf(carol, "Headquarters", "103")
        WaitFor(Function() SiteOf(carol, "Headquarters").ConnectionStatus = ConnectionStatus.InService, "Headquarters in service")
        WaitFor(Function() DeviceOf(carol, "Headquarters", "101").ForwardState = DeviceForwardStates.Immediate, "alice's forward polled")
        WaitFor(Function() SiteOf(carol, "Branch").ConnectionStatus = ConnectionStatus.InService, "Branch in service")
        WaitFor(Function() DeviceOf(carol, "Branch", "201").ForwardState = (DeviceForwardStates.OnBusy Or DeviceForwardStates.VoiceMail), "dave's forward polled")

        Dim bob = NewSession("bob", "2222", True)
        bob.ExtensionItems(1).CallItems.MakeCall("103")
        WaitFor(Function() carolDevice.State = (DeviceStates.Internal Or DeviceStates.Incoming), "carol ringing, polled")

        ' Disconnecting unsupervises the sites and logs the remote site's session out.
        Dim branch = SiteOf(carol, "Branch")
        ' Disconnect without a site name applies to all sites.
        carol.Supervision.Disconnect()
        WaitFor(Function() branch.ConnectionStatus = ConnectionStatus.OutOfService, "Branch disconnected")
    End Sub

    <Fact>
    Public Sub ARemoteSiteGoingOutOfServiceComesBackWhenItAnswersAgain()
        Dim session = NewSession("alice", "1111", False)
        session.Supervision.Connect(False)
        Dim branch = SiteOf(session, "Branch")
        WaitFor(Function() branch.ConnectionStatus = ConnectionStatus.InService, "Branch in service")

        ' Kills the PBX process; Start brings it back on the same data file and port.
        Pbx.Stop()
        WaitFor(Function() branch.ConnectionStatus = ConnectionStatus.OutOfService, "Branch out of service")
        Pbx.Start()
        ' The site's listener tries its event stream again 30 s after the link went down.
        WaitFor(Function() branch.ConnectionStatus = ConnectionStatus.InService, "Branch back in service", 45)
        WaitFor(Function() DeviceOf(session, "Branch", "201").ForwardState = (DeviceForwardStates.OnBusy Or DeviceForwardStates.VoiceMail), "dave's state again")
    End Sub
End Class
