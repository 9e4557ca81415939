''' <summary>ValtaZa's session as the start creates it, with the central services.</summary>
Public Class TelephonyTests

    <Fact>
    Public Sub SessionGivesItsLinesAndSupervision_AndAddingALineWhereNothingListensFails()
        Dim session As New ValtaZa.Session
        session.CentralServices = New JalteVio.CaocCentralServices
        Dim lines = session.ExtensionItems
        Assert.NotNull(lines)
        Assert.Same(lines, session.ExtensionItems)
        Assert.Same(session.CentralServices, session.Supervision.AocCentralServices)

        ' A port of this machine where nothing listens: the line's login fails.
        Dim port = SlapdServer.FreePort().ToString()
        lines.Hostname = "127.0.0.1"
        lines.Port = port
        lines.EvtPort = port
        Dim line As ValtaZa.ExtensionItem = Nothing
        Assert.Equal(CInt(ValtaZa.IpApi.ipApiError.Success), lines.Add("100", "secret", line))
        Assert.Null(line)
        Assert.Equal(0, lines.Count)
    End Sub

    <Fact>
    Public Sub ProxyIsBuiltFromASettingsFileThatLacksSomeKeys()
        ' valtaZa.dll.config in the current directory, without usedefaultproxy and bypasslocal
        Dim config = Path.Combine(Directory.GetCurrentDirectory(), "valtaZa.dll.config")
        File.WriteAllText(config, "<configuration><assemblySettings><add key=""usecustomizedproxy"" value=""true"" /><add key=""proxyaddress"" value=""127.0.0.1"" /><add key=""proxyport"" value=""3128"" /></assemblySettings></configuration>")
        Try
            Assert.Equal(New Uri("http://127.0.0.1:3128/"), New ValtaZa.Configuration.ProxySettings().Proxy.Address)
        Finally
            File.Delete(config)
        End Try
    End Sub
End Class
