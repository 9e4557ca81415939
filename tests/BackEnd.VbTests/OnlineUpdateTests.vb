Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports AppUpdater
Imports OnlineUpdate

''' <summary>
''' The update and registration web service stand-in (stubs/updateservices) on a free loopback
''' port, offering setup.msi from a folder of its own; the client's setting OnlineUpdateURL points at it.
''' </summary>
Public Class UpdateServer
    Implements IDisposable

    ''' <summary>
    ''' Key passed to cUtile.SetValue and GetValue: the client reads OnlineUpdateURL from it, and
    ''' the tests read and reset CSOnlineUpdateUpdated and the registration values under it.
    ''' </summary>
    Public Const SETTINGS As String = "Software\Lormevan\4902\AOCPhone\Settings"
    ''' <summary>
    ''' A random folder under the temp path holds the package, data file, request log and each
    ''' test's updates directory, so the recursive delete in Dispose removes them all.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly Package As String = Path.Combine(Folder, "setup.msi")
    Public ReadOnly Url As String
    Private ReadOnly Server As Diagnostics.Process

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' 30000 bytes repeating 0 to 250; 30000 / 1024 is about 29.3, which the check reports as
        ' 29 KB.
        File.WriteAllBytes(Package, Enumerable.Range(0, 30000).Select(Function(i) CByte(i Mod 251)).ToArray())
        ' Written before the service starts, since its --data argument points at this file.
        Offer("{""version"": ""99.0.0.0"", ""package"": ""setup.msi""}")
        ' Climbs five folders up from the test binaries' folder to reach stubs/updateservices.
        Dim script = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "updateservices", "updateservices.py")
        ' Output is redirected so the listening line can be read below; the request log goes into
        ' the same folder, where Requests reads it.
        Server = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("python3", script & " --data " & Path.Combine(Folder, "data.json") & " --log " & Path.Combine(Folder, "requests.log")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' its first line: "listening on http://127.0.0.1:PORT/"
        Url = Server.StandardOutput.ReadLine().Split(" "c).Last() & "UpdateServices"
        ' Every cAppUpdater built afterwards reaches this service through the stored address.
        cUtile.SetValue(SETTINGS, "OnlineUpdateURL", Url)
    End Sub

    ''' <summary>Writes the data file: what the service offers.</summary>
    Public Sub Offer(json As String)
        ' Overwrites the whole file, so each call replaces the previous offer.
        File.WriteAllText(Path.Combine(Folder, "data.json"), json)
    End Sub

    ''' <summary>The requests the service received, one JSON line each.</summary>
    Public Function Requests() As String()
        ' Reads the whole log each time, so callers wanting the latest request take the last
        ' matching line.
        Return File.ReadAllLines(Path.Combine(Folder, "requests.log"))
    End Function

    ''' <summary>
    ''' The address and updates directory are cleared first so nothing later points at the stopped
    ''' service or deleted folder; waiting for exit ends the process before its folder is removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        cUtile.SetValue(SETTINGS, "OnlineUpdateURL", "")
        cConfig.UpdatesDirectory = ""
        Server.Kill()
        Server.WaitForExit()
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>Answers the next message box that any thread shows with the given button, and keeps its text.</summary>
Public Class MessageBoxAnswer
    ''' <summary>
    ''' Written by the worker thread and read in Wait only after Join.
    ''' </summary>
    Private Text As String
    Private ReadOnly Worker As Thread

    Public Sub New(button As String)
        Worker = New Thread(Sub() Answer(button)) With {.IsBackground = True}
        Worker.Start()
    End Sub

    Private Sub Answer(button As String)
        ' 300 tries 100 ms apart give the 30 s limit that Wait documents.
        For i = 1 To 300
            ' Copies the open forms first, since other threads may open or close forms meanwhile;
            ' the box needs a handle before Invoke can be used on it.
            Dim box = Application.OpenForms.Cast(Of Form)().ToArray().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.IsHandleCreated)
            If box IsNot Nothing Then
                ' Reads the private msgbox_text field by reflection before the click closes the
                ' box.
                Text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                ' The click runs through Invoke on the box's own thread; the button is picked by
                ' caption, such as OK or Yes.
                box.Invoke(Sub() box.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick())
                Return
            End If
            Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>The text of the box answered; Nothing when none was shown within 30 s.</summary>
    Public Function Wait() As String
        Worker.Join()
        Return Text
    End Function
End Class

''' <summary>O1 and R1: the online update (cAppUpdater) and the registration form (frmRegisterUsr) against the stand-in service.</summary>
Public Class OnlineUpdateTests
    Implements IClassFixture(Of UpdateServer)

    ''' <summary>
    ''' The single UpdateServer that IClassFixture shares across this class's tests.
    ''' </summary>
    Private ReadOnly Server As UpdateServer

    Public Sub New(server As UpdateServer)
        Me.Server = server
        server.Offer("{""version"": ""99.0.0.0"", ""package"": ""setup.msi""}")
        cConfig.UpdatesDirectory = Path.Combine(server.Folder, Path.GetRandomFileName())
    End Sub

    Private Shared Function Setting(name As String) As String
        Return cUtile.GetValue(UpdateServer.SETTINGS, name)
    End Function

    <Fact>
    Public Sub CheckFindsTheNewerVersionTheServiceOffers()
        Dim updater As New cAppUpdater(cAppUpdater.APP_NORMAL_MODE)
        Dim found As String = Nothing
        ' The version and file values already carry their labels, as the expected string shows;
        ' the handler only joins them with |.
        AddHandler updater.EvtAppNewerVersion, Sub(version, file, size) found = version & "|" & file & "|" & size
        Assert.Equal(cAppUpdater.APP_NEW_VERSION, updater.CheckForUpdates())
        Assert.Equal("New version is found: 99.0.0.0|file name: setup.msi|file size: 29 KB", found)
        ' A newer version leaves CSOnlineUpdateUpdated at "0"; the up-to-date test expects "1".
        Assert.Equal("0", Setting("CSOnlineUpdateUpdated"))
    End Sub

    <Fact>
    Public Sub CheckIsUpToDateWhenTheServiceHasNothingNewerOrSaysTheInstalledOneIsMoreRecent()
        ' Both an offer older than the installed version and the CU_CURRENT_MORE_RECENT error must
        ' count as up to date.
        For Each offer In {"{""version"": ""0.0.1"", ""package"": ""setup.msi""}", "{""error"": ""CU_CURRENT_MORE_RECENT""}"}
            Server.Offer(offer)
            ' Reset each round, so the "1" asserted below proves this round's check wrote it.
            cUtile.SetValue(UpdateServer.SETTINGS, "CSOnlineUpdateUpdated", "0")
            Dim updater As New cAppUpdater(cAppUpdater.APP_NORMAL_MODE)
            Dim upToDate As String = Nothing
            AddHandler updater.EvtAppIsUpToDateVersion, Sub(message) upToDate = message
            Assert.Equal(cAppUpdater.APP_SUCCESS_OK, updater.CheckForUpdates())
            Assert.Equal("Your application is up-to-date", upToDate)
            Assert.Equal("1", Setting("CSOnlineUpdateUpdated"))
        Next
    End Sub

    <Fact>
    Public Sub CheckShowsTheServiceErrorAndAnUnreachableServiceButNoMissingAddressAtFirstStart()
        Server.Offer("{""error"": ""DATABASE_DOWN""}")
        Dim updater As New cAppUpdater(cAppUpdater.APP_NORMAL_MODE)
        AddHandler updater.EvtAppIsUpToDateVersion, Sub(message) Assert.Fail("up to date")
        ' Started before the check, since the error box appears while the check runs.
        Dim box As New MessageBoxAnswer("OK")
        updater.CheckForUpdates()
        Assert.Contains("Error response from the Server: DATABASE_DOWN", box.Wait())

        Try
            ' A loopback port from SlapdServer.FreePort with no service behind it makes the
            ' request fail.
            cUtile.SetValue(UpdateServer.SETTINGS, "OnlineUpdateURL", "http://127.0.0.1:" & SlapdServer.FreePort() & "/UpdateServices")
            box = New MessageBoxAnswer("OK")
            Assert.Equal(cAppUpdater.APP_ERROR, updater.CheckForUpdates())
            Assert.NotNull(box.Wait())
            Assert.Equal("0", Setting("CSOnlineUpdateUpdated"))

            cUtile.SetValue(UpdateServer.SETTINGS, "OnlineUpdateURL", "")
            ' An empty address in first-start mode must give APP_ERROR without a box, so no
            ' answerer is started.
            Assert.Equal(cAppUpdater.APP_ERROR, New cAppUpdater(cAppUpdater.APP_FIRSTSTART).CheckForUpdates())
        Finally
            ' Restores the fixture's address for the other tests of the class.
            cUtile.SetValue(UpdateServer.SETTINGS, "OnlineUpdateURL", Server.Url)
        End Try
    End Sub

    <Fact>
    Public Sub DownloadLandsInTheUpdateFolderAndInstallStartsMsiexecOnIt()
        Dim updater As New cAppUpdater(cAppUpdater.APP_NORMAL_MODE)
        Dim done As New ManualResetEventSlim
        AddHandler updater.EvtDownloadInCompleted, Sub(message) done.Set()
        Assert.Equal(cAppUpdater.APP_NEW_VERSION, updater.CheckForUpdates())
        ' UpdateDirOK must return 0 first; the download then runs in the background and only the
        ' completion event says the file is there.
        Assert.Equal(0, updater.UpdateDirOK())
        updater.StartDownloadTask()
        Assert.True(done.Wait(30000))
        Dim downloaded = Path.Combine(cConfig.UpdatesDirectory, "setup.msi")
        Assert.Equal(File.ReadAllBytes(Server.Package), File.ReadAllBytes(downloaded))
        ' The finished download is reported to the service, which logs it as a request.
        Assert.Contains(Server.Requests(), Function(request) request.Contains("DownloadCompleted"))

        ' stubs/msiexec writes the line it is called with to MSIEXEC_LOG
        Dim log = Path.Combine(Server.Folder, "msiexec.log")
        ' Set on this process so the msiexec that launchUpdate starts inherits them; stubs/msiexec
        ' goes first in PATH, joined with ':', so it is found before any other.
        Environment.SetEnvironmentVariable("MSIEXEC_LOG", log)
        Environment.SetEnvironmentVariable("PATH", Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "msiexec")) & ":" & Environment.GetEnvironmentVariable("PATH"))
        Assert.Equal(cAppUpdater.APP_SUCCESS_OK, updater.launchUpdate())
        ' msiexec runs as its own process, so its log is polled for up to 10 s.
        For i = 1 To 100
            If File.Exists(log) Then Exit For
            Thread.Sleep(100)
        Next
        Assert.Equal("msiexec /i " & downloaded, File.ReadAllText(log).Trim())
    End Sub

    <Fact>
    Public Sub DownloadWithAWrongChecksumIsRefusedAndDeleted()
        Dim updater As New cAppUpdater(cAppUpdater.APP_NORMAL_MODE)
        ' Holds the latest EvtUpdateUI state; done is set by the first one.
        Dim state As Integer = 0
        Dim done As New ManualResetEventSlim
        AddHandler updater.EvtUpdateUI, Sub(s)
                                            state = s
                                            done.Set()
                                        End Sub
        ' A download that fails its checksum must never be reported as completed.
        AddHandler updater.EvtDownloadInCompleted, Sub(message) Assert.Fail("completed")
        Assert.Equal(cAppUpdater.APP_NEW_VERSION, updater.CheckForUpdates())
        ' Kept for the Finally restore; reversing changes the content, the first byte becoming 130
        ' (29999 mod 251) instead of 0.
        Dim original = File.ReadAllBytes(Server.Package)
        Try
            ' the file served is no longer the one whose checksum the check gave
            File.WriteAllBytes(Server.Package, original.Reverse().ToArray())
            ' Answers Yes to the invalid-signature box the download is expected to show.
            Dim box As New MessageBoxAnswer("Yes")
            Assert.Equal(0, updater.UpdateDirOK())
            updater.StartDownloadTask()
            Assert.True(done.Wait(30000))
            Assert.Contains("invalid digital signature", box.Wait())
            ' After the refusal the UI is back at STATE_DOWNLOAD and the bad file is gone.
            Assert.Equal(cAppUpdater.STATE_DOWNLOAD, state)
            Assert.False(File.Exists(Path.Combine(cConfig.UpdatesDirectory, "setup.msi")))
        Finally
            File.WriteAllBytes(Server.Package, original)
        End Try
    End Sub

    <Fact>
    Public Sub RegistrationSendsTheFormsFieldsOnceTheRequiredOnesAreFilled()
        ' Emptied so the final check that RegCompanyName is Acme can only pass if submitting
        ' stored it.
        For Each name In {"RegCompanyName", "RegCompanyAddr", "RegCompanyZipCode", "RegCompanyCity", "RegCompanyCountry", "RegCompanyPhone",
                          "RegUsrLastName", "CSCustomerName", "CSCustomerAddress", "CSCustomerPhone"}
            cUtile.SetValue(UpdateServer.SETTINGS, name, "")
        Next
        Dim form As Form = Nothing
        Dim shown As New ManualResetEventSlim
        ' The form runs its own message loop on an STA thread, as Windows Forms requires; shown
        ' signals that its controls exist.
        Dim ui As New Thread(Sub()
                                 form = New Registration.frmRegisterUsr()
                                 AddHandler form.Shown, Sub() shown.Set()
                                 Application.Run(form)
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(shown.Wait(30000))
        Dim submit = form.Controls.Find("cmdSubmit", True).Single()
        Dim type = Sub(name As String, value As String) form.Invoke(Sub() form.Controls.Find(name, True).Single().Text = value)

        ' Submit stays disabled before each of the five required fields is filled, and still after
        ' all five until a country is chosen.
        For Each field In {("txtName", "Acme"), ("txtAddr", "1 Main Street"), ("txtZipcode", "75001"), ("txtCity", "Paris"), ("txtCompanyPhone", "+33 1 23 45 67 89")}
            Assert.False(submit.Enabled)
            type(field.Item1, field.Item2)
        Next
        Assert.False(submit.Enabled)
        Dim country = CType(form.Controls.Find("cboCountry", True).Single(), ComboBox)
        ' The country is picked by its cItem Code, FR, the value the request must carry.
        form.Invoke(Sub() country.SelectedItem = country.Items.Cast(Of cItem)().First(Function(item) item.Code = "FR"))
        Assert.True(submit.Enabled)
        ' Last name and e-mail come after submit is enabled, so they are not needed to enable it.
        type("txtLastName", "Durand")
        type("txtUsrEmail", "marie.durand@acme.example")

        Dim box As New MessageBoxAnswer("OK")
        form.Invoke(Sub() CType(submit, Button).PerformClick())
        Assert.Contains("Registration operation completed successfully", box.Wait())
        ' Closing the success box is expected to end the form, so Application.Run returns and the
        ' thread finishes.
        Assert.True(ui.Join(30000))
        ' The latest RegisterUser request must carry each form value under its JSON key.
        Dim sent = Server.Requests().Last(Function(request) request.Contains("RegisterUser"))
        For Each value In {"""CompanyName"": ""Acme""", """CompanyAddress"": ""1 Main Street""", """CompanyZipCode"": ""75001""", """CompanyCity"": ""Paris""",
                           """CompanyPhone"": ""+33 1 23 45 67 89""", """CompanyCountry"": ""FR""", """UserLastName"": ""Durand""", """UserEmail"": ""marie.durand@acme.example"""}
            Assert.Contains(value, sent)
        Next
        Assert.Equal("Acme", Setting("RegCompanyName"))
    End Sub
End Class
