Imports System.IO
Imports System.Security.Cryptography
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Threading
Imports System.Management
Imports System.Net

''' <summary>
''' Updater states reported by UpdateDirOK, which returns DIR_OK, DIR_INVALID, DIR_NO_CONFIGURED or
''' DIR_NO_ACCESS; DIR_NO_CONFIGURED covers both an empty directory setting and too little free disk
''' space.
''' </summary>
Public Class cAppUpdater

    Public Enum DirectoryRes
        DIR_OK = 0
        DIR_INVALID
        DIR_NO_CONFIGURED
        DIR_NO_ACCESS
        DIR_NO_READONLY
    End Enum

    ''' <summary>
    ''' Raised by CheckForUpdates and DownloadTask with localized text for the title area. When
    ''' DownloadTask raises it, it fires on the download worker thread, so handlers that touch
    ''' controls must marshal to the UI thread.
    ''' </summary>
    Public Event EvtUpdateTitle(ByVal sMsg As String)
    ''' <summary>
    ''' Carries the second line of text shown with the title: recommended or required update after a
    ''' check, or the install warning after a download.
    ''' </summary>
    Public Event EvtUpdateQuestion(ByVal sMsg As String)

    '*****************************************************************************
    ' Server side Event
    '*****************************************************************************
    Public Event EvtAppCheckStart(ByVal sMsg As String)
    ''' <summary>
    ''' All three arguments are already localized display strings, not raw values; filesize is empty
    ''' when the server gave no size.
    ''' </summary>
    Public Event EvtAppNewerVersion(ByVal sVersion As String, ByVal filename As String, ByVal filesize As String)
    Public Event EvtAppIsUpToDateVersion(ByVal sMsg As String)
    Public Event EvtAppError(ByVal sError As String)

    Public Event EvtDownloadStart()
    ''' <summary>
    ''' Relayed unchanged from oUpdate by oUpdate_EvtDownloadInProgress, on whatever thread oUpdate
    ''' raises it.
    ''' </summary>
    Public Event EvtDownloadInProgress(ByVal percent As Integer)
    ''' <summary>
    ''' Raised only after the file is known to match its checksum, either because it was already on
    ''' disk or because it was freshly downloaded.
    ''' </summary>
    Public Event EvtDownloadInCompleted(ByVal sMsg As String)
    Public Event EvtStartInstall(ByVal sMsg As String)

    '*****************************************************************************
    ' Client side Event
    '*****************************************************************************
    Public Event EvtUpdateUI(ByVal state As Integer)

    ''' <summary>
    ''' Declared WithEvents so oUpdate_EvtDownloadInProgress can handle its progress event; the
    ''' constructors create it as a cWebUpdate.
    ''' </summary>
    Private WithEvents oUpdate As IUpdate

    Private thCheckTask As Thread

    Const CNAME = "cAppUpdater"
    ''' <summary>
    ''' Milliseconds StopDownloadTask waits for the aborted download thread before returning.
    ''' </summary>
    Private Const TIMEWAITSTOP As Integer = 6000

    'Thread de download
    Private thDownloadTask As Thread

    ''' <summary>
    ''' Created by each constructor with a reference back to this updater; it owns the check timer
    ''' and is the owner window of the proxy password dialog.
    ''' </summary>
    Public oUpdateManager As frmUpdManager

    ''' <summary>
    ''' Parsed server reply from the last CheckForUpdates call. DownloadTask and launchUpdate read
    ''' its FileName, UpdatePath and MD5Key, so CheckForUpdates must have run first.
    ''' </summary>
    Private oCheckTaskRes As cResult

    ''' <summary>
    ''' Shared by every instance. createEventLog creates it only once, and LogEvent and LogClose do
    ''' nothing while it is Nothing.
    ''' </summary>
    Private Shared oEventlog As cEventLog

    Private iRetryCheckAttempts As Integer = 3
    Private iRetryDownloadAttempts As Integer = 3

    Public Shared STATE_DOWNLOAD As Integer = 2
    Public Shared STATE_INSTALL As Integer = 3

    ''' <summary>
    ''' Selects how CheckForUpdates words the update question and whether a missing URL is reported.
    ''' The initializer can read APP_NORMAL_MODE even though it is declared below, because shared
    ''' fields are set before any instance exists.
    ''' </summary>
    Private mvariUpdateMode As Integer = APP_NORMAL_MODE

    Public Shared APP_ERROR As Integer = -1
    Public Shared APP_SUCCESS_OK As Integer = 0
    Public Shared APP_NEW_VERSION As Integer = 1
    Public Shared APP_EXIT As Integer = 2

    Public Shared APP_NORMAL_MODE As Integer = 1
    Public Shared APP_ADMIN_MODE As Integer = 2
    Public Shared APP_UPDATENOW As Integer = 3
    Public Shared APP_FIRSTSTART As Integer = 4

    ''' <summary>
    ''' Byte size reported by the server in CheckForUpdates and used by UpdateDirOK as the
    ''' free-space minimum. It stays at 0, or at an earlier value, when the server reports no
    ''' positive size.
    ''' </summary>
    Private mvarFileSize As Long = 0
    ''' <summary>
    ''' Only the first call creates the shared log, so any later name is ignored. A failure is
    ''' traced rather than thrown, which leaves oEventlog as Nothing.
    ''' </summary>
    Public Shared Sub createEventLog(name As String)
        Try
            If oEventlog Is Nothing Then
                oEventlog = New cEventLog(name)
            End If
        Catch ex As Exception
            cTrace.TraceError(ex, "cAppUpdater createEventLog", cAppUpdaterException.APP_GENERAL_STRING)
        End Try
    End Sub
    Public ReadOnly Property UpdateMode As Integer
        Get
            UpdateMode = mvariUpdateMode
        End Get
    End Property

    ''' <summary>
    ''' Uses the default normal update mode; otherwise it builds the same objects as the overload
    ''' below.
    ''' </summary>
    Public Sub New()
        createEventLog(cCustomPIMphony.ShortName)

        oUpdate = New cWebUpdate
        oUpdateManager = New frmUpdManager(Me)

    End Sub

    Public Sub New(ByVal iUpdateMode As Integer)
        createEventLog(cCustomPIMphony.ShortName)

        mvariUpdateMode = iUpdateMode

        oUpdate = New cWebUpdate()
        oUpdateManager = New frmUpdManager(Me)
    End Sub


    ''' <summary>
    ''' Starts the timer on the manager form that drives periodic checks.
    ''' </summary>
    Public Sub StartCheckTimer()
        oUpdateManager.trmCheckUpdate.Start()
    End Sub

    '*****************************************************************************
    '
    '   Step 2: Verify update directory path
    '
    '*****************************************************************************
    Public Function UpdateDirOK() As Integer
        ' Checks the configured update directory before a download and reports each problem to the
        ' user. A non-empty path that does not exist is created here. The free-space test compares
        ' against mvarFileSize, so this should follow CheckForUpdates; before that the minimum is
        ' 0 and any disk passes. A directory creation that fails for lack of rights lands in the
        ' UnauthorizedAccessException branch, and other failures such as malformed paths land in
        ' the general branch.
        Dim strMsgErr As String = String.Empty
        Dim scheminupdate As String = String.Empty

        Try

            scheminupdate = cConfig.UpdatesDirectory

            If (String.Compare(scheminupdate, "") = 0) Then

                cAppErr.showErr(cCustomPIMphony.localizer.GetString("1038=The update directory is not configured. Please, choose a directory to save the updates."))
                Return DirectoryRes.DIR_NO_CONFIGURED

            Else
                If (Directory.Exists(scheminupdate) = False) Then
                    Directory.CreateDirectory(scheminupdate)
                End If

                Dim sDirectory As String = Path.GetDirectoryName(scheminupdate)
                ' IsFreeSpace returns True whenever the disk query itself fails, so only a
                ' successful query showing too little space blocks the directory.
                If (IsFreeSpace(scheminupdate, mvarFileSize)) Then
                    Return DirectoryRes.DIR_OK
                Else
                    cAppErr.showErr(cCustomPIMphony.localizer.GetString("1060=Disk space required for the download exceeds available disk space. Please, choose another directory to save the updates."))
                    ' Lack of space reuses DIR_NO_CONFIGURED so callers ask for another directory,
                    ' as they do when the setting is empty.
                    Return DirectoryRes.DIR_NO_CONFIGURED
                End If

            End If

        Catch ex As System.UnauthorizedAccessException
            strMsgErr = cCustomPIMphony.localizer.GetString("1036=You have insufficient privileges to access this directory: {0}. Please, choose another directory to save the updates.", scheminupdate)
            cAppErr.showErr(strMsgErr)

            Return DirectoryRes.DIR_NO_ACCESS

        Catch sex As System.Security.SecurityException
            strMsgErr = cCustomPIMphony.localizer.GetString("1036=You have insufficient privileges to access this directory: {0}. Please, choose another directory to save the updates.", scheminupdate)
            cAppErr.showErr(strMsgErr)

            Return DirectoryRes.DIR_NO_ACCESS

        Catch ex As Exception
            strMsgErr = cCustomPIMphony.localizer.GetString("1037=This folder path is invalid: {0}. Please, choose another directory to save the updates.", scheminupdate)
            cAppErr.showErr(strMsgErr)

            Return DirectoryRes.DIR_INVALID
        End Try
    End Function

    '*****************************************************************************
    '
    ' STEP#4 : Download the cab file from the Update Server
    '
    '*****************************************************************************
    Private Sub DownloadTask()

        ' Runs on the download thread started by StartDownloadTask. It reuses a file already in
        ' the update directory if its MD5 matches the server value; otherwise it downloads,
        ' verifies and raises the completion events. When the check fails it offers deletion,
        ' resets the UI to the download state and stops. Errors are logged, shown, and echoed to
        ' the title.
        Dim bFileAlreadyDownloaded As Boolean = False
        Dim strDestinationPath As String = String.Empty
        Dim sUIMsgTitle As String
        Dim sMsg As String
        Try
            strDestinationPath = cConfig.UpdatesDirectory
            ' Passing through GetUpdateFilePath throws an IOException if the server file name
            ' resolves outside the update directory. That error is caught by the IOException
            ' branch below.
            Dim sSource As String = GetUpdateFilePath(oCheckTaskRes.FileName)

            If File.Exists(sSource) Then

                ' A missing file is not hashed because File.Exists guards the call. A file that
                ' exists but cannot be opened makes IsCheckSumOK throw into the handlers below.
                If (IsCheckSumOK(sSource, oCheckTaskRes.MD5Key)) Then
                    bFileAlreadyDownloaded = True
                Else
                    ' the file is already downloaded but invalid ! 
                    ' => Propose to delete 

                    sMsg = cCustomPIMphony.localizer.GetString("1040=The specified file {0} is already downloaded. But it has an invalid digital signature. This may indicate that the cabinet file is corrupt. Would you like to delete it?", sSource)
                    ' If the user answers No, the invalid file is left in place and the download
                    ' below still runs to the same path.
                    If MessageBox.Show(sMsg, cCustomPIMphony.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        File.Delete(sSource)
                    End If
                End If
            End If

            If bFileAlreadyDownloaded = False Then
                RaiseEvent EvtDownloadStart()

                sUIMsgTitle = cCustomPIMphony.localizer.GetString("1045=Downloading...")
                RaiseEvent EvtUpdateTitle(sUIMsgTitle)

                oUpdate.Download(oCheckTaskRes.UpdatePath, sSource)

                ' The checksum is verified again on the fresh file. Only a match leads to the
                ' server acknowledgement and the completion events.
                If IsCheckSumOK(sSource, oCheckTaskRes.MD5Key) Then
                    sMsg = oUpdate.DownloadCompleted()
                    cTrace.TraceInfo("S -> C : DownloadCompleted")
                    cTrace.TraceVerbose(sMsg)

                    Dim oResult As cResult = New cResult(sMsg)
                    ' A completion reply other than DOWNLOAD_COMPLETE_OK is only traced; the
                    ' method still reports the download as complete.
                    If (oResult.Result = cResult.DOWNLOAD_COMPLETE_OK) Then
                    Else
                        cTrace.TraceWarning("DownloadCompleted failed")
                    End If
                Else
                    sMsg = cCustomPIMphony.localizer.GetString("1039=The downloaded file {0} has an invalid digital signature. This may indicate that the cabinet file is corrupt", sSource)
                    oEventlog.Write(sMsg, EventLogEntryType.Information)
                    If (MessageBox.Show(sMsg, cCustomPIMphony.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                        File.Delete(sSource)
                    End If

                    sUIMsgTitle = cCustomPIMphony.localizer.GetString("1043=An update of your {0} application has been detected", cCustomPIMphony.ShortName)
                    RaiseEvent EvtUpdateTitle(sUIMsgTitle)
                    ' Returns the UI to the download state so the user can retry, instead of
                    ' moving on to install.
                    RaiseEvent EvtUpdateUI(STATE_DOWNLOAD)

                    Return
                End If

            End If
            sMsg = cCustomPIMphony.localizer.GetString("1006=Loading update is completed")
            oEventlog.Write(sMsg, EventLogEntryType.Information)

            sUIMsgTitle = cCustomPIMphony.localizer.GetString("1046=Now, you can install the update on your computer.")
            Dim sCancelMsg As String = cCustomPIMphony.localizer.GetString("1048=Warning: this operation may stop your {0} application", cCustomPIMphony.ShortName)
            RaiseEvent EvtDownloadInCompleted(sMsg)

            RaiseEvent EvtUpdateTitle(sUIMsgTitle)
            RaiseEvent EvtUpdateQuestion(sCancelMsg)

            Return
        Catch ex As System.IO.DirectoryNotFoundException
            sMsg = cCustomPIMphony.localizer.GetString("1038=The update directory is not configured. Please, choose a directory to save the updates.")
            oEventlog.Write(sMsg + vbNewLine + vbNewLine + ex.Message, EventLogEntryType.Error)

            cAppErr.showErr(sMsg)
            RaiseEvent EvtUpdateTitle(sMsg)
        Catch ex As System.UnauthorizedAccessException
            sMsg = cCustomPIMphony.localizer.GetString("1036=You have insufficient privileges to access this directory: {0}. Please, choose another directory to save the updates.", strDestinationPath)
            oEventlog.Write(sMsg + vbNewLine + vbNewLine + ex.Message, EventLogEntryType.Error)
            cAppErr.showErr(sMsg)
            RaiseEvent EvtUpdateTitle(sMsg)
        Catch ex As WebException
            sMsg = cAppErr.GetErrMsg(ex)
            oEventlog.Write(sMsg + vbNewLine + vbNewLine + ex.Message, EventLogEntryType.Error)

            cAppErr.showErr(sMsg)
            RaiseEvent EvtUpdateTitle(sMsg)
        Catch ex As cAppUpdaterException
            sMsg = cAppErr.GetErrMsg(ex)
            oEventlog.Write(sMsg + vbNewLine + vbNewLine + ex.Message, EventLogEntryType.Error)

            cAppErr.showErr(sMsg)
            RaiseEvent EvtUpdateTitle(sMsg)
        Catch ex As ThreadAbortException
            sMsg = cAppErr.GetErrMsg(ex)
            oEventlog.Write(sMsg + vbNewLine + vbNewLine + ex.Message, EventLogEntryType.Error)
            If (thDownloadTask.ThreadState And System.Threading.ThreadState.AbortRequested) = 0 Then
                cAppErr.showErr(sMsg)
                RaiseEvent EvtUpdateTitle(sMsg)
            End If
        Catch ex As System.IO.IOException
            sMsg = cAppErr.GetErrMsg(ex)
            oEventlog.Write(sMsg + vbNewLine + vbNewLine + ex.Message, EventLogEntryType.Error)
            If (thDownloadTask.ThreadState And System.Threading.ThreadState.AbortRequested) = 0 Then
                cAppErr.showErr(sMsg)
                RaiseEvent EvtUpdateTitle(sMsg)
            End If
        Catch ex As Exception
            sMsg = cAppErr.GetErrMsg(ex)
            oEventlog.Write(sMsg + vbNewLine + vbNewLine + ex.Message, EventLogEntryType.Error)

            cAppErr.showErr(sMsg)
            RaiseEvent EvtUpdateTitle(sMsg)
        End Try
    End Sub


    ''' <summary>
    ''' A Thread object cannot be started twice, so a new one is built when none exists or the
    ''' previous one has finished. While a download is still running the call does nothing. The
    ''' thread is a background thread so it does not keep the process alive on exit.
    ''' </summary>
    Public Sub StartDownloadTask()
        If (thDownloadTask Is Nothing) Then
            thDownloadTask = New Thread(New ThreadStart(AddressOf DownloadTask))
        ElseIf (thDownloadTask.IsAlive) = False Then '' workaround to solve .Net framework bug ,calling thread.start two times 
            thDownloadTask = New Thread(New ThreadStart(AddressOf DownloadTask))
        End If

        '//Start Thread
        If (thDownloadTask.IsAlive = False) Then
            thDownloadTask.IsBackground = True
            thDownloadTask.Name = "Download Task"
            thDownloadTask.Priority = ThreadPriority.Lowest
            cTrace.TraceInfo("Start Download Task")
            thDownloadTask.Start()
        End If
    End Sub

    ''' <summary>
    ''' Aborts a running download and waits at most TIMEWAITSTOP (6000 ms). The method returns after
    ''' that time even if the thread has not ended, and the last trace line is written either way.
    ''' </summary>
    Public Sub StopDownloadTask()
        If (thDownloadTask IsNot Nothing) AndAlso (thDownloadTask.IsAlive) Then
            cTrace.TraceInfo("Stop Download Task")

            'il faut attendre son arret
            cTrace.TraceInfo("Waiting Thread to abort (" + thDownloadTask.Name + ")")
            thDownloadTask.Abort()
            thDownloadTask.Join(TIMEWAITSTOP)
            cTrace.TraceInfo("Thread is aborted")
        End If
    End Sub

    ''' <summary>
    ''' Starts the installer for the downloaded file from oCheckTaskRes, chosen by extension without
    ''' regard to case; for example "Update.MSI" gives ".msi". Process.Start does not wait for the
    ''' installer, so APP_SUCCESS_OK only means the process was launched. An extension other than
    ''' .msi, .exe or .msp returns APP_ERROR without a message.
    ''' </summary>
    Public Function launchUpdate() As Integer
        Try
            Dim fileExtension As String = Path.GetExtension(oCheckTaskRes.FileName)
            Dim fileFullPath As String = String.Empty
            Dim quotedFile As String = String.Empty
            Dim sMsg As String = String.Empty

            ' Path.GetExtension returns an empty string for a name without a dot, so only that
            ' case shows the unknown-extension message.
            If (fileExtension = String.Empty) Then
                sMsg = cCustomPIMphony.localizer.GetString("1030=Could not launch the Installer, the file {0} has an unknown extension.", oCheckTaskRes.FileName)
                cAppErr.showErr(sMsg)
                Return APP_ERROR
            End If

            If (fileExtension.ToLower() = ".msi") Then
                sMsg = cCustomPIMphony.localizer.GetString("1007=Install the package {0}", oCheckTaskRes.FileName)

                oEventlog.Write(sMsg, EventLogEntryType.Information)

                fileFullPath = GetUpdateFilePath(oCheckTaskRes.FileName)
                ' The path is wrapped in quotes so spaces in the update directory do not split the
                ' msiexec argument.
                quotedFile = """" + fileFullPath + """"
                Process.Start("msiexec", "/i " + quotedFile)
                Return APP_SUCCESS_OK
            End If

            If (fileExtension.ToLower() = ".exe") Then

                sMsg = cCustomPIMphony.localizer.GetString("1007=Install the package {0}", oCheckTaskRes.FileName)
                oEventlog.Write(sMsg, EventLogEntryType.Information)

                ' An executable package is started directly, with no arguments.
                Process.Start(GetUpdateFilePath(oCheckTaskRes.FileName))
                Return APP_SUCCESS_OK
            End If

            If (fileExtension.ToLower() = ".msp") Then

                sMsg = cCustomPIMphony.localizer.GetString("1007=Install the package {0}", oCheckTaskRes.FileName)

                oEventlog.Write(sMsg, EventLogEntryType.Information)

                fileFullPath = GetUpdateFilePath(oCheckTaskRes.FileName)
                quotedFile = """" + fileFullPath + """"
                ' A patch is applied with /p, and the REINSTALL=ALL REINSTALLMODE=omus properties
                ' tell msiexec to reinstall every feature of the installed product.
                Process.Start("msiexec", "/p " + quotedFile + " REINSTALL=ALL REINSTALLMODE=omus")
                Return APP_SUCCESS_OK
            End If

            Return APP_ERROR

        Catch ex As Exception
            cTrace.TraceError(ex, oCheckTaskRes.FileName, "[LAUNCH APP]")
            Return APP_ERROR
        End Try
    End Function
    '*****************************************************************************
    '
    '   Step 1 : contact the Update Server and send a Request for Update
    '
    '*****************************************************************************

    Public Function CheckForUpdates() As Integer
        ' Step 1 of the update sequence. It queries the server through CheckForUpdateInternal,
        ' stores the parsed reply in oCheckTaskRes for the later steps, raises the matching events
        ' and records the outcome in the CSOnlineUpdateUpdated setting: "1" for up to date, "0"
        ' for a new version or any thrown error. Server error replies not in the up-to-date list
        ' are shown, yet the method still returns APP_SUCCESS_OK.
        Dim sMsg1 As String
        Dim sMsg2 As String
        Dim sMsg3 As String
        Dim size As Long = 0

        Dim sRes As String

        Try
            sMsg1 = cCustomPIMphony.localizer.GetString("1000=Start update session")
            oEventlog.Write(sMsg1, EventLogEntryType.Information)
            RaiseEvent EvtAppCheckStart(sMsg1)

            sRes = CheckForUpdateInternal()

            oCheckTaskRes = New cResult(sRes)

            If oCheckTaskRes.Result = cResult.UPDATE_NEW_VERSION Then
                ' A new version is found

                Dim strVersion As String = String.Empty
                Dim strFileName As String = String.Empty
                Dim strFileSize As String = String.Empty
                cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateMoreInfo", oCheckTaskRes.InfoPath)
                ' The reported size feeds both the message and mvarFileSize, which UpdateDirOK
                ' later uses as the minimum free space.
                size = oUpdate.GetDownloadFileInfo(oCheckTaskRes.UpdatePath)
                If size > 0 Then
                    mvarFileSize = size
                    ' Division gives a Double that is rounded when stored back in the Long, so
                    ' 1536 bytes (1.5 KB) displays as 2 KB.
                    size = size / 1024
                    strFileSize = cCustomPIMphony.localizer.GetString("1003=file size: {0} KB", size)
                End If
                strVersion = cCustomPIMphony.localizer.GetString("1001=New version is found: {0}", oCheckTaskRes.AvailableVersion)
                strFileName = cCustomPIMphony.localizer.GetString("1002=file name: {0}", oCheckTaskRes.FileName)
                sMsg1 = strVersion + vbCrLf + strFileName + vbCrLf + strFileSize

                oEventlog.Write(sMsg1, EventLogEntryType.Information)

                sMsg2 = cCustomPIMphony.localizer.GetString("1043=An update of your {0} application has been detected", cCustomPIMphony.ShortName)
                ' Only admin mode words the question as required; every other mode, including
                ' APP_UPDATENOW and APP_FIRSTSTART, gets the recommendation text.
                If (mvariUpdateMode = APP_ADMIN_MODE) Then

                    sMsg3 = cCustomPIMphony.localizer.GetString("1051=The update of your application is required by your administrator.")
                Else

                    sMsg3 = cCustomPIMphony.localizer.GetString("1044=The update is recommended")
                End If

                RaiseEvent EvtAppNewerVersion(strVersion, strFileName, strFileSize)
                RaiseEvent EvtUpdateTitle(sMsg2)
                RaiseEvent EvtUpdateQuestion(sMsg3)

                cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSOnlineUpdateUpdated", "0")
                Return APP_NEW_VERSION
            ElseIf oCheckTaskRes.Result = cResult.UPDATE_ISUPTODATE Then
                cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateMoreInfo", oCheckTaskRes.InfoPath)

                sMsg1 = cCustomPIMphony.localizer.GetString("1004=Your application is up-to-date")
                oEventlog.Write(sMsg1, EventLogEntryType.Information)
                RaiseEvent EvtAppIsUpToDateVersion(sMsg1)
                RaiseEvent EvtUpdateTitle(sMsg1)
                cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSOnlineUpdateUpdated", "1")
            ElseIf oCheckTaskRes.Result = cResult.UPDATE_ERROR Then
                ' These three server error codes are reported to the user as "up to date" rather
                ' than as an error.
                If (oCheckTaskRes.iError = cResult.CU_BRANCH_DEFINITION_AMBIGUITY) Or
                    (oCheckTaskRes.iError = cResult.CU_CURRENT_MORE_RECENT) Or
                    (oCheckTaskRes.iError = cResult.CU_NO_DEFINED_BRANCH) Then

                    sMsg1 = cCustomPIMphony.localizer.GetString("1004=Your application is up-to-date")
                    oEventlog.Write(sMsg1, EventLogEntryType.Information)
                    RaiseEvent EvtAppIsUpToDateVersion(sMsg1)
                    RaiseEvent EvtUpdateTitle(sMsg1)
                    cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSOnlineUpdateUpdated", "1")
                Else
                    cTrace.TraceError(cAppUpdaterException.APP_GENERAL_STRING & "oCheckTaskRes.iError: " & oCheckTaskRes.iError)
                    sMsg1 = cCustomPIMphony.localizer.GetString("1029=The Server is not able to return a valid result. Error response from the Server: {0}", oCheckTaskRes.iError)
                    oEventlog.Write(sMsg1, EventLogEntryType.Error)

                    cAppErr.showErr(sMsg1)
                End If
            End If

            Return APP_SUCCESS_OK

        Catch ex As WebException
            cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSOnlineUpdateUpdated", "0")
            sMsg1 = cAppErr.GetErrMsg(ex)

            oEventlog.Write(sMsg1, EventLogEntryType.Error)
            cAppErr.showErr(sMsg1)

            Return APP_ERROR
        Catch ex As cAppUpdaterException
            cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSOnlineUpdateUpdated", "0")

            ' APP_EXIT comes from CheckForUpdateInternal when the user cancels the proxy password
            ' dialog. It is returned without logging or a message.
            If ex.errCode = cAppUpdaterException.APP_EXIT Then
                Return APP_EXIT
            Else
                sMsg1 = cAppErr.GetErrMsg(ex)

                oEventlog.Write(sMsg1, EventLogEntryType.Error)
                ' In first-start mode a missing update URL is only traced, so a fresh install
                ' without a configured server shows no error.
                If ((ex.errCode = cAppUpdaterException.NET_NO_CONFIGURED_URL) = True) And (mvariUpdateMode = APP_FIRSTSTART) Then
                    'Do not display error
                    'We just want to log the error
                    cTrace.TraceVerbose("Updater, first start - URL is misssing")
                Else
                    cAppErr.showErr(sMsg1)
                End If
                Return APP_ERROR
            End If

        Catch ex As Exception
            cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSOnlineUpdateUpdated", "0")
            sMsg1 = cAppErr.GetErrMsg(ex)

            oEventlog.Write(sMsg1, EventLogEntryType.Error)
            cAppErr.showErr(sMsg1)

            Return APP_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Lets other code write to the shared log without holding an updater; it does nothing until
    ''' createEventLog has succeeded.
    ''' </summary>
    Public Shared Sub LogEvent(ByVal msg As String, ByVal type As EventLogEntryType)
        If (oEventlog IsNot Nothing) Then
            oEventlog.Write(msg, type)
        End If
    End Sub

    Public Shared Sub LogClose()
        If (oEventlog IsNot Nothing) Then
            oEventlog.close()
        End If
    End Sub


    ''' <summary>
    ''' Copies URL, proxy and timeout into the shared cNet settings, then repeats the server call
    ''' until it succeeds or throws. Only HTTP 407 proxy-authentication replies cause another
    ''' attempt. On the first attempt, saved credentials are used if the user name, password and
    ''' remind flag "1" are all present; otherwise, and on every later attempt, the password dialog
    ''' asks. The dialog is disposed however the method ends.
    ''' </summary>
    Private Function CheckForUpdateInternal() As String
        Dim oFrmPwd As New frmpwd
        Try

            Dim res As DialogResult
            Dim response As System.Net.HttpWebResponse
            Dim opResponse As String
            Dim sUserLogin As String
            Dim sPassword As String
            Dim sProxyRemind As String
            Dim retry As Integer = 0
            Dim oWebEx As WebException

            cNet.myURL = cConfig.URL
            cNet.myProxy = cConfig.Proxy
            ' A timeout of zero or less leaves the existing cNet timeout in place.
            If cConfig.WebServiceTimeOut > 0 Then
                cNet.myReqTimeOut = cConfig.WebServiceTimeOut
            End If

            Do
                Try
                    retry += 1
                    opResponse = oUpdate.CheckForUpdate()
                    cTrace.TraceInfo("S -> C : Check Update")
                    cTrace.TraceVerbose(opResponse)
                    ' Credentials are saved only when the dialog's remind box is checked, with the
                    ' password stored through the protected setter.
                    If oFrmPwd.ckrmind.Checked = True Then
                        cTrace.TraceVerbose("Check Update : save proxy settings")
                        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyRemind", "1")
                        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyUser", oFrmPwd.txtlogin.Text)
                        cUtile.SetProtectedValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyMPD", oFrmPwd.txtpwd.Text)
                    End If

                    Exit Do
                Catch ex2 As WebException
                    cTrace.TraceVerbose("CheckForUpdateInternal() exception: " & ex2.ToString)
                    ' A protocol error carries the HTTP response itself. Other statuses are
                    ' unwrapped from the inner exception. A non-WebException inner exception
                    ' becomes a new WebException with no response, which the check below turns
                    ' into a rethrow of the original.
                    If (ex2.Status = WebExceptionStatus.ProtocolError) Then
                        oWebEx = ex2
                    Else
                        If Not ex2.InnerException Is Nothing Then
                            If Not (ex2.InnerException.GetType().ToString() = "System.Net.WebException") Then
                                oWebEx = New WebException(ex2.InnerException.Message)
                            Else
                                oWebEx = CType(ex2.InnerException, WebException)
                            End If
                        Else
                            Throw
                        End If
                    End If
                    ' Without an HTTP response there is no status code to inspect, so the original
                    ' exception propagates to CheckForUpdates.
                    If oWebEx.Response Is Nothing Then Throw
                    response = CType(oWebEx.Response, System.Net.HttpWebResponse)

                    If response.StatusCode = HttpStatusCode.ProxyAuthenticationRequired Then
                        response.Close()
                        cTrace.TraceVerbose("S -> C : Check Update - proxy authentification")
                        sUserLogin = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyUser")
                        sPassword = cUtile.GetProtectedValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyMPD")
                        sProxyRemind = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyRemind")
                        ' The retry >= 2 test makes sure that, if saved credentials are rejected
                        ' once, the user is asked instead of the same credentials being sent
                        ' again.
                        If sUserLogin = "" Or sPassword = "" Or Not sProxyRemind = "1" Or retry >= 2 Then
                            res = oFrmPwd.ShowDialog(oUpdateManager)
                            If res = DialogResult.OK Then
                                cNet.myCredential = cConfig.GetCredential(oFrmPwd.txtlogin.Text, oFrmPwd.txtpwd.Text)
                                ' The stored user and password are cleared after manual entry. If
                                ' the remind box is checked, they are written back on the next
                                ' successful call.
                                cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyUser", "")
                                cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyMPD", "")
                            ElseIf res = DialogResult.Cancel Then
                                ' Any dialog result other than OK or Cancel falls through without
                                ' new credentials, and the loop tries again.
                                Throw New cAppUpdaterException(cAppUpdaterException.APP_EXIT)
                            End If
                        Else
                            cTrace.TraceVerbose("S -> C : Check Update - use saved authentication settings " & sUserLogin)
                            cNet.myCredential = cConfig.GetCredential(sUserLogin, sPassword)
                        End If
                    Else
                        Throw
                    End If
                End Try
            Loop

            Return opResponse
        Catch ex As Exception
            Throw
        Finally
            oFrmPwd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Joins the file name to the update directory, using the current directory when the setting is
    ''' empty. It throws IOException if the result resolves outside that directory. A separator is
    ''' appended to the base first, so "C:\Upd" does not accept "C:\Updates\x.msi" merely because
    ''' the text starts the same way. The returned path is the joined one, not the resolved full
    ''' path.
    ''' </summary>
    Private Function GetUpdateFilePath(ByVal fileName As String) As String
        Dim baseDir As String = cConfig.UpdatesDirectory
        Dim combined As String = Path.Combine(baseDir, fileName)
        Dim fullBase As String = Path.GetFullPath(If(String.IsNullOrEmpty(baseDir), ".", baseDir))
        If Not fullBase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            fullBase = fullBase & Path.DirectorySeparatorChar
        End If
        Dim fullPath As String = Path.GetFullPath(combined)
        If Not fullPath.StartsWith(fullBase, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("The file name " & fileName & " does not designate a file inside the update directory.")
        End If
        Return combined
    End Function

    ''' <summary>
    ''' Hashes the whole file with MD5 and compares its Base64 text to the server value using
    ''' case-sensitive string equality. Open or read errors propagate to the caller, and the Finally
    ''' block closes the stream either way.
    ''' </summary>
    Private Function IsCheckSumOK(ByVal filename As String, ByVal checksum As String) As Boolean
        Dim hash() As Byte
        Dim md5 As New MD5CryptoServiceProvider
        Dim stream As Stream = Nothing

        Try
            stream = New FileStream(filename, FileMode.Open)
            hash = md5.ComputeHash(stream)

            Dim current As String = Convert.ToBase64String(hash)

            If checksum = current Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        Finally

            If (stream Is Nothing) Then
            Else
                stream.Close()
            End If
        End Try

    End Function

    Private Sub oUpdate_EvtDownloadInProgress(ByVal percent As Integer) Handles oUpdate.EvtDownloadInProgress
        RaiseEvent EvtDownloadInProgress(percent)
    End Sub

    ''' <summary>
    ''' Queries WMI's Win32_LogicalDisk for the drive holding the path; for example "D:\Updates"
    ''' gives the root "D:\", trimmed to the device id "D:". The method returns True when free bytes
    ''' are at least minSpace. Any exception, such as a root that is not a local drive id, also
    ''' returns True.
    ''' </summary>
    Private Function IsFreeSpace(ByVal diskname As String, ByVal minSpace As Long) As Boolean
        '*** Store the class member name of interest in strProperty:
        Dim strProperty As String = "win32_logicaldisk.deviceid="
        Try

            '*** Append the class name and the drive letter
            '*** to create a complete instance path. NOTE: The device ID
            '*** will look something like "C:".
            Dim driveLetter As String = System.IO.Path.GetPathRoot(diskname)
            Dim IP As String = driveLetter.TrimEnd(System.IO.Path.DirectorySeparatorChar)

            '*** Quotes are needed around the string device ID,
            '*** so append a double quote to the beginning and end of the ID.
            Dim strIP As String = """" & IP & """"
            strProperty = strProperty & strIP

            '*** create the management object based on the drive letter
            '*** that was previously extracted and saved in strProperty
            Dim objDrive As New ManagementObject(strProperty)


            '*** Retrieve the number of free bytes field from the management
            '*** object's properties and convert it from an unsigned 64-bit
            '*** value to a signed 64-bit integer.
            Dim sizeObject As ULong = CType(objDrive("FreeSpace"), UInt64)
            ' Convert.ToInt64 throws on values above Long.MaxValue, and that case falls into the
            ' catch, which returns True.
            Dim freeSpace As Long = Convert.ToInt64(sizeObject)


            If freeSpace >= minSpace Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            Return True
        End Try


    End Function

End Class
