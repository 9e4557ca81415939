''' <summary>Debian's slapd on a free loopback port, loaded from tests/ldap (people with and without a telephone number).</summary>
Public Class SlapdServer
    Implements IDisposable

    ''' <summary>
    ''' A port the system reported free just before; slapd is told to listen on it.
    ''' </summary>
    Public ReadOnly Port As Integer = FreePort()
    ''' <summary>
    ''' Each fixture gets its own temporary folder for the database that slapadd writes.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Slapd As Diagnostics.Process

    Public Sub New()
        ' Four levels above the test binaries' folder is tests, when the output sits at
        ' bin/<configuration>/<framework> inside the project.
        Dim data = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "ldap"))
        Directory.CreateDirectory(Folder)
        Dim config = Path.Combine(Folder, "slapd.conf")
        ' The sample configuration's database path is rewritten to this fixture's folder, so
        ' separate runs never share a database.
        File.WriteAllText(config, File.ReadAllText(Path.Combine(data, "slapd.conf")).Replace("/tmp/aocphone-ldap", Folder))
        ' slapadd loads people.ldif into the database offline, and it must finish before slapd
        ' opens that database.
        Diagnostics.Process.Start("/usr/sbin/slapadd", "-f " & config & " -l " & Path.Combine(data, "people.ldif")).WaitForExit()
        ' -h makes slapd listen only on loopback at the chosen port, and -d 0 keeps it in the
        ' foreground, so this Process is slapd itself and Kill stops it.
        Slapd = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("/usr/sbin/slapd", "-f " & config & " -h ldap://127.0.0.1:" & Port & "/ -d 0") With {.UseShellExecute = False})
        ' Waits at most about 10 seconds (100 tries, 100 ms apart) for a TCP connection to
        ' succeed; if none does, the constructor still returns and the tests fail when they
        ' connect.
        For i = 1 To 100
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch e As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Shared Function FreePort() As Integer
        ' Port 0 lets the system choose a free port, which is read back before the listener is
        ' stopped.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' WaitForExit makes sure slapd has let go of its files before the folder is deleted.
        Slapd.Kill()
        Slapd.WaitForExit()
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>L1: the LDAP phone-book search (ldapNet.LdapNetCtrl) against Debian's slapd.</summary>
Public Class LdapTests
    Implements IClassFixture(Of SlapdServer)

    Private ReadOnly Server As SlapdServer

    ''' <summary>
    ''' xUnit passes in the single SlapdServer that all tests of this class share.
    ''' </summary>
    Public Sub New(server As SlapdServer)
        Me.Server = server
    End Sub

    Private Shared Function Connect(port As Integer, Optional user As String = "", Optional password As String = "") As ldapNet.LdapNetCtrl
        Dim ldap As New ldapNet.LdapNetCtrl
        ldap.setConnectionParameters("127.0.0.1", port, "dc=example,dc=org", user, password)
        Assert.Equal(0, ldap.startConnection())
        Return ldap
    End Function

    Private Shared Function Search(ldap As ldapNet.LdapNetCtrl, filter As String) As Integer
        ldap.search(filter)
        ' search returns before the request is done, so this polls every 100 ms until it finishes.
        Do
            Threading.Thread.Sleep(100)
        Loop Until ldap.isRequestFinished()
        Return ldap.getNumberOfResultFound()
    End Function

    ''' <summary>The names (cn) of the entries a search finds, in the order getOneEntry gives them.</summary>
    Private Shared Function Names(ldap As ldapNet.LdapNetCtrl, filter As String) As String()
        Dim found As New List(Of String)
        For i = 1 To Search(ldap, filter)
            ' An entry is "name:value" parts joined by #@$!&#; Single fails the test unless
            ' exactly one part is the cn.
            found.Add(ldap.getOneEntry().Split({"#@$!&#"}, StringSplitOptions.RemoveEmptyEntries).Single(Function(p) p.StartsWith("cn:")))
            ldap.findNext()
        Next
        Return found.ToArray()
    End Function

    <Fact>
    Public Sub AnonymousSearchBySurnamePrefixReturnsOnlyPeopleWithATelephoneNumberSortedByLastThenFirstName()
        Dim ldap = Connect(Server.Port)
        Assert.Equal(0, ldap.testConnection())
        Assert.Equal({"cn:Zoe Marchand", "cn:Anne Martin", "cn:Paul Martin"}, Names(ldap, "(sn=Mar*)"))
        ' a filter the server refuses, or one too short to search, finds nothing, not the previous search's people
        For Each fruitless In {"(sn=Mar*", "x"}
            ' Each fruitless search follows one that finds three people, so its 0 shows that the
            ' earlier results were cleared.
            Assert.Equal(3, Search(ldap, "(sn=Mar*)"))
            Assert.Equal(0, Search(ldap, fruitless))
        Next
        ' a one-word name has no first name, and sorts before the same last name with one
        Assert.Equal({"cn:Dupont", "cn:Eve Dupont"}, Names(ldap, "(sn=Dup*)"))
    End Sub

    <Fact>
    Public Sub SimpleBindTakesOnlyTheRightPassword()
        Assert.Equal(0, Connect(Server.Port, "cn=admin,dc=example,dc=org", "secret").testConnection())
        ' A rejected bind shows up only when testConnection returns -1.
        Assert.Equal(-1, Connect(Server.Port, "cn=admin,dc=example,dc=org", "wrong").testConnection())
    End Sub

    <Fact>
    Public Sub NoServerFailsTheConnectionTest()
        ' startConnection still returns 0 here (Connect asserts it), so only testConnection
        ' reports that nothing listens on the port.
        Assert.Equal(-1, Connect(SlapdServer.FreePort()).testConnection())
    End Sub
End Class
