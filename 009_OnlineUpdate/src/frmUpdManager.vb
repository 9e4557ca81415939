''' <summary>
''' Drives the online update dialog for the cAppUpdater passed to the constructor. Handlers for the
''' updater's events append status lines, move the progress bar and turn one multi-purpose button
''' into Download or Install. The button's Tag holds a cmdcapabilitie value. Both its own click
''' handler and the Cancel handler read that Tag, so the events must set it before the user can act.
''' In update-now mode the constructor starts a timer, and its first tick runs the check. The folder
''' the user picks is written back to cConfig.UpdatesDirectory.
''' </summary>
Public Class frmUpdManager
    Inherits System.Windows.Forms.Form

    Private Const LABEL_RESPONSE_ERROR As String = "Error:"

    ''' <summary>
    ''' WithEvents binds the Handles clauses below to whichever updater is assigned in the
    ''' constructor.
    ''' </summary>
    Private WithEvents oUpdate As cAppUpdater

    Public bRemind As Boolean = False
    'true if app exit required after closing 
    Public bExitApp As Boolean = False

    ''' <summary>
    ''' Set by each progress event and cleared when the download completes; Cancel uses it to decide
    ''' whether to ask before stopping the download.
    ''' </summary>
    Private bDownloadInprogress As Boolean = False

#Region " Windows Form Designer generated code "

    Public Sub New(ByRef newUpdater As cAppUpdater)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        oUpdate = newUpdater
        Me.Icon = cCustomPIMphony.AppIcon
        Me.Text = cCustomPIMphony.AppTitle
        cmdMulti.Visible = False
        ' Tag starts as cancel, so Cancel just closes the form until an updater event sets
        ' download or install.
        cmdMulti.Tag = cmdcapabilitie.cancel

        cCustomPIMphony.localizer.LocalizeForm(Me)

        ' An empty folder setting, or one still equal to the old default path, ends up as the new
        ' default before it is shown on the folder button.
        If cConfig.UpdatesDirectory.Length <= 0 Then
            cConfig.UpdatesDirectory = cCustomPIMphony.AppDefaultUpdatePath
            cConfig.UpdatesDirectory = cCustomPIMphony.AppNewDefaultUpdatePath
        Else
            If cConfig.UpdatesDirectory = cCustomPIMphony.AppDefaultUpdatePath Then
                cConfig.UpdatesDirectory = cCustomPIMphony.AppNewDefaultUpdatePath
            End If
        End If


        cmdUpdateFolder.Text = cConfig.UpdatesDirectory

        ' Only in update-now mode: Me.Update paints the form first, and the timer tick then runs
        ' the check outside the constructor.
        If oUpdate.UpdateMode = cAppUpdater.APP_UPDATENOW Then
            Me.Update()
            trmCheckUpdate.Start()
        End If

        Me.WindowState = FormWindowState.Normal

    End Sub

