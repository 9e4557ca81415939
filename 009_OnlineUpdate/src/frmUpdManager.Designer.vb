<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdManager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents cmdMulti As System.Windows.Forms.Button
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents lbTitleCaption As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lbUpdatesDir As System.Windows.Forms.Label
    Friend WithEvents cmdUpdateFolder As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.pbar = New System.Windows.Forms.ProgressBar
        Me.cmdMulti = New System.Windows.Forms.Button
        Me.lbTitleCaption = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.cmdUpdateFolder = New System.Windows.Forms.Button
        Me.lbUpdatesDir = New System.Windows.Forms.Label
        Me.trmCheckUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.lbTitleStatus = New System.Windows.Forms.Label
        Me.lbQuestion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(264, 313)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(112, 25)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "1010=Cancel"
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStatus.Location = New System.Drawing.Point(8, 87)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(368, 120)
        Me.txtStatus.TabIndex = 1
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(8, 63)
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(368, 16)
        Me.pbar.TabIndex = 4
        '
        'cmdMulti
        '
        Me.cmdMulti.Location = New System.Drawing.Point(131, 313)
        Me.cmdMulti.Name = "cmdMulti"
        Me.cmdMulti.Size = New System.Drawing.Size(112, 25)
        Me.cmdMulti.TabIndex = 3
        '
        'lbTitleCaption
        '
        Me.lbTitleCaption.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbTitleCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitleCaption.Location = New System.Drawing.Point(0, 0)
        Me.lbTitleCaption.Name = "lbTitleCaption"
        Me.lbTitleCaption.Size = New System.Drawing.Size(392, 53)
        Me.lbTitleCaption.TabIndex = 8
        Me.lbTitleCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdUpdateFolder
        '
        Me.cmdUpdateFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdUpdateFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpdateFolder.Location = New System.Drawing.Point(8, 229)
        Me.cmdUpdateFolder.Name = "cmdUpdateFolder"
        Me.cmdUpdateFolder.Size = New System.Drawing.Size(368, 32)
        Me.cmdUpdateFolder.TabIndex = 2
        Me.cmdUpdateFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbUpdatesDir
        '
        Me.lbUpdatesDir.Location = New System.Drawing.Point(8, 210)
        Me.lbUpdatesDir.Name = "lbUpdatesDir"
        Me.lbUpdatesDir.Size = New System.Drawing.Size(192, 16)
        Me.lbUpdatesDir.TabIndex = 7
        Me.lbUpdatesDir.Text = "1022=Save the updates in:"
        Me.lbUpdatesDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'trmCheckUpdate
        '
        Me.trmCheckUpdate.Interval = 1000
        '
        'lbTitleStatus
        '
        Me.lbTitleStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbTitleStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitleStatus.Location = New System.Drawing.Point(8, 6)
        Me.lbTitleStatus.Name = "lbTitleStatus"
        Me.lbTitleStatus.Size = New System.Drawing.Size(368, 39)
        Me.lbTitleStatus.TabIndex = 9
        '
        'lbQuestion
        '
        Me.lbQuestion.Location = New System.Drawing.Point(8, 273)
        Me.lbQuestion.Name = "lbQuestion"
        Me.lbQuestion.Size = New System.Drawing.Size(368, 26)
        Me.lbQuestion.TabIndex = 10
        '
        'frmUpdManager
        '
        Me.AcceptButton = Me.cmdMulti
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(384, 344)
        Me.Controls.Add(Me.lbQuestion)
        Me.Controls.Add(Me.lbTitleStatus)
        Me.Controls.Add(Me.cmdUpdateFolder)
        Me.Controls.Add(Me.lbUpdatesDir)
        Me.Controls.Add(Me.cmdMulti)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.lbTitleCaption)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmUpdManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trmCheckUpdate As System.Windows.Forms.Timer
    Friend WithEvents lbTitleStatus As System.Windows.Forms.Label
    Friend WithEvents lbQuestion As System.Windows.Forms.Label

End Class
