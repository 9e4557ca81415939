Partial Class frmRegisterUsr
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboCompanySize As System.Windows.Forms.ComboBox
    Friend WithEvents cboActSector As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents cboSalutation As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSubmit As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyFax As System.Windows.Forms.TextBox
    Friend WithEvents txtZipcode As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtUsrFax As System.Windows.Forms.TextBox
    Friend WithEvents txtUsrPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtUsrEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtjobTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents chkEmailSubscrip As System.Windows.Forms.CheckBox
    Friend WithEvents txtAddr As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lbInform As System.Windows.Forms.Label
    Friend WithEvents lbPrivPolicy As System.Windows.Forms.LinkLabel
    Friend WithEvents lbMandatoryInfo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboCompanySize = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboActSector = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCompanyFax = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtZipcode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCompanyPhone = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAddr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtUsrFax = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtUsrPhone = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtUsrEmail = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtjobTitle = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboSalutation = New System.Windows.Forms.ComboBox()
        Me.chkEmailSubscrip = New System.Windows.Forms.CheckBox()
        Me.cmdSubmit = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lbInform = New System.Windows.Forms.Label()
        Me.lbPrivPolicy = New System.Windows.Forms.LinkLabel()
        Me.lbMandatoryInfo = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cboCompanySize)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboActSector)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboCountry)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtCompanyFax)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.txtZipcode)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtCompanyPhone)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAddr)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(498, 186)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "100=Company Information"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 135)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(128, 16)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "108=Size:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCompanySize
        '
        Me.cboCompanySize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompanySize.Location = New System.Drawing.Point(152, 133)
        Me.cboCompanySize.Name = "cboCompanySize"
        Me.cboCompanySize.Size = New System.Drawing.Size(216, 21)
        Me.cboCompanySize.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 111)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(128, 16)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "107=Activity Sector: "
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboActSector
        '
        Me.cboActSector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboActSector.Location = New System.Drawing.Point(152, 109)
        Me.cboActSector.Name = "cboActSector"
        Me.cboActSector.Size = New System.Drawing.Size(216, 21)
        Me.cboActSector.TabIndex = 28
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(264, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "106=Country*: "
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Items.AddRange(New Object() {""})
        Me.cboCountry.Location = New System.Drawing.Point(368, 85)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(120, 21)
        Me.cboCountry.Sorted = True
        Me.cboCountry.TabIndex = 26
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "105=County/State:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 24)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "103=Zip/Postal code*: "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(264, 159)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 16)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "110=Fax:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCompanyFax
        '
        Me.txtCompanyFax.Location = New System.Drawing.Point(368, 157)
        Me.txtCompanyFax.MaxLength = 255
        Me.txtCompanyFax.Name = "txtCompanyFax"
        Me.txtCompanyFax.Size = New System.Drawing.Size(120, 20)
        Me.txtCompanyFax.TabIndex = 22
        Me.txtCompanyFax.Text = ""
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(152, 85)
        Me.txtState.MaxLength = 255
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(104, 20)
        Me.txtState.TabIndex = 20
        Me.txtState.Text = ""
        '
        'txtZipcode
        '
        Me.txtZipcode.Location = New System.Drawing.Point(152, 62)
        Me.txtZipcode.MaxLength = 255
        Me.txtZipcode.Name = "txtZipcode"
        Me.txtZipcode.Size = New System.Drawing.Size(104, 20)
        Me.txtZipcode.TabIndex = 18
        Me.txtZipcode.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 159)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "109=Phone*: "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCompanyPhone
        '
        Me.txtCompanyPhone.Location = New System.Drawing.Point(152, 157)
        Me.txtCompanyPhone.MaxLength = 255
        Me.txtCompanyPhone.Name = "txtCompanyPhone"
        Me.txtCompanyPhone.Size = New System.Drawing.Size(104, 20)
        Me.txtCompanyPhone.TabIndex = 10
        Me.txtCompanyPhone.Text = ""
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(368, 62)
        Me.txtCity.MaxLength = 255
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(120, 20)
        Me.txtCity.TabIndex = 8
        Me.txtCity.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(264, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "104=City*: "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "102=Address*: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAddr
        '
        Me.txtAddr.Location = New System.Drawing.Point(152, 39)
        Me.txtAddr.MaxLength = 255
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.Size = New System.Drawing.Size(336, 20)
        Me.txtAddr.TabIndex = 2
        Me.txtAddr.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "101=Name*:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(152, 16)
        Me.txtName.MaxLength = 255
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(336, 20)
        Me.txtName.TabIndex = 0
        Me.txtName.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtUsrFax)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtUsrPhone)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtUsrEmail)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtjobTitle)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtLastName)
        Me.GroupBox2.Controls.Add(Me.txtFirstName)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cboSalutation)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 198)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(498, 142)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "111=User Information"
        '
        'txtUsrFax
        '
        Me.txtUsrFax.Location = New System.Drawing.Point(368, 112)
        Me.txtUsrFax.MaxLength = 255
        Me.txtUsrFax.Name = "txtUsrFax"
        Me.txtUsrFax.Size = New System.Drawing.Size(120, 20)
        Me.txtUsrFax.TabIndex = 33
        Me.txtUsrFax.Text = ""
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(264, 114)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 16)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "110=Fax:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUsrPhone
        '
        Me.txtUsrPhone.Location = New System.Drawing.Point(152, 112)
        Me.txtUsrPhone.MaxLength = 255
        Me.txtUsrPhone.Name = "txtUsrPhone"
        Me.txtUsrPhone.Size = New System.Drawing.Size(104, 20)
        Me.txtUsrPhone.TabIndex = 31
        Me.txtUsrPhone.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 114)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 16)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "109=Phone:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUsrEmail
        '
        Me.txtUsrEmail.Location = New System.Drawing.Point(152, 88)
        Me.txtUsrEmail.MaxLength = 255
        Me.txtUsrEmail.Name = "txtUsrEmail"
        Me.txtUsrEmail.Size = New System.Drawing.Size(336, 20)
        Me.txtUsrEmail.TabIndex = 29
        Me.txtUsrEmail.Text = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 86)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 24)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "116=eMail:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtjobTitle
        '
        Me.txtjobTitle.Location = New System.Drawing.Point(152, 64)
        Me.txtjobTitle.MaxLength = 255
        Me.txtjobTitle.Name = "txtjobTitle"
        Me.txtjobTitle.Size = New System.Drawing.Size(336, 20)
        Me.txtjobTitle.TabIndex = 27
        Me.txtjobTitle.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 66)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(128, 16)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "115=Job Title:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(152, 40)
        Me.txtLastName.MaxLength = 255
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(336, 20)
        Me.txtLastName.TabIndex = 25
        Me.txtLastName.Text = ""
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(152, 16)
        Me.txtFirstName.MaxLength = 255
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(336, 20)
        Me.txtFirstName.TabIndex = 23
        Me.txtFirstName.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "113=First Name:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSalutation
        '
        Me.cboSalutation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalutation.Location = New System.Drawing.Point(16, 16)
        Me.cboSalutation.Name = "cboSalutation"
        Me.cboSalutation.Size = New System.Drawing.Size(104, 21)
        Me.cboSalutation.TabIndex = 3
        '
        'chkEmailSubscrip
        '
        Me.chkEmailSubscrip.Location = New System.Drawing.Point(12, 416)
        Me.chkEmailSubscrip.Name = "chkEmailSubscrip"
        Me.chkEmailSubscrip.Size = New System.Drawing.Size(496, 26)
        Me.chkEmailSubscrip.TabIndex = 8
        Me.chkEmailSubscrip.Text = "119=Yes, please use e-mail to send me information about the offerings."
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Location = New System.Drawing.Point(416, 496)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(88, 25)
        Me.cmdSubmit.TabIndex = 10
        Me.cmdSubmit.Text = "122=Submit"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(320, 496)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "1010=Cancel"
        '
        'lbInform
        '
        Me.lbInform.Location = New System.Drawing.Point(12, 352)
        Me.lbInform.Name = "lbInform"
        Me.lbInform.Size = New System.Drawing.Size(500, 50)
        Me.lbInform.TabIndex = 12
        '
        'lbPrivPolicy
        '
        Me.lbPrivPolicy.Location = New System.Drawing.Point(12, 456)
        Me.lbPrivPolicy.Name = "lbPrivPolicy"
        Me.lbPrivPolicy.Size = New System.Drawing.Size(496, 32)
        Me.lbPrivPolicy.TabIndex = 13
        '
        'lbMandatoryInfo
        '
        Me.lbMandatoryInfo.Location = New System.Drawing.Point(12, 496)
        Me.lbMandatoryInfo.Name = "lbMandatoryInfo"
        Me.lbMandatoryInfo.Size = New System.Drawing.Size(284, 16)
        Me.lbMandatoryInfo.TabIndex = 14
        Me.lbMandatoryInfo.Text = "124=* These fields are mandatory"
        '
        'frmRegisterUsr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScrollMargin = New System.Drawing.Size(0, 5)
        Me.ClientSize = New System.Drawing.Size(522, 527)
        Me.Controls.Add(Me.lbMandatoryInfo)
        Me.Controls.Add(Me.lbPrivPolicy)
        Me.Controls.Add(Me.lbInform)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSubmit)
        Me.Controls.Add(Me.chkEmailSubscrip)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmRegisterUsr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registration"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
