Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.grpUserInfo = New System.Windows.Forms.GroupBox()
        Me.chkUnlock = New System.Windows.Forms.CheckBox()
        Me.cboAccountType = New System.Windows.Forms.ComboBox()
        Me.btnTemp = New System.Windows.Forms.Button()
        Me.btnExpire = New System.Windows.Forms.Button()
        Me.txtHomeDirectory = New System.Windows.Forms.TextBox()
        Me.picThumbnailPhoto = New System.Windows.Forms.PictureBox()
        Me.mnuThumbnailPhoto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtxtPhoneExt = New System.Windows.Forms.MaskedTextBox()
        Me.btnCon = New System.Windows.Forms.Button()
        Me.mtxtPhone = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblJobTitle = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblEmployeeID = New System.Windows.Forms.Label()
        Me.lblHomeFolder = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblOffice = New System.Windows.Forms.Label()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.lblPhoneExt = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.lblPhoto = New System.Windows.Forms.Label()
        Me.cboDomain = New System.Windows.Forms.ComboBox()
        Me.lblInitials = New System.Windows.Forms.Label()
        Me.cboHomeDrive = New System.Windows.Forms.ComboBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtInitials = New System.Windows.Forms.TextBox()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.txtJobTitle = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtEmployeeID = New System.Windows.Forms.TextBox()
        Me.cboOffice = New System.Windows.Forms.ComboBox()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.chkChangePassword = New System.Windows.Forms.CheckBox()
        Me.chkAccountDisabled = New System.Windows.Forms.CheckBox()
        Me.lblCreateIn = New System.Windows.Forms.Label()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.grpTools = New System.Windows.Forms.GroupBox()
        Me.btnOffboard = New System.Windows.Forms.Button()
        Me.btnResetMySettings = New System.Windows.Forms.Button()
        Me.btnTable = New System.Windows.Forms.Button()
        Me.chkBatchImport = New System.Windows.Forms.CheckBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.chkbtnHelp = New System.Windows.Forms.CheckBox()
        Me.btnResetPassword = New System.Windows.Forms.Button()
        Me.btnClone = New System.Windows.Forms.Button()
        Me.btnDebug = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.lvwGroups = New System.Windows.Forms.ListView()
        Me.GroupName = New System.Windows.Forms.ColumnHeader()
        Me.GroupOU = New System.Windows.Forms.ColumnHeader()
        Me.mnuGroups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblMemberOf = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.grpGroups = New System.Windows.Forms.GroupBox()
        Me.btnDeleteGroups = New System.Windows.Forms.Button()
        Me.btnAddGroups = New System.Windows.Forms.Button()
        Me.cboUserOU = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.picUser = New System.Windows.Forms.PictureBox()
        Me.btnBrowseParentOU = New System.Windows.Forms.Button()
        Me.btnSkip = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.grpUserInfo.SuspendLayout()
        CType(Me.picThumbnailPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuThumbnailPhoto.SuspendLayout()
        Me.grpTools.SuspendLayout()
        Me.mnuGroups.SuspendLayout()
        Me.grpGroups.SuspendLayout()
        CType(Me.picUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(6, 26)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(58, 13)
        Me.lblFirstName.TabIndex = 0
        Me.lblFirstName.Text = "First name:"
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.Location = New System.Drawing.Point(79, 23)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(112, 20)
        Me.txtFirstName.TabIndex = 0
        Me.txtFirstName.Tag = "givenName"
        Me.ToolTip1.SetToolTip(Me.txtFirstName, "First / Given Name.")
        '
        'grpUserInfo
        '
        Me.grpUserInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpUserInfo.Controls.Add(Me.chkUnlock)
        Me.grpUserInfo.Controls.Add(Me.cboAccountType)
        Me.grpUserInfo.Controls.Add(Me.btnTemp)
        Me.grpUserInfo.Controls.Add(Me.btnExpire)
        Me.grpUserInfo.Controls.Add(Me.txtHomeDirectory)
        Me.grpUserInfo.Controls.Add(Me.picThumbnailPhoto)
        Me.grpUserInfo.Controls.Add(Me.mtxtPhoneExt)
        Me.grpUserInfo.Controls.Add(Me.btnCon)
        Me.grpUserInfo.Controls.Add(Me.mtxtPhone)
        Me.grpUserInfo.Controls.Add(Me.Label1)
        Me.grpUserInfo.Controls.Add(Me.lblJobTitle)
        Me.grpUserInfo.Controls.Add(Me.lblComment)
        Me.grpUserInfo.Controls.Add(Me.lblDescription)
        Me.grpUserInfo.Controls.Add(Me.lblEmployeeID)
        Me.grpUserInfo.Controls.Add(Me.lblHomeFolder)
        Me.grpUserInfo.Controls.Add(Me.lblUsername)
        Me.grpUserInfo.Controls.Add(Me.lblOffice)
        Me.grpUserInfo.Controls.Add(Me.lblFullName)
        Me.grpUserInfo.Controls.Add(Me.lblLastName)
        Me.grpUserInfo.Controls.Add(Me.lblPhoneExt)
        Me.grpUserInfo.Controls.Add(Me.txtUsername)
        Me.grpUserInfo.Controls.Add(Me.lblPhoto)
        Me.grpUserInfo.Controls.Add(Me.cboDomain)
        Me.grpUserInfo.Controls.Add(Me.lblInitials)
        Me.grpUserInfo.Controls.Add(Me.cboHomeDrive)
        Me.grpUserInfo.Controls.Add(Me.lblPhone)
        Me.grpUserInfo.Controls.Add(Me.lblFirstName)
        Me.grpUserInfo.Controls.Add(Me.txtFirstName)
        Me.grpUserInfo.Controls.Add(Me.txtInitials)
        Me.grpUserInfo.Controls.Add(Me.txtLastName)
        Me.grpUserInfo.Controls.Add(Me.txtFullName)
        Me.grpUserInfo.Controls.Add(Me.txtJobTitle)
        Me.grpUserInfo.Controls.Add(Me.txtComment)
        Me.grpUserInfo.Controls.Add(Me.txtDescription)
        Me.grpUserInfo.Controls.Add(Me.txtEmployeeID)
        Me.grpUserInfo.Controls.Add(Me.cboOffice)
        Me.grpUserInfo.Controls.Add(Me.cboDepartment)
        Me.grpUserInfo.Controls.Add(Me.chkChangePassword)
        Me.grpUserInfo.Controls.Add(Me.chkAccountDisabled)
        Me.grpUserInfo.Location = New System.Drawing.Point(12, 50)
        Me.grpUserInfo.Name = "grpUserInfo"
        Me.grpUserInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpUserInfo.Size = New System.Drawing.Size(325, 432)
        Me.grpUserInfo.TabIndex = 2
        Me.grpUserInfo.TabStop = False
        Me.grpUserInfo.Text = "User Information"
        '
        'chkUnlock
        '
        Me.chkUnlock.AutoSize = True
        Me.chkUnlock.Enabled = False
        Me.chkUnlock.Location = New System.Drawing.Point(9, 409)
        Me.chkUnlock.Name = "chkUnlock"
        Me.chkUnlock.Size = New System.Drawing.Size(102, 17)
        Me.chkUnlock.TabIndex = 18
        Me.chkUnlock.Text = "Unlock account"
        Me.chkUnlock.UseVisualStyleBackColor = True
        '
        'cboAccountType
        '
        Me.cboAccountType.FormattingEnabled = True
        Me.cboAccountType.Location = New System.Drawing.Point(217, 101)
        Me.cboAccountType.Name = "cboAccountType"
        Me.cboAccountType.Size = New System.Drawing.Size(102, 21)
        Me.cboAccountType.TabIndex = 5
        '
        'btnTemp
        '
        Me.btnTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTemp.Enabled = False
        Me.btnTemp.Location = New System.Drawing.Point(217, 124)
        Me.btnTemp.Name = "btnTemp"
        Me.btnTemp.Size = New System.Drawing.Size(48, 23)
        Me.btnTemp.TabIndex = 6
        Me.btnTemp.Text = "Temp"
        Me.ToolTip1.SetToolTip(Me.btnTemp, "Temporary Employee")
        Me.btnTemp.UseVisualStyleBackColor = True
        Me.btnTemp.Visible = False
        '
        'btnExpire
        '
        Me.btnExpire.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnExpire.Location = New System.Drawing.Point(244, 359)
        Me.btnExpire.Name = "btnExpire"
        Me.btnExpire.Size = New System.Drawing.Size(75, 23)
        Me.btnExpire.TabIndex = 19
        Me.btnExpire.Text = "E&xpire Date"
        Me.ToolTip1.SetToolTip(Me.btnExpire, "User account expiration date")
        Me.btnExpire.UseVisualStyleBackColor = True
        '
        'txtHomeDirectory
        '
        Me.txtHomeDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHomeDirectory.Location = New System.Drawing.Point(178, 335)
        Me.txtHomeDirectory.Name = "txtHomeDirectory"
        Me.txtHomeDirectory.Size = New System.Drawing.Size(141, 20)
        Me.txtHomeDirectory.TabIndex = 15
        Me.txtHomeDirectory.Tag = "homeDirectory"
        Me.ToolTip1.SetToolTip(Me.txtHomeDirectory, "UNC Path to users Home Directory")
        '
        'picThumbnailPhoto
        '
        Me.picThumbnailPhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picThumbnailPhoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picThumbnailPhoto.ContextMenuStrip = Me.mnuThumbnailPhoto
        Me.picThumbnailPhoto.Location = New System.Drawing.Point(271, 47)
        Me.picThumbnailPhoto.Name = "picThumbnailPhoto"
        Me.picThumbnailPhoto.Size = New System.Drawing.Size(48, 48)
        Me.picThumbnailPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picThumbnailPhoto.TabIndex = 16
        Me.picThumbnailPhoto.TabStop = False
        Me.picThumbnailPhoto.Tag = "thumbnailPhoto"
        Me.ToolTip1.SetToolTip(Me.picThumbnailPhoto, "Click to add user's photo.")
        '
        'mnuThumbnailPhoto
        '
        Me.mnuThumbnailPhoto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetToolStripMenuItem, Me.DeleteToolStripMenuItem1})
        Me.mnuThumbnailPhoto.Name = "mnuThumbnailPhoto"
        Me.mnuThumbnailPhoto.Size = New System.Drawing.Size(108, 48)
        '
        'ResetToolStripMenuItem
        '
        Me.ResetToolStripMenuItem.Name = "ResetToolStripMenuItem"
        Me.ResetToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.ResetToolStripMenuItem.Text = "Reset"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'mtxtPhoneExt
        '
        Me.mtxtPhoneExt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mtxtPhoneExt.BeepOnError = True
        Me.mtxtPhoneExt.Location = New System.Drawing.Point(275, 230)
        Me.mtxtPhoneExt.Mask = "0000"
        Me.mtxtPhoneExt.Name = "mtxtPhoneExt"
        Me.mtxtPhoneExt.Size = New System.Drawing.Size(44, 20)
        Me.mtxtPhoneExt.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.mtxtPhoneExt, "Office extension.")
        '
        'btnCon
        '
        Me.btnCon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCon.Enabled = False
        Me.btnCon.Location = New System.Drawing.Point(271, 124)
        Me.btnCon.Name = "btnCon"
        Me.btnCon.Size = New System.Drawing.Size(48, 23)
        Me.btnCon.TabIndex = 7
        Me.btnCon.Text = "Con"
        Me.ToolTip1.SetToolTip(Me.btnCon, "Contractor")
        Me.btnCon.UseVisualStyleBackColor = True
        Me.btnCon.Visible = False
        '
        'mtxtPhone
        '
        Me.mtxtPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mtxtPhone.BeepOnError = True
        Me.mtxtPhone.Location = New System.Drawing.Point(131, 229)
        Me.mtxtPhone.Mask = "(999) 000-0000"
        Me.mtxtPhone.Name = "mtxtPhone"
        Me.mtxtPhone.Size = New System.Drawing.Size(107, 20)
        Me.mtxtPhone.TabIndex = 9
        Me.mtxtPhone.Tag = "telephoneNumber"
        Me.ToolTip1.SetToolTip(Me.mtxtPhone, "Office telephone number.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 285)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Department:"
        '
        'lblJobTitle
        '
        Me.lblJobTitle.AutoSize = True
        Me.lblJobTitle.Location = New System.Drawing.Point(6, 259)
        Me.lblJobTitle.Name = "lblJobTitle"
        Me.lblJobTitle.Size = New System.Drawing.Size(50, 13)
        Me.lblJobTitle.TabIndex = 0
        Me.lblJobTitle.Text = "Job Title:"
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(6, 206)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(54, 13)
        Me.lblComment.TabIndex = 0
        Me.lblComment.Text = "Comment:"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(6, 180)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(63, 13)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description:"
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.AutoSize = True
        Me.lblEmployeeID.Location = New System.Drawing.Point(6, 104)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(67, 13)
        Me.lblEmployeeID.TabIndex = 0
        Me.lblEmployeeID.Text = "EmployeeID:"
        '
        'lblHomeFolder
        '
        Me.lblHomeFolder.AutoSize = True
        Me.lblHomeFolder.Location = New System.Drawing.Point(6, 338)
        Me.lblHomeFolder.Name = "lblHomeFolder"
        Me.lblHomeFolder.Size = New System.Drawing.Size(70, 13)
        Me.lblHomeFolder.TabIndex = 0
        Me.lblHomeFolder.Text = "Home Folder:"
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(6, 134)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(90, 13)
        Me.lblUsername.TabIndex = 22
        Me.lblUsername.Text = "User logon name:"
        '
        'lblOffice
        '
        Me.lblOffice.AutoSize = True
        Me.lblOffice.Location = New System.Drawing.Point(6, 311)
        Me.lblOffice.Name = "lblOffice"
        Me.lblOffice.Size = New System.Drawing.Size(119, 13)
        Me.lblOffice.TabIndex = 0
        Me.lblOffice.Text = "Primary Office Location:"
        '
        'lblFullName
        '
        Me.lblFullName.AutoSize = True
        Me.lblFullName.Location = New System.Drawing.Point(6, 78)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(55, 13)
        Me.lblFullName.TabIndex = 0
        Me.lblFullName.Text = "Full name:"
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Location = New System.Drawing.Point(6, 52)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(59, 13)
        Me.lblLastName.TabIndex = 0
        Me.lblLastName.Text = "Last name:"
        '
        'lblPhoneExt
        '
        Me.lblPhoneExt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhoneExt.AutoSize = True
        Me.lblPhoneExt.Location = New System.Drawing.Point(244, 233)
        Me.lblPhoneExt.Name = "lblPhoneExt"
        Me.lblPhoneExt.Size = New System.Drawing.Size(25, 13)
        Me.lblPhoneExt.TabIndex = 0
        Me.lblPhoneExt.Text = "Ext:"
        '
        'txtUsername
        '
        Me.txtUsername.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUsername.Location = New System.Drawing.Point(9, 150)
        Me.txtUsername.MaxLength = 20
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(150, 20)
        Me.txtUsername.TabIndex = 6
        Me.txtUsername.Tag = "sAMAccountName"
        Me.ToolTip1.SetToolTip(Me.txtUsername, "Username")
        '
        'lblPhoto
        '
        Me.lblPhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhoto.AutoSize = True
        Me.lblPhoto.Location = New System.Drawing.Point(277, 25)
        Me.lblPhoto.Name = "lblPhoto"
        Me.lblPhoto.Size = New System.Drawing.Size(35, 13)
        Me.lblPhoto.TabIndex = 4
        Me.lblPhoto.Text = "Photo"
        '
        'cboDomain
        '
        Me.cboDomain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDomain.FormattingEnabled = True
        Me.cboDomain.Location = New System.Drawing.Point(166, 150)
        Me.cboDomain.Name = "cboDomain"
        Me.cboDomain.Size = New System.Drawing.Size(153, 21)
        Me.cboDomain.TabIndex = 9
        Me.cboDomain.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cboDomain, "Domain")
        '
        'lblInitials
        '
        Me.lblInitials.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInitials.AutoSize = True
        Me.lblInitials.Location = New System.Drawing.Point(197, 25)
        Me.lblInitials.Name = "lblInitials"
        Me.lblInitials.Size = New System.Drawing.Size(39, 13)
        Me.lblInitials.TabIndex = 0
        Me.lblInitials.Text = "Initials:"
        '
        'cboHomeDrive
        '
        Me.cboHomeDrive.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboHomeDrive.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHomeDrive.Enabled = False
        Me.cboHomeDrive.FormattingEnabled = True
        Me.cboHomeDrive.Location = New System.Drawing.Point(131, 335)
        Me.cboHomeDrive.Name = "cboHomeDrive"
        Me.cboHomeDrive.Size = New System.Drawing.Size(41, 21)
        Me.cboHomeDrive.TabIndex = 14
        Me.cboHomeDrive.Tag = "homeDrive"
        Me.ToolTip1.SetToolTip(Me.cboHomeDrive, "Home Directory mapped drive letter.")
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(6, 233)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(61, 13)
        Me.lblPhone.TabIndex = 0
        Me.lblPhone.Text = "Telephone:"
        '
        'txtInitials
        '
        Me.txtInitials.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInitials.Location = New System.Drawing.Point(242, 22)
        Me.txtInitials.MaxLength = 1
        Me.txtInitials.Name = "txtInitials"
        Me.txtInitials.Size = New System.Drawing.Size(23, 20)
        Me.txtInitials.TabIndex = 1
        Me.txtInitials.Tag = "initials"
        Me.ToolTip1.SetToolTip(Me.txtInitials, "Middle Initial")
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.Location = New System.Drawing.Point(79, 49)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(186, 20)
        Me.txtLastName.TabIndex = 2
        Me.txtLastName.Tag = "sn"
        Me.ToolTip1.SetToolTip(Me.txtLastName, "Last / Surname")
        '
        'txtFullName
        '
        Me.txtFullName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFullName.Location = New System.Drawing.Point(79, 75)
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.Size = New System.Drawing.Size(186, 20)
        Me.txtFullName.TabIndex = 3
        Me.txtFullName.Tag = "displayName"
        Me.ToolTip1.SetToolTip(Me.txtFullName, "Full Name")
        '
        'txtJobTitle
        '
        Me.txtJobTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJobTitle.Location = New System.Drawing.Point(131, 256)
        Me.txtJobTitle.Name = "txtJobTitle"
        Me.txtJobTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtJobTitle.TabIndex = 11
        Me.txtJobTitle.Tag = "title"
        Me.ToolTip1.SetToolTip(Me.txtJobTitle, "Employee's Job Title")
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.Location = New System.Drawing.Point(131, 203)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(188, 20)
        Me.txtComment.TabIndex = 8
        Me.txtComment.Tag = "comment"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(131, 177)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(188, 20)
        Me.txtDescription.TabIndex = 7
        Me.txtDescription.Tag = "description"
        Me.ToolTip1.SetToolTip(Me.txtDescription, "Description of Employee")
        '
        'txtEmployeeID
        '
        Me.txtEmployeeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmployeeID.Location = New System.Drawing.Point(79, 101)
        Me.txtEmployeeID.Name = "txtEmployeeID"
        Me.txtEmployeeID.Size = New System.Drawing.Size(132, 20)
        Me.txtEmployeeID.TabIndex = 4
        Me.txtEmployeeID.Tag = "EmployeeID"
        Me.ToolTip1.SetToolTip(Me.txtEmployeeID, "Employee identification number.")
        '
        'cboOffice
        '
        Me.cboOffice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboOffice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboOffice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboOffice.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboOffice.FormattingEnabled = True
        Me.cboOffice.Location = New System.Drawing.Point(131, 308)
        Me.cboOffice.Name = "cboOffice"
        Me.cboOffice.Size = New System.Drawing.Size(188, 21)
        Me.cboOffice.TabIndex = 13
        Me.cboOffice.Tag = "physicalDeliveryOfficeName"
        Me.ToolTip1.SetToolTip(Me.cboOffice, "Office the user is based out of.")
        '
        'cboDepartment
        '
        Me.cboDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDepartment.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboDepartment.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDepartment.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(131, 282)
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(188, 21)
        Me.cboDepartment.TabIndex = 12
        Me.cboDepartment.Tag = "Department"
        Me.ToolTip1.SetToolTip(Me.cboDepartment, "Users primary department.")
        '
        'chkChangePassword
        '
        Me.chkChangePassword.AutoSize = True
        Me.chkChangePassword.Checked = True
        Me.chkChangePassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChangePassword.Location = New System.Drawing.Point(9, 363)
        Me.chkChangePassword.Name = "chkChangePassword"
        Me.chkChangePassword.Size = New System.Drawing.Size(224, 17)
        Me.chkChangePassword.TabIndex = 16
        Me.chkChangePassword.Text = "User must change password at next logon"
        Me.ToolTip1.SetToolTip(Me.chkChangePassword, "The user must logoff and then logon again for the changes to take effect.")
        Me.chkChangePassword.UseVisualStyleBackColor = True
        '
        'chkAccountDisabled
        '
        Me.chkAccountDisabled.AutoSize = True
        Me.chkAccountDisabled.Location = New System.Drawing.Point(9, 386)
        Me.chkAccountDisabled.Name = "chkAccountDisabled"
        Me.chkAccountDisabled.Size = New System.Drawing.Size(118, 17)
        Me.chkAccountDisabled.TabIndex = 17
        Me.chkAccountDisabled.Text = "Account is disabled"
        Me.ToolTip1.SetToolTip(Me.chkAccountDisabled, "Disable user account.")
        Me.chkAccountDisabled.UseVisualStyleBackColor = True
        '
        'lblCreateIn
        '
        Me.lblCreateIn.AutoSize = True
        Me.lblCreateIn.Location = New System.Drawing.Point(69, 22)
        Me.lblCreateIn.Name = "lblCreateIn"
        Me.lblCreateIn.Size = New System.Drawing.Size(52, 13)
        Me.lblCreateIn.TabIndex = 9
        Me.lblCreateIn.Text = "Create in:"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(6, 19)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(77, 23)
        Me.btnEdit.TabIndex = 0
        Me.btnEdit.Text = "&Edit"
        Me.ToolTip1.SetToolTip(Me.btnEdit, "Edit an existing user account.")
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'grpTools
        '
        Me.grpTools.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTools.Controls.Add(Me.btnOffboard)
        Me.grpTools.Controls.Add(Me.btnResetMySettings)
        Me.grpTools.Controls.Add(Me.btnTable)
        Me.grpTools.Controls.Add(Me.chkBatchImport)
        Me.grpTools.Controls.Add(Me.btnDelete)
        Me.grpTools.Controls.Add(Me.chkbtnHelp)
        Me.grpTools.Controls.Add(Me.btnEdit)
        Me.grpTools.Controls.Add(Me.btnResetPassword)
        Me.grpTools.Controls.Add(Me.btnClone)
        Me.grpTools.Controls.Add(Me.btnDebug)
        Me.grpTools.Controls.Add(Me.btnClear)
        Me.grpTools.Controls.Add(Me.btnSettings)
        Me.grpTools.Location = New System.Drawing.Point(343, 50)
        Me.grpTools.Name = "grpTools"
        Me.grpTools.Size = New System.Drawing.Size(89, 432)
        Me.grpTools.TabIndex = 8
        Me.grpTools.TabStop = False
        Me.grpTools.Text = "Tools"
        '
        'btnOffboard
        '
        Me.btnOffboard.Enabled = False
        Me.btnOffboard.Location = New System.Drawing.Point(6, 123)
        Me.btnOffboard.Name = "btnOffboard"
        Me.btnOffboard.Size = New System.Drawing.Size(77, 23)
        Me.btnOffboard.TabIndex = 100
        Me.btnOffboard.Text = "Offboard"
        Me.btnOffboard.UseVisualStyleBackColor = True
        '
        'btnResetMySettings
        '
        Me.btnResetMySettings.Location = New System.Drawing.Point(6, 249)
        Me.btnResetMySettings.Name = "btnResetMySettings"
        Me.btnResetMySettings.Size = New System.Drawing.Size(77, 23)
        Me.btnResetMySettings.TabIndex = 6
        Me.btnResetMySettings.Text = "Default"
        Me.btnResetMySettings.UseVisualStyleBackColor = True
        Me.btnResetMySettings.Visible = False
        '
        'btnTable
        '
        Me.btnTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTable.Location = New System.Drawing.Point(6, 220)
        Me.btnTable.Name = "btnTable"
        Me.btnTable.Size = New System.Drawing.Size(77, 23)
        Me.btnTable.TabIndex = 5
        Me.btnTable.Text = "Show &Table"
        Me.ToolTip1.SetToolTip(Me.btnTable, "Displays a table containing users to be imported.")
        Me.btnTable.UseVisualStyleBackColor = True
        Me.btnTable.Visible = False
        '
        'chkBatchImport
        '
        Me.chkBatchImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBatchImport.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBatchImport.AutoSize = True
        Me.chkBatchImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBatchImport.Location = New System.Drawing.Point(6, 191)
        Me.chkBatchImport.Name = "chkBatchImport"
        Me.chkBatchImport.Size = New System.Drawing.Size(77, 23)
        Me.chkBatchImport.TabIndex = 4
        Me.chkBatchImport.Text = "Batch &Import"
        Me.ToolTip1.SetToolTip(Me.chkBatchImport, "Import users from a CSV file. Must contain a column header with the following tit" & _
        "les: ID, FIRST, MI, LAST, TITLE")
        Me.chkBatchImport.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(6, 94)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(77, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'chkbtnHelp
        '
        Me.chkbtnHelp.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkbtnHelp.AutoSize = True
        Me.chkbtnHelp.Location = New System.Drawing.Point(6, 348)
        Me.chkbtnHelp.MaximumSize = New System.Drawing.Size(77, 23)
        Me.chkbtnHelp.Name = "chkbtnHelp"
        Me.chkbtnHelp.Size = New System.Drawing.Size(77, 23)
        Me.chkbtnHelp.TabIndex = 8
        Me.chkbtnHelp.Text = "      Help       "
        Me.chkbtnHelp.UseVisualStyleBackColor = True
        '
        'btnResetPassword
        '
        Me.btnResetPassword.Enabled = False
        Me.btnResetPassword.Location = New System.Drawing.Point(6, 48)
        Me.btnResetPassword.Name = "btnResetPassword"
        Me.btnResetPassword.Size = New System.Drawing.Size(77, 40)
        Me.btnResetPassword.TabIndex = 1
        Me.btnResetPassword.Text = "Reset &Password"
        Me.ToolTip1.SetToolTip(Me.btnResetPassword, "Reset an existing user password.")
        Me.btnResetPassword.UseVisualStyleBackColor = True
        '
        'btnClone
        '
        Me.btnClone.Location = New System.Drawing.Point(6, 152)
        Me.btnClone.Name = "btnClone"
        Me.btnClone.Size = New System.Drawing.Size(77, 23)
        Me.btnClone.TabIndex = 3
        Me.btnClone.Text = "Cl&one"
        Me.ToolTip1.SetToolTip(Me.btnClone, "Create a new user account by copying attributes from an existing user account.")
        Me.btnClone.UseVisualStyleBackColor = True
        '
        'btnDebug
        '
        Me.btnDebug.Enabled = False
        Me.btnDebug.Location = New System.Drawing.Point(6, 275)
        Me.btnDebug.Name = "btnDebug"
        Me.btnDebug.Size = New System.Drawing.Size(77, 23)
        Me.btnDebug.TabIndex = 99
        Me.btnDebug.TabStop = False
        Me.btnDebug.Text = "Debug"
        Me.btnDebug.UseVisualStyleBackColor = True
        Me.btnDebug.Visible = False
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(6, 319)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(77, 23)
        Me.btnClear.TabIndex = 7
        Me.btnClear.Text = "&Clear Form"
        Me.ToolTip1.SetToolTip(Me.btnClear, "Clear all fields.")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(6, 377)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(77, 23)
        Me.btnSettings.TabIndex = 9
        Me.btnSettings.Text = "&Settings"
        Me.ToolTip1.SetToolTip(Me.btnSettings, "Application settings. (Requires Admin privileges).")
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'lvwGroups
        '
        Me.lvwGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwGroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.GroupName, Me.GroupOU})
        Me.lvwGroups.ContextMenuStrip = Me.mnuGroups
        Me.lvwGroups.FullRowSelect = True
        Me.lvwGroups.Location = New System.Drawing.Point(6, 43)
        Me.lvwGroups.Name = "lvwGroups"
        Me.lvwGroups.Size = New System.Drawing.Size(407, 108)
        Me.lvwGroups.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.lvwGroups, "Groups the user is a member of.")
        Me.lvwGroups.UseCompatibleStateImageBehavior = False
        Me.lvwGroups.View = System.Windows.Forms.View.Details
        '
        'GroupName
        '
        Me.GroupName.Text = "Group"
        Me.GroupName.Width = 150
        '
        'GroupOU
        '
        Me.GroupOU.Text = "Active Directory Domain Services Folder"
        Me.GroupOU.Width = 285
        '
        'mnuGroups
        '
        Me.mnuGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.RemoveToolStripMenuItem})
        Me.mnuGroups.Name = "mnuGroups"
        Me.mnuGroups.Size = New System.Drawing.Size(118, 48)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'lblMemberOf
        '
        Me.lblMemberOf.AutoSize = True
        Me.lblMemberOf.Location = New System.Drawing.Point(6, 27)
        Me.lblMemberOf.Name = "lblMemberOf"
        Me.lblMemberOf.Size = New System.Drawing.Size(60, 13)
        Me.lblMemberOf.TabIndex = 0
        Me.lblMemberOf.Text = "Member of:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(357, 651)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Location = New System.Drawing.Point(276, 651)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'grpGroups
        '
        Me.grpGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGroups.Controls.Add(Me.lblMemberOf)
        Me.grpGroups.Controls.Add(Me.lvwGroups)
        Me.grpGroups.Controls.Add(Me.btnDeleteGroups)
        Me.grpGroups.Controls.Add(Me.btnAddGroups)
        Me.grpGroups.Location = New System.Drawing.Point(12, 488)
        Me.grpGroups.Name = "grpGroups"
        Me.grpGroups.Size = New System.Drawing.Size(420, 157)
        Me.grpGroups.TabIndex = 3
        Me.grpGroups.TabStop = False
        Me.grpGroups.Text = "Groups"
        '
        'btnDeleteGroups
        '
        Me.btnDeleteGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteGroups.Location = New System.Drawing.Point(339, 14)
        Me.btnDeleteGroups.Name = "btnDeleteGroups"
        Me.btnDeleteGroups.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteGroups.TabIndex = 1
        Me.btnDeleteGroups.Text = "&Remove"
        Me.ToolTip1.SetToolTip(Me.btnDeleteGroups, "Remove user from group.")
        Me.btnDeleteGroups.UseVisualStyleBackColor = True
        '
        'btnAddGroups
        '
        Me.btnAddGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddGroups.Location = New System.Drawing.Point(258, 14)
        Me.btnAddGroups.Name = "btnAddGroups"
        Me.btnAddGroups.Size = New System.Drawing.Size(75, 23)
        Me.btnAddGroups.TabIndex = 0
        Me.btnAddGroups.Text = "&Add..."
        Me.ToolTip1.SetToolTip(Me.btnAddGroups, "Add user to existing group.")
        Me.btnAddGroups.UseVisualStyleBackColor = True
        '
        'cboUserOU
        '
        Me.cboUserOU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboUserOU.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboUserOU.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUserOU.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboUserOU.FormattingEnabled = True
        Me.cboUserOU.Location = New System.Drawing.Point(128, 19)
        Me.cboUserOU.Name = "cboUserOU"
        Me.cboUserOU.Size = New System.Drawing.Size(206, 21)
        Me.cboUserOU.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboUserOU, "Organizational Unit (OU) this user account resides in.")
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = False
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 50
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblVersion.Location = New System.Drawing.Point(16, 657)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(36, 12)
        Me.lblVersion.TabIndex = 26
        Me.lblVersion.Text = "version"
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Location = New System.Drawing.Point(276, 651)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 6
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        Me.btnUpdate.Visible = False
        '
        'picUser
        '
        Me.picUser.Image = CType(resources.GetObject("picUser.Image"), System.Drawing.Image)
        Me.picUser.Location = New System.Drawing.Point(12, 12)
        Me.picUser.Name = "picUser"
        Me.picUser.Size = New System.Drawing.Size(32, 32)
        Me.picUser.TabIndex = 5
        Me.picUser.TabStop = False
        '
        'btnBrowseParentOU
        '
        Me.btnBrowseParentOU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseParentOU.Location = New System.Drawing.Point(340, 18)
        Me.btnBrowseParentOU.Name = "btnBrowseParentOU"
        Me.btnBrowseParentOU.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseParentOU.TabIndex = 1
        Me.btnBrowseParentOU.Text = "Browse"
        Me.btnBrowseParentOU.UseVisualStyleBackColor = True
        '
        'btnSkip
        '
        Me.btnSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSkip.Enabled = False
        Me.btnSkip.Location = New System.Drawing.Point(195, 651)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(75, 23)
        Me.btnSkip.TabIndex = 4
        Me.btnSkip.Text = "S&kip"
        Me.btnSkip.UseVisualStyleBackColor = True
        Me.btnSkip.Visible = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnEdit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(444, 686)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnBrowseParentOU)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.picUser)
        Me.Controls.Add(Me.lblCreateIn)
        Me.Controls.Add(Me.cboUserOU)
        Me.Controls.Add(Me.grpUserInfo)
        Me.Controls.Add(Me.grpGroups)
        Me.Controls.Add(Me.grpTools)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNext)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(460, 700)
        Me.Name = "frmMain"
        Me.Text = "AD User Tool"
        Me.grpUserInfo.ResumeLayout(False)
        Me.grpUserInfo.PerformLayout()
        CType(Me.picThumbnailPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuThumbnailPhoto.ResumeLayout(False)
        Me.grpTools.ResumeLayout(False)
        Me.grpTools.PerformLayout()
        Me.mnuGroups.ResumeLayout(False)
        Me.grpGroups.ResumeLayout(False)
        Me.grpGroups.PerformLayout()
        CType(Me.picUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
