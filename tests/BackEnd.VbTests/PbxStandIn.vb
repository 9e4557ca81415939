Imports System.Diagnostics

''' <summary>
''' The PBX stand-in (stubs/pbx with its pbx.json), its sites moved to a loopback block of their own
''' (Block &amp; "1" to "4"), the first site on a free port. [Stop] and Start take it down and bring it
''' back on the same data file; Dispose stops it and deletes the file.
''' </summary>
Public Class PbxStandIn
    Implements IDisposable

    Public ReadOnly Block As String
    Public ReadOnly Port As Integer
    Public ReadOnly Data As String = Path.GetTempFileName()
    Private ReadOnly Dir As String
    Private Pbx As Process

    Public Sub New()
        Dim random As New Random(Guid.NewGuid().GetHashCode())
        Block = "127." & random.Next(10, 250) & "." & random.Next(1, 250) & "."
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Parse(Block & "1"), 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Dir = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(Dir, "stubs", "pbx", "pbx.py"))
            Dir = Path.GetDirectoryName(Dir.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dir = Path.Combine(Dir, "stubs", "pbx")
        File.WriteAllText(Data, File.ReadAllText(Path.Combine(Dir, "pbx.json")).Replace("""127.0.0.", """" & Block))
        Start()
    End Sub

    Public Sub Start()
        Dim start As New ProcessStartInfo("python3", "pbx.py --data " & Data & " --port " & Port)
        start.WorkingDirectory = Dir
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        Pbx = Process.Start(start)
        While Pbx.StandardOutput.ReadLine() <> "pbx: ready"
        End While
    End Sub

    Public Sub [Stop]()
        If Not Pbx.HasExited Then Pbx.Kill()
        Pbx.WaitForExit()
    End Sub

    ''' <summary>
    ''' The sessions a test opened on the stand-in. Dispose ends their sites' supervision and their lines
    ''' first, as a client leaving does: a line or site left to reconnect to a stopped stand-in waits
    ''' 30 s between tries on a thread of Mono's pool, and enough of them starve the next tests.
    ''' </summary>
    Public ReadOnly Sessions As New List(Of ValtaZa.Session)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each session In Sessions
            For Each site In session.Supervision.PbxList.Cast(Of ValtaZa.Supervision.Site)().ToArray()
                session.Supervision.Disconnect(site.Name)
            Next
            For Each line As ValtaZa.ExtensionItem In session.ExtensionItems
                line.MonitorStop()
            Next
        Next
        [Stop]()
        File.Delete(Data)
    End Sub
End Class