#End Region

    Public Enum cmdcapabilitie
        download = 0
        install = 1
        cancel = 2
        ok = 3
    End Enum


    Public Sub setOperation(ByVal sMess As String)
        setStatusOperation(sMess)
    End Sub

    Public Sub setCurrentOperation(ByVal sMess As String)
        lbTitleStatus.Text = sMess
        Me.Update()
    End Sub

    ''' <summary>
    ''' Appends with a CRLF separator, but the first message goes in without a leading blank line;
    ''' "A" then "B" gives "A" and "B" on two lines.
    ''' </summary>
    Public Sub setStatusOperation(ByVal sMess As String)
        If txtStatus.Text = vbNullString Then
            txtStatus.Text = sMess
        Else
            txtStatus.Text = txtStatus.Text & vbCrLf & sMess
        End If
        Me.Update()
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim smsg1 As String = String.Empty
        Dim smsg2 As String = String.Empty

        smsg2 = cCustomPIMphony.localizer.GetString("1049=You will be able to update your {0} application later by using the configuration menu: Online Update/Update Now.", cCustomPIMphony.ShortName)

        ' In the download stage with a transfer running, answering No leaves the form open and the
        ' download going. Otherwise the user is told how to update later and the form closes.
        If cmdMulti.Tag = cmdcapabilitie.download Then
            If bDownloadInprogress Then
                smsg1 = cCustomPIMphony.localizer.GetString("1047=Are you sure you want to cancel the download?")
                If MessageBox.Show(smsg1, cCustomPIMphony.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    oUpdate.StopDownloadTask()
                    MessageBox.Show(smsg2, cCustomPIMphony.AppTitle, MessageBoxButtons.OK)
                    Me.Close()
                End If
            Else
                MessageBox.Show(smsg2, cCustomPIMphony.AppTitle, MessageBoxButtons.OK)
                Me.Close()
            End If

        ElseIf cmdMulti.Tag = cmdcapabilitie.install Then
            MessageBox.Show(smsg2, cCustomPIMphony.AppTitle, MessageBoxButtons.OK)
            Me.Close()
        Else
            Me.Close()
        End If

    End Sub

    Private Sub StartDownloadTask()

        cmdUpdateFolder.Text = cConfig.UpdatesDirectory

        ' A result of 0 means the folder is usable. On any other result the user only picks a new
        ' folder and the download does not start, so Download must be clicked again.
        Dim result As Integer = oUpdate.UpdateDirOK()
        If result = 0 Then
            oUpdate.StartDownloadTask()
        Else
            'update path in config not valid
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                cConfig.UpdatesDirectory = FolderBrowserDialog1.SelectedPath
                cmdUpdateFolder.Text = FolderBrowserDialog1.SelectedPath
            End If
        End If

    End Sub
    Private Sub cmdMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMulti.Click

        If cmdMulti.Tag = cmdcapabilitie.download Then
            Call StartDownloadTask()
        ElseIf cmdMulti.Tag = cmdcapabilitie.install Then
            ' The form stays open unless launchUpdate reports APP_SUCCESS_OK, so the user can
            ' retry or cancel.
            If oUpdate.launchUpdate() = cAppUpdater.APP_SUCCESS_OK Then
                Me.Close()
            End If
        End If

    End Sub


    Private Sub oUpdate_EvtAppError(ByVal sError As String) Handles oUpdate.EvtAppError

        setStatusOperation(LABEL_RESPONSE_ERROR & " " & sError)

    End Sub

    Private Sub oUpdate_EvtDownloadInCompleted(ByVal sMsg As String) Handles oUpdate.EvtDownloadInCompleted
        'simply update text 
        pbar.Value = pbar.Maximum
        setOperation(sMsg)
        bDownloadInprogress = False
        ' Moving Tag to install makes the next click on either button act on the install stage.
        cmdMulti.Tag = cmdcapabilitie.install
        cmdMulti.Text = cCustomPIMphony.localizer.GetString("1009=Install")
        cmdMulti.Visible = True
    End Sub

    Private Sub oUpdate_EvtDownloadInProgress(ByVal percent As Integer) Handles oUpdate.EvtDownloadInProgress
        ' Hiding the multi button while progress arrives prevents a second download from starting,
        ' and disabling the folder button stops the target from changing mid-transfer.
        bDownloadInprogress = True
        ' The bar shows the reported percent value, kept within the bar's range.
        pbar.Value = Math.Min(Math.Max(percent, pbar.Minimum), pbar.Maximum)
        cmdMulti.Visible = False
        lbQuestion.Text = ""
        If cmdUpdateFolder.Enabled = True Then
            cmdUpdateFolder.Enabled = False
        End If
        Me.Update()
    End Sub

    Public Sub oUpdate_EvtAppCheckStart(ByVal sMsg As String) Handles oUpdate.EvtAppCheckStart
        setStatusOperation(sMsg)
        setStatusOperation(cCustomPIMphony.localizer.GetString("1011=Searching available update"))
    End Sub

    Public Sub oUpdate_EvtAppNewerVersion(ByVal sVersion As String, ByVal filename As String, ByVal filesize As String) Handles oUpdate.EvtAppNewerVersion
        ' A newer version was found: its version, file name and size are shown, and the button
        ' becomes Download.
        setOperation(sVersion)
        setStatusOperation(filename)
        setStatusOperation(filesize)
        cmdMulti.Tag = cmdcapabilitie.download
        cmdMulti.Text = cCustomPIMphony.localizer.GetString("1008=Download")
        cmdMulti.Visible = True
        cmdMulti.Refresh()
    End Sub

    Private Sub cmdUpdateFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateFolder.Click

        ' The current folder is preselected only if it exists; an invalid path throws and is
        ' ignored, so the dialog still opens.
        If cConfig.UpdatesDirectory <> String.Empty Then
            Try
                Dim DirInfo As New IO.DirectoryInfo(cConfig.UpdatesDirectory)
                If DirInfo.Exists Then
                    FolderBrowserDialog1.SelectedPath = DirInfo.FullName
                End If
            Catch ex As Exception
            End Try
        End If

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cConfig.UpdatesDirectory = FolderBrowserDialog1.SelectedPath
            cmdUpdateFolder.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub trmCheckUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trmCheckUpdate.Tick
        ' Stopping first makes the check run once, because CheckForUpdates may take longer than
        ' the timer interval.
        trmCheckUpdate.Stop()
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        ' An APP_EXIT result closes the form; otherwise the wait cursor is reset after the check
        ' returns.
        If oUpdate.CheckForUpdates() = cAppUpdater.APP_EXIT Then
            Me.Close()
        End If
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub oUpdate_EvtAppIsUpToDateVersion(ByVal sMsg As String) Handles oUpdate.EvtAppIsUpToDateVersion
        setOperation(sMsg)
    End Sub

    Public Delegate Sub SetTextCallback(ByVal [text] As String)

    ''' <summary>
    ''' Title updates can arrive from a thread other than the form's, unlike the other handlers,
    ''' which set controls directly.
    ''' </summary>
    Private Sub SetTitleText(ByVal [text] As String)
        ' InvokeRequired compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.lbTitleStatus.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetTitleText)
            ' Invoke runs this same method again on the UI thread, where InvokeRequired is false,
            ' so the else branch sets the label.
            Me.Invoke(d, New Object() {[text]})
        Else
            Me.lbTitleStatus.Text = [text]
            Me.Update()
        End If
    End Sub

    Private Sub oUpdate_EvtUpdateTitle(ByVal sMsg As String) Handles oUpdate.EvtUpdateTitle
        Call SetTitleText(sMsg)
    End Sub

    Private Sub oUpdate_EvtUpdateQuestion(ByVal sMsg As String) Handles oUpdate.EvtUpdateQuestion
        lbQuestion.Text = sMsg
        Me.Update()
    End Sub

    Private Sub oUpdate_EvtDownloadStart() Handles oUpdate.EvtDownloadStart
    End Sub

    ''' <summary>
    ''' Only STATE_DOWNLOAD changes the UI, by showing the button and resetting the bar to its
    ''' minimum; every other state is ignored.
    ''' </summary>
    Private Sub oUpdate_EvtUpdateUI(ByVal state As Integer) Handles oUpdate.EvtUpdateUI
        Select Case state
            Case cAppUpdater.STATE_DOWNLOAD
                cmdMulti.Visible = True
                pbar.Value = pbar.Minimum
                Me.Update()
            Case Else
        End Select
    End Sub
End Class
