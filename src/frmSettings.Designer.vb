<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblUserOU = New System.Windows.Forms.Label()
        Me.lblLocationOU = New System.Windows.Forms.Label()
        Me.txtUserOU = New System.Windows.Forms.TextBox()
        Me.txtLocationOU = New System.Windows.Forms.TextBox()
        Me.btnBrowseUserOU = New System.Windows.Forms.Button()
        Me.btnBrowseLocationOU = New System.Windows.Forms.Button()
        Me.ToolTipSettings = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblUNC = New System.Windows.Forms.Label()
        Me.txtUNC = New System.Windows.Forms.TextBox()
        Me.drgDepartment = New System.Windows.Forms.Label()
        Me.drgOffice = New System.Windows.Forms.Label()
        Me.chkRequireAuth = New System.Windows.Forms.CheckBox()
        Me.cboHomeDrive = New System.Windows.Forms.ComboBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.chkChangeHomeDrive = New System.Windows.Forms.CheckBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnSecSettings = New System.Windows.Forms.Button()
        Me.btnSecApp = New System.Windows.Forms.Button()
        Me.drgUsername = New System.Windows.Forms.Label()
        Me.drgLast = New System.Windows.Forms.Label()
        Me.drgFirst = New System.Windows.Forms.Label()
        Me.drgMInitial = New System.Windows.Forms.Label()
        Me.drgFInitial = New System.Windows.Forms.Label()
        Me.drgLInitial = New System.Windows.Forms.Label()
        Me.drgEmployeeID = New System.Windows.Forms.Label()
        Me.txtNCSec = New System.Windows.Forms.TextBox()
        Me.txtNCPri = New System.Windows.Forms.TextBox()
        Me.txtDeptOU = New System.Windows.Forms.TextBox()
        Me.txtRootOU = New System.Windows.Forms.TextBox()
        Me.chkAccountSecEnforcement = New System.Windows.Forms.CheckBox()
        Me.chkEnableHomeFolder = New System.Windows.Forms.CheckBox()
        Me.numUserDepth = New System.Windows.Forms.NumericUpDown()
        Me.btnCustomAccountTypes = New System.Windows.Forms.Button()
        Me.numHashLength = New System.Windows.Forms.NumericUpDown()
        Me.chkAutoTruncate = New System.Windows.Forms.CheckBox()
        Me.btnBrowseDeptOU = New System.Windows.Forms.Button()
        Me.lblDeptOU = New System.Windows.Forms.Label()
        Me.lblHomeDrive = New System.Windows.Forms.Label()
        Me.grpHomeDir = New System.Windows.Forms.GroupBox()
        Me.grpOU = New System.Windows.Forms.GroupBox()
        Me.lblRecursionDepth = New System.Windows.Forms.Label()
        Me.numDepartmentDepth = New System.Windows.Forms.NumericUpDown()
        Me.numLocationDepth = New System.Windows.Forms.NumericUpDown()
        Me.chkRestrictOU = New System.Windows.Forms.CheckBox()
        Me.btnBrowseOffboard = New System.Windows.Forms.Button()
        Me.btnBrowseParentOU = New System.Windows.Forms.Button()
        Me.txtOffboardOU = New System.Windows.Forms.TextBox()
        Me.lblOffboardOU = New System.Windows.Forms.Label()
        Me.lblRootOU = New System.Windows.Forms.Label()
        Me.btnDebug = New System.Windows.Forms.Button()
        Me.grpSecurity = New System.Windows.Forms.GroupBox()
        Me.grpNameConvention = New System.Windows.Forms.GroupBox()
        Me.lblAccountTypes = New System.Windows.Forms.Label()
        Me.lblHashLength = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNCPrimary = New System.Windows.Forms.Label()
        Me.drgHash = New System.Windows.Forms.Label()
        Me.chkOffboardPassReset = New System.Windows.Forms.CheckBox()
        CType(Me.numUserDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHashLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHomeDir.SuspendLayout()
        Me.grpOU.SuspendLayout()
        CType(Me.numDepartmentDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLocationDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSecurity.SuspendLayout()
        Me.grpNameConvention.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(397, 555)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 7
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(316, 555)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblUserOU
        '
        Me.lblUserOU.AutoSize = True
        Me.lblUserOU.Location = New System.Drawing.Point(6, 73)
        Me.lblUserOU.Name = "lblUserOU"
        Me.lblUserOU.Size = New System.Drawing.Size(51, 13)
        Me.lblUserOU.TabIndex = 1
        Me.lblUserOU.Text = "User OU:"
        '
        'lblLocationOU
        '
        Me.lblLocationOU.AutoSize = True
        Me.lblLocationOU.Location = New System.Drawing.Point(6, 131)
        Me.lblLocationOU.Name = "lblLocationOU"
        Me.lblLocationOU.Size = New System.Drawing.Size(70, 13)
        Me.lblLocationOU.TabIndex = 1
        Me.lblLocationOU.Text = "Location OU:"
        '
        'txtUserOU
        '
        Me.txtUserOU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserOU.Location = New System.Drawing.Point(96, 70)
        Me.txtUserOU.Name = "txtUserOU"
        Me.txtUserOU.ReadOnly = True
        Me.txtUserOU.Size = New System.Drawing.Size(239, 20)
        Me.txtUserOU.TabIndex = 3
        Me.txtUserOU.Tag = "UserOU"
        Me.ToolTipSettings.SetToolTip(Me.txtUserOU, "OU where User Objects are stored.")
        '
        'txtLocationOU
        '
        Me.txtLocationOU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocationOU.Location = New System.Drawing.Point(96, 129)
        Me.txtLocationOU.Name = "txtLocationOU"
        Me.txtLocationOU.ReadOnly = True
        Me.txtLocationOU.Size = New System.Drawing.Size(239, 20)
        Me.txtLocationOU.TabIndex = 9
        Me.txtLocationOU.Tag = "LocationOU"
        Me.ToolTipSettings.SetToolTip(Me.txtLocationOU, "OU where computer objects are stored.")
        '
        'btnBrowseUserOU
        '
        Me.btnBrowseUserOU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseUserOU.Location = New System.Drawing.Point(379, 68)
        Me.btnBrowseUserOU.Name = "btnBrowseUserOU"
        Me.btnBrowseUserOU.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseUserOU.TabIndex = 5
        Me.btnBrowseUserOU.Text = "Browse"
        Me.btnBrowseUserOU.UseVisualStyleBackColor = True
        '
        'btnBrowseLocationOU
        '
        Me.btnBrowseLocationOU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseLocationOU.Location = New System.Drawing.Point(379, 126)
        Me.btnBrowseLocationOU.Name = "btnBrowseLocationOU"
        Me.btnBrowseLocationOU.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseLocationOU.TabIndex = 11
        Me.btnBrowseLocationOU.Text = "Browse"
        Me.btnBrowseLocationOU.UseVisualStyleBackColor = True
        '
        'ToolTipSettings
        '
        Me.ToolTipSettings.AutoPopDelay = 5000
        Me.ToolTipSettings.InitialDelay = 250
        Me.ToolTipSettings.ReshowDelay = 250
        '
        'lblUNC
        '
        Me.lblUNC.AutoSize = True
        Me.lblUNC.Location = New System.Drawing.Point(9, 72)
        Me.lblUNC.Name = "lblUNC"
        Me.lblUNC.Size = New System.Drawing.Size(124, 13)
        Me.lblUNC.TabIndex = 1
        Me.lblUNC.Text = "HomeDir UNC Template:"
        Me.ToolTipSettings.SetToolTip(Me.lblUNC, "UNC Path for Home Folder.  Use <DEPARTMENT> and <OFFICE> to represent the users D" & _
        "epartment and Office variables.")
        '
        'txtUNC
        '
        Me.txtUNC.AllowDrop = True
        Me.txtUNC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUNC.Location = New System.Drawing.Point(139, 69)
        Me.txtUNC.Name = "txtUNC"
        Me.txtUNC.Size = New System.Drawing.Size(315, 20)
        Me.txtUNC.TabIndex = 3
        Me.txtUNC.Tag = "HomeDirUNC"
        Me.ToolTipSettings.SetToolTip(Me.txtUNC, "UNC Path for Home Folder.  Use <DEPARTMENT> and <OFFICE> to represent the users D" & _
        "epartment and Office variables.")
        '
        'drgDepartment
        '
        Me.drgDepartment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgDepartment.AutoSize = True
        Me.drgDepartment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgDepartment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgDepartment.Location = New System.Drawing.Point(294, 52)
        Me.drgDepartment.Name = "drgDepartment"
        Me.drgDepartment.Size = New System.Drawing.Size(82, 14)
        Me.drgDepartment.TabIndex = 4
        Me.drgDepartment.Tag = "HomeFolder"
        Me.drgDepartment.Text = "<DEPARTMENT>"
        Me.ToolTipSettings.SetToolTip(Me.drgDepartment, "Drag Me.")
        '
        'drgOffice
        '
        Me.drgOffice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgOffice.AutoSize = True
        Me.drgOffice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgOffice.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgOffice.Location = New System.Drawing.Point(236, 52)
        Me.drgOffice.Name = "drgOffice"
        Me.drgOffice.Size = New System.Drawing.Size(52, 14)
        Me.drgOffice.TabIndex = 4
        Me.drgOffice.Tag = "HomeFolder"
        Me.drgOffice.Text = "<OFFICE>"
        Me.ToolTipSettings.SetToolTip(Me.drgOffice, "Drag Me.")
        '
        'chkRequireAuth
        '
        Me.chkRequireAuth.AutoSize = True
        Me.chkRequireAuth.Location = New System.Drawing.Point(6, 17)
        Me.chkRequireAuth.Name = "chkRequireAuth"
        Me.chkRequireAuth.Size = New System.Drawing.Size(134, 17)
        Me.chkRequireAuth.TabIndex = 0
        Me.chkRequireAuth.Tag = "AuthRequired"
        Me.chkRequireAuth.Text = "Require Authentication"
        Me.ToolTipSettings.SetToolTip(Me.chkRequireAuth, "Require that the user logon before opening this program (More Secure). If left un" & _
        "checked Single SignOn credentials are used.")
        Me.chkRequireAuth.UseVisualStyleBackColor = True
        '
        'cboHomeDrive
        '
        Me.cboHomeDrive.FormattingEnabled = True
        Me.cboHomeDrive.Location = New System.Drawing.Point(139, 42)
        Me.cboHomeDrive.Name = "cboHomeDrive"
        Me.cboHomeDrive.Size = New System.Drawing.Size(36, 21)
        Me.cboHomeDrive.TabIndex = 2
        Me.cboHomeDrive.Tag = "HomeDrive"
        Me.ToolTipSettings.SetToolTip(Me.cboHomeDrive, "Drive Letter HomeDir will be mapped to.")
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Location = New System.Drawing.Point(397, 454)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 4
        Me.btnImport.Text = "Import"
        Me.ToolTipSettings.SetToolTip(Me.btnImport, "Import Settings from file.")
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'chkChangeHomeDrive
        '
        Me.chkChangeHomeDrive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkChangeHomeDrive.AutoSize = True
        Me.chkChangeHomeDrive.Checked = True
        Me.chkChangeHomeDrive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChangeHomeDrive.Location = New System.Drawing.Point(269, 19)
        Me.chkChangeHomeDrive.Name = "chkChangeHomeDrive"
        Me.chkChangeHomeDrive.Size = New System.Drawing.Size(180, 17)
        Me.chkChangeHomeDrive.TabIndex = 1
        Me.chkChangeHomeDrive.Tag = "HomeDirLock"
        Me.chkChangeHomeDrive.Text = "Lock Home Drive and Home Dir."
        Me.ToolTipSettings.SetToolTip(Me.chkChangeHomeDrive, "Allow user to change Home Drive and Home Drive and Home Directory settings.")
        Me.chkChangeHomeDrive.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(397, 483)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 5
        Me.btnExport.Text = "Export"
        Me.ToolTipSettings.SetToolTip(Me.btnExport, "Export currently applied settings.")
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnSecSettings
        '
        Me.btnSecSettings.Location = New System.Drawing.Point(160, 42)
        Me.btnSecSettings.Name = "btnSecSettings"
        Me.btnSecSettings.Size = New System.Drawing.Size(75, 23)
        Me.btnSecSettings.TabIndex = 3
        Me.btnSecSettings.Text = "Security"
        Me.ToolTipSettings.SetToolTip(Me.btnSecSettings, "Security Groups that can change application settings (This window).")
        Me.btnSecSettings.UseVisualStyleBackColor = True
        '
        'btnSecApp
        '
        Me.btnSecApp.Location = New System.Drawing.Point(160, 13)
        Me.btnSecApp.Name = "btnSecApp"
        Me.btnSecApp.Size = New System.Drawing.Size(75, 23)
        Me.btnSecApp.TabIndex = 2
        Me.btnSecApp.Text = "Application"
        Me.ToolTipSettings.SetToolTip(Me.btnSecApp, "Security Groups permitted access to this application.")
        Me.btnSecApp.UseVisualStyleBackColor = True
        '
        'drgUsername
        '
        Me.drgUsername.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgUsername.AutoSize = True
        Me.drgUsername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgUsername.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgUsername.Location = New System.Drawing.Point(382, 52)
        Me.drgUsername.Name = "drgUsername"
        Me.drgUsername.Size = New System.Drawing.Size(72, 14)
        Me.drgUsername.TabIndex = 4
        Me.drgUsername.Tag = "HomeFolder"
        Me.drgUsername.Text = "<USERNAME>"
        Me.ToolTipSettings.SetToolTip(Me.drgUsername, "Drag Me.")
        '
        'drgLast
        '
        Me.drgLast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgLast.AutoSize = True
        Me.drgLast.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgLast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgLast.Location = New System.Drawing.Point(134, 25)
        Me.drgLast.Name = "drgLast"
        Me.drgLast.Size = New System.Drawing.Size(40, 14)
        Me.drgLast.TabIndex = 4
        Me.drgLast.Tag = "NamingConvention"
        Me.drgLast.Text = "<LAST>"
        Me.ToolTipSettings.SetToolTip(Me.drgLast, "Last Name (Drag Me)")
        '
        'drgFirst
        '
        Me.drgFirst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgFirst.AutoSize = True
        Me.drgFirst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgFirst.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgFirst.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgFirst.Location = New System.Drawing.Point(84, 25)
        Me.drgFirst.Name = "drgFirst"
        Me.drgFirst.Size = New System.Drawing.Size(44, 14)
        Me.drgFirst.TabIndex = 4
        Me.drgFirst.Tag = "NamingConvention"
        Me.drgFirst.Text = "<FIRST>"
        Me.ToolTipSettings.SetToolTip(Me.drgFirst, "First Name (Drag Me)")
        '
        'drgMInitial
        '
        Me.drgMInitial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgMInitial.AutoSize = True
        Me.drgMInitial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgMInitial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgMInitial.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgMInitial.Location = New System.Drawing.Point(245, 25)
        Me.drgMInitial.Name = "drgMInitial"
        Me.drgMInitial.Size = New System.Drawing.Size(62, 14)
        Me.drgMInitial.TabIndex = 4
        Me.drgMInitial.Tag = "NamingConvention"
        Me.drgMInitial.Text = "<M.INITIAL>"
        Me.ToolTipSettings.SetToolTip(Me.drgMInitial, "Middle Initial (Drag Me)")
        '
        'drgFInitial
        '
        Me.drgFInitial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgFInitial.AutoSize = True
        Me.drgFInitial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgFInitial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgFInitial.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgFInitial.Location = New System.Drawing.Point(180, 25)
        Me.drgFInitial.Name = "drgFInitial"
        Me.drgFInitial.Size = New System.Drawing.Size(59, 14)
        Me.drgFInitial.TabIndex = 4
        Me.drgFInitial.Tag = "NamingConvention"
        Me.drgFInitial.Text = "<F.INITIAL>"
        Me.ToolTipSettings.SetToolTip(Me.drgFInitial, "First Initial (Drag Me)")
        '
        'drgLInitial
        '
        Me.drgLInitial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgLInitial.AutoSize = True
        Me.drgLInitial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgLInitial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgLInitial.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgLInitial.Location = New System.Drawing.Point(313, 25)
        Me.drgLInitial.Name = "drgLInitial"
        Me.drgLInitial.Size = New System.Drawing.Size(58, 14)
        Me.drgLInitial.TabIndex = 4
        Me.drgLInitial.Tag = "NamingConvention"
        Me.drgLInitial.Text = "<L.INITIAL>"
        Me.ToolTipSettings.SetToolTip(Me.drgLInitial, "Last Initial (Drag Me)")
        '
        'drgEmployeeID
        '
        Me.drgEmployeeID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgEmployeeID.AutoSize = True
        Me.drgEmployeeID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgEmployeeID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgEmployeeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgEmployeeID.Location = New System.Drawing.Point(377, 25)
        Me.drgEmployeeID.Name = "drgEmployeeID"
        Me.drgEmployeeID.Size = New System.Drawing.Size(27, 14)
        Me.drgEmployeeID.TabIndex = 4
        Me.drgEmployeeID.Tag = "NamingConvention"
        Me.drgEmployeeID.Text = "<ID>"
        Me.ToolTipSettings.SetToolTip(Me.drgEmployeeID, "EmployeeID (Drag Me)")
        '
        'txtNCSec
        '
        Me.txtNCSec.AllowDrop = True
        Me.txtNCSec.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNCSec.Location = New System.Drawing.Point(75, 68)
        Me.txtNCSec.Name = "txtNCSec"
        Me.txtNCSec.Size = New System.Drawing.Size(379, 20)
        Me.txtNCSec.TabIndex = 1
        Me.txtNCSec.Tag = "NamConSec"
        Me.ToolTipSettings.SetToolTip(Me.txtNCSec, "Alternate naming convention for usernames.")
        '
        'txtNCPri
        '
        Me.txtNCPri.AllowDrop = True
        Me.txtNCPri.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNCPri.Location = New System.Drawing.Point(75, 42)
        Me.txtNCPri.Name = "txtNCPri"
        Me.txtNCPri.Size = New System.Drawing.Size(379, 20)
        Me.txtNCPri.TabIndex = 0
        Me.txtNCPri.Tag = "NamConPri"
        Me.ToolTipSettings.SetToolTip(Me.txtNCPri, "Prefered naming convention for usernames.")
        '
        'txtDeptOU
        '
        Me.txtDeptOU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeptOU.Location = New System.Drawing.Point(96, 98)
        Me.txtDeptOU.Name = "txtDeptOU"
        Me.txtDeptOU.ReadOnly = True
        Me.txtDeptOU.Size = New System.Drawing.Size(239, 20)
        Me.txtDeptOU.TabIndex = 6
        Me.txtDeptOU.Tag = "DeptOU"
        Me.ToolTipSettings.SetToolTip(Me.txtDeptOU, "OU where department OU are stored (often the same as the User OU)")
        '
        'txtRootOU
        '
        Me.txtRootOU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRootOU.Location = New System.Drawing.Point(96, 21)
        Me.txtRootOU.Name = "txtRootOU"
        Me.txtRootOU.ReadOnly = True
        Me.txtRootOU.Size = New System.Drawing.Size(277, 20)
        Me.txtRootOU.TabIndex = 0
        Me.txtRootOU.Tag = "RootOU"
        Me.ToolTipSettings.SetToolTip(Me.txtRootOU, "Top most OU (or domain). This can be used to limit AD queries for junior administ" & _
        "rators.")
        '
        'chkAccountSecEnforcement
        '
        Me.chkAccountSecEnforcement.AutoSize = True
        Me.chkAccountSecEnforcement.Location = New System.Drawing.Point(6, 45)
        Me.chkAccountSecEnforcement.Name = "chkAccountSecEnforcement"
        Me.chkAccountSecEnforcement.Size = New System.Drawing.Size(147, 17)
        Me.chkAccountSecEnforcement.TabIndex = 1
        Me.chkAccountSecEnforcement.Tag = "EnforceAccountSecurity"
        Me.chkAccountSecEnforcement.Text = "Enforce Account Security"
        Me.ToolTipSettings.SetToolTip(Me.chkAccountSecEnforcement, "Prevent low level users from editing accounts listed in Settings Groups")
        Me.chkAccountSecEnforcement.UseVisualStyleBackColor = True
        '
        'chkEnableHomeFolder
        '
        Me.chkEnableHomeFolder.AutoSize = True
        Me.chkEnableHomeFolder.Location = New System.Drawing.Point(11, 19)
        Me.chkEnableHomeFolder.Name = "chkEnableHomeFolder"
        Me.chkEnableHomeFolder.Size = New System.Drawing.Size(59, 17)
        Me.chkEnableHomeFolder.TabIndex = 0
        Me.chkEnableHomeFolder.Tag = "HomeDirEnabled"
        Me.chkEnableHomeFolder.Text = "Enable"
        Me.ToolTipSettings.SetToolTip(Me.chkEnableHomeFolder, "Enable HomeDir Features")
        Me.chkEnableHomeFolder.UseVisualStyleBackColor = True
        '
        'numUserDepth
        '
        Me.numUserDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numUserDepth.Location = New System.Drawing.Point(341, 70)
        Me.numUserDepth.Name = "numUserDepth"
        Me.numUserDepth.Size = New System.Drawing.Size(32, 20)
        Me.numUserDepth.TabIndex = 4
        Me.numUserDepth.Tag = "UserOU_Depth"
        Me.ToolTipSettings.SetToolTip(Me.numUserDepth, "Number of sub OU's to display (Zero = Unlimited)")
        '
        'btnCustomAccountTypes
        '
        Me.btnCustomAccountTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomAccountTypes.Location = New System.Drawing.Point(376, 114)
        Me.btnCustomAccountTypes.Name = "btnCustomAccountTypes"
        Me.btnCustomAccountTypes.Size = New System.Drawing.Size(75, 23)
        Me.btnCustomAccountTypes.TabIndex = 5
        Me.btnCustomAccountTypes.Text = "Custom"
        Me.ToolTipSettings.SetToolTip(Me.btnCustomAccountTypes, "User defined account types with custom naming conventions.")
        Me.btnCustomAccountTypes.UseVisualStyleBackColor = True
        '
        'numHashLength
        '
        Me.numHashLength.Location = New System.Drawing.Point(9, 117)
        Me.numHashLength.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numHashLength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHashLength.Name = "numHashLength"
        Me.numHashLength.Size = New System.Drawing.Size(44, 20)
        Me.numHashLength.TabIndex = 3
        Me.numHashLength.Tag = "HashLength"
        Me.ToolTipSettings.SetToolTip(Me.numHashLength, "Number of hashed numbers to append to the username when <HASH> is used.")
        Me.numHashLength.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkAutoTruncate
        '
        Me.chkAutoTruncate.AutoSize = True
        Me.chkAutoTruncate.Checked = True
        Me.chkAutoTruncate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoTruncate.Location = New System.Drawing.Point(9, 94)
        Me.chkAutoTruncate.Name = "chkAutoTruncate"
        Me.chkAutoTruncate.Size = New System.Drawing.Size(150, 17)
        Me.chkAutoTruncate.TabIndex = 2
        Me.chkAutoTruncate.Tag = "AutoTruncate"
        Me.chkAutoTruncate.Text = "Auto Truncate Usernames"
        Me.ToolTipSettings.SetToolTip(Me.chkAutoTruncate, "When enabled long usernames will be shortened to 20 characters (the maximum for P" & _
        "re-Windows 2000 usernames).")
        Me.chkAutoTruncate.UseVisualStyleBackColor = True
        '
        'btnBrowseDeptOU
        '
        Me.btnBrowseDeptOU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseDeptOU.Location = New System.Drawing.Point(379, 97)
        Me.btnBrowseDeptOU.Name = "btnBrowseDeptOU"
        Me.btnBrowseDeptOU.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseDeptOU.TabIndex = 8
        Me.btnBrowseDeptOU.Text = "Browse"
        Me.btnBrowseDeptOU.UseVisualStyleBackColor = True
        '
        'lblDeptOU
        '
        Me.lblDeptOU.AutoSize = True
        Me.lblDeptOU.Location = New System.Drawing.Point(6, 102)
        Me.lblDeptOU.Name = "lblDeptOU"
        Me.lblDeptOU.Size = New System.Drawing.Size(84, 13)
        Me.lblDeptOU.TabIndex = 1
        Me.lblDeptOU.Text = "Department OU:"
        '
        'lblHomeDrive
        '
        Me.lblHomeDrive.AutoSize = True
        Me.lblHomeDrive.Location = New System.Drawing.Point(9, 45)
        Me.lblHomeDrive.Name = "lblHomeDrive"
        Me.lblHomeDrive.Size = New System.Drawing.Size(66, 13)
        Me.lblHomeDrive.TabIndex = 1
        Me.lblHomeDrive.Text = "Home Drive:"
        '
        'grpHomeDir
        '
        Me.grpHomeDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHomeDir.Controls.Add(Me.chkEnableHomeFolder)
        Me.grpHomeDir.Controls.Add(Me.chkChangeHomeDrive)
        Me.grpHomeDir.Controls.Add(Me.cboHomeDrive)
        Me.grpHomeDir.Controls.Add(Me.txtUNC)
        Me.grpHomeDir.Controls.Add(Me.drgOffice)
        Me.grpHomeDir.Controls.Add(Me.lblUNC)
        Me.grpHomeDir.Controls.Add(Me.drgUsername)
        Me.grpHomeDir.Controls.Add(Me.lblHomeDrive)
        Me.grpHomeDir.Controls.Add(Me.drgDepartment)
        Me.grpHomeDir.Location = New System.Drawing.Point(12, 198)
        Me.grpHomeDir.Name = "grpHomeDir"
        Me.grpHomeDir.Size = New System.Drawing.Size(460, 101)
        Me.grpHomeDir.TabIndex = 1
        Me.grpHomeDir.TabStop = False
        Me.grpHomeDir.Text = "Home Folder"
        '
        'grpOU
        '
        Me.grpOU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOU.Controls.Add(Me.lblRecursionDepth)
        Me.grpOU.Controls.Add(Me.numDepartmentDepth)
        Me.grpOU.Controls.Add(Me.numUserDepth)
        Me.grpOU.Controls.Add(Me.numLocationDepth)
        Me.grpOU.Controls.Add(Me.chkRestrictOU)
        Me.grpOU.Controls.Add(Me.btnBrowseUserOU)
        Me.grpOU.Controls.Add(Me.btnBrowseOffboard)
        Me.grpOU.Controls.Add(Me.btnBrowseLocationOU)
        Me.grpOU.Controls.Add(Me.btnBrowseParentOU)
        Me.grpOU.Controls.Add(Me.txtRootOU)
        Me.grpOU.Controls.Add(Me.txtUserOU)
        Me.grpOU.Controls.Add(Me.txtOffboardOU)
        Me.grpOU.Controls.Add(Me.btnBrowseDeptOU)
        Me.grpOU.Controls.Add(Me.txtLocationOU)
        Me.grpOU.Controls.Add(Me.lblUserOU)
        Me.grpOU.Controls.Add(Me.txtDeptOU)
        Me.grpOU.Controls.Add(Me.lblOffboardOU)
        Me.grpOU.Controls.Add(Me.lblDeptOU)
        Me.grpOU.Controls.Add(Me.lblLocationOU)
        Me.grpOU.Controls.Add(Me.lblRootOU)
        Me.grpOU.Location = New System.Drawing.Point(12, 12)
        Me.grpOU.Name = "grpOU"
        Me.grpOU.Size = New System.Drawing.Size(460, 180)
        Me.grpOU.TabIndex = 0
        Me.grpOU.TabStop = False
        Me.grpOU.Text = "OU Settings"
        '
        'lblRecursionDepth
        '
        Me.lblRecursionDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecursionDepth.AutoSize = True
        Me.lblRecursionDepth.Location = New System.Drawing.Point(339, 54)
        Me.lblRecursionDepth.Name = "lblRecursionDepth"
        Me.lblRecursionDepth.Size = New System.Drawing.Size(36, 13)
        Me.lblRecursionDepth.TabIndex = 14
        Me.lblRecursionDepth.Text = "Depth"
        '
        'numDepartmentDepth
        '
        Me.numDepartmentDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numDepartmentDepth.Location = New System.Drawing.Point(341, 99)
        Me.numDepartmentDepth.Name = "numDepartmentDepth"
        Me.numDepartmentDepth.Size = New System.Drawing.Size(32, 20)
        Me.numDepartmentDepth.TabIndex = 7
        Me.numDepartmentDepth.Tag = "DepOU_Depth"
        '
        'numLocationDepth
        '
        Me.numLocationDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numLocationDepth.Location = New System.Drawing.Point(341, 128)
        Me.numLocationDepth.Name = "numLocationDepth"
        Me.numLocationDepth.Size = New System.Drawing.Size(32, 20)
        Me.numLocationDepth.TabIndex = 10
        Me.numLocationDepth.Tag = "LocationOU_Depth"
        '
        'chkRestrictOU
        '
        Me.chkRestrictOU.AutoSize = True
        Me.chkRestrictOU.Location = New System.Drawing.Point(96, 47)
        Me.chkRestrictOU.Name = "chkRestrictOU"
        Me.chkRestrictOU.Size = New System.Drawing.Size(212, 17)
        Me.chkRestrictOU.TabIndex = 2
        Me.chkRestrictOU.Tag = "RestrictSearch"
        Me.chkRestrictOU.Text = "Restrict Directory Searches to Root OU"
        Me.chkRestrictOU.UseVisualStyleBackColor = True
        '
        'btnBrowseOffboard
        '
        Me.btnBrowseOffboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseOffboard.Location = New System.Drawing.Point(379, 155)
        Me.btnBrowseOffboard.Name = "btnBrowseOffboard"
        Me.btnBrowseOffboard.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseOffboard.TabIndex = 11
        Me.btnBrowseOffboard.Text = "Browse"
        Me.btnBrowseOffboard.UseVisualStyleBackColor = True
        '
        'btnBrowseParentOU
        '
        Me.btnBrowseParentOU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseParentOU.Location = New System.Drawing.Point(379, 19)
        Me.btnBrowseParentOU.Name = "btnBrowseParentOU"
        Me.btnBrowseParentOU.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseParentOU.TabIndex = 1
        Me.btnBrowseParentOU.Text = "Browse"
        Me.btnBrowseParentOU.UseVisualStyleBackColor = True
        '
        'txtOffboardOU
        '
        Me.txtOffboardOU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOffboardOU.Location = New System.Drawing.Point(96, 158)
        Me.txtOffboardOU.Name = "txtOffboardOU"
        Me.txtOffboardOU.ReadOnly = True
        Me.txtOffboardOU.Size = New System.Drawing.Size(277, 20)
        Me.txtOffboardOU.TabIndex = 9
        Me.txtOffboardOU.Tag = "OffboardOU"
        Me.ToolTipSettings.SetToolTip(Me.txtOffboardOU, "OU where Offboarded accounts are moved. If left blank, Offboarded accounts are no" & _
        "t moved.")
        '
        'lblOffboardOU
        '
        Me.lblOffboardOU.AutoSize = True
        Me.lblOffboardOU.Location = New System.Drawing.Point(6, 160)
        Me.lblOffboardOU.Name = "lblOffboardOU"
        Me.lblOffboardOU.Size = New System.Drawing.Size(82, 13)
        Me.lblOffboardOU.TabIndex = 1
        Me.lblOffboardOU.Text = "Offboarded OU:"
        '
        'lblRootOU
        '
        Me.lblRootOU.AutoSize = True
        Me.lblRootOU.Location = New System.Drawing.Point(6, 24)
        Me.lblRootOU.Name = "lblRootOU"
        Me.lblRootOU.Size = New System.Drawing.Size(52, 13)
        Me.lblRootOU.TabIndex = 1
        Me.lblRootOU.Text = "Root OU:"
        '
        'btnDebug
        '
        Me.btnDebug.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebug.Location = New System.Drawing.Point(12, 555)
        Me.btnDebug.Name = "btnDebug"
        Me.btnDebug.Size = New System.Drawing.Size(75, 23)
        Me.btnDebug.TabIndex = 9
        Me.btnDebug.Text = "Debug"
        Me.btnDebug.UseVisualStyleBackColor = True
        Me.btnDebug.Visible = False
        '
        'grpSecurity
        '
        Me.grpSecurity.Controls.Add(Me.chkOffboardPassReset)
        Me.grpSecurity.Controls.Add(Me.chkAccountSecEnforcement)
        Me.grpSecurity.Controls.Add(Me.chkRequireAuth)
        Me.grpSecurity.Controls.Add(Me.btnSecSettings)
        Me.grpSecurity.Controls.Add(Me.btnSecApp)
        Me.grpSecurity.Location = New System.Drawing.Point(12, 454)
        Me.grpSecurity.Name = "grpSecurity"
        Me.grpSecurity.Size = New System.Drawing.Size(249, 94)
        Me.grpSecurity.TabIndex = 3
        Me.grpSecurity.TabStop = False
        Me.grpSecurity.Text = "Security"
        '
        'grpNameConvention
        '
        Me.grpNameConvention.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNameConvention.Controls.Add(Me.lblAccountTypes)
        Me.grpNameConvention.Controls.Add(Me.lblHashLength)
        Me.grpNameConvention.Controls.Add(Me.chkAutoTruncate)
        Me.grpNameConvention.Controls.Add(Me.numHashLength)
        Me.grpNameConvention.Controls.Add(Me.btnCustomAccountTypes)
        Me.grpNameConvention.Controls.Add(Me.txtNCSec)
        Me.grpNameConvention.Controls.Add(Me.Label3)
        Me.grpNameConvention.Controls.Add(Me.txtNCPri)
        Me.grpNameConvention.Controls.Add(Me.lblNCPrimary)
        Me.grpNameConvention.Controls.Add(Me.drgLast)
        Me.grpNameConvention.Controls.Add(Me.drgFirst)
        Me.grpNameConvention.Controls.Add(Me.drgMInitial)
        Me.grpNameConvention.Controls.Add(Me.drgFInitial)
        Me.grpNameConvention.Controls.Add(Me.drgLInitial)
        Me.grpNameConvention.Controls.Add(Me.drgHash)
        Me.grpNameConvention.Controls.Add(Me.drgEmployeeID)
        Me.grpNameConvention.Location = New System.Drawing.Point(12, 305)
        Me.grpNameConvention.Name = "grpNameConvention"
        Me.grpNameConvention.Size = New System.Drawing.Size(460, 143)
        Me.grpNameConvention.TabIndex = 2
        Me.grpNameConvention.TabStop = False
        Me.grpNameConvention.Text = "User Naming Convention"
        '
        'lblAccountTypes
        '
        Me.lblAccountTypes.AutoSize = True
        Me.lblAccountTypes.Location = New System.Drawing.Point(375, 98)
        Me.lblAccountTypes.Name = "lblAccountTypes"
        Me.lblAccountTypes.Size = New System.Drawing.Size(79, 13)
        Me.lblAccountTypes.TabIndex = 6
        Me.lblAccountTypes.Text = "Account Types"
        '
        'lblHashLength
        '
        Me.lblHashLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHashLength.AutoSize = True
        Me.lblHashLength.Location = New System.Drawing.Point(59, 119)
        Me.lblHashLength.Name = "lblHashLength"
        Me.lblHashLength.Size = New System.Drawing.Size(68, 13)
        Me.lblHashLength.TabIndex = 4
        Me.lblHashLength.Text = "Hash Length"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Secondary:"
        '
        'lblNCPrimary
        '
        Me.lblNCPrimary.AutoSize = True
        Me.lblNCPrimary.Location = New System.Drawing.Point(6, 45)
        Me.lblNCPrimary.Name = "lblNCPrimary"
        Me.lblNCPrimary.Size = New System.Drawing.Size(44, 13)
        Me.lblNCPrimary.TabIndex = 1
        Me.lblNCPrimary.Text = "Primary:"
        '
        'drgHash
        '
        Me.drgHash.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgHash.AutoSize = True
        Me.drgHash.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgHash.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgHash.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgHash.Location = New System.Drawing.Point(410, 25)
        Me.drgHash.Name = "drgHash"
        Me.drgHash.Size = New System.Drawing.Size(44, 14)
        Me.drgHash.TabIndex = 4
        Me.drgHash.Tag = "NamingConvention"
        Me.drgHash.Text = "<HASH>"
        '
        'chkOffboardPassReset
        '
        Me.chkOffboardPassReset.AutoSize = True
        Me.chkOffboardPassReset.Location = New System.Drawing.Point(6, 71)
        Me.chkOffboardPassReset.Name = "chkOffboardPassReset"
        Me.chkOffboardPassReset.Size = New System.Drawing.Size(227, 17)
        Me.chkOffboardPassReset.TabIndex = 4
        Me.chkOffboardPassReset.Tag = "OffboardPassReset"
        Me.chkOffboardPassReset.Text = "Reset Passwords on Offboarded Accounts"
        Me.chkOffboardPassReset.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 590)
        Me.Controls.Add(Me.grpNameConvention)
        Me.Controls.Add(Me.grpSecurity)
        Me.Controls.Add(Me.btnDebug)
        Me.Controls.Add(Me.grpOU)
        Me.Controls.Add(Me.grpHomeDir)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.MinimumSize = New System.Drawing.Size(500, 580)
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        CType(Me.numUserDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHashLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHomeDir.ResumeLayout(False)
        Me.grpHomeDir.PerformLayout()
        Me.grpOU.ResumeLayout(False)
        Me.grpOU.PerformLayout()
        CType(Me.numDepartmentDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLocationDepth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSecurity.ResumeLayout(False)
        Me.grpSecurity.PerformLayout()
        Me.grpNameConvention.ResumeLayout(False)
        Me.grpNameConvention.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblUserOU As System.Windows.Forms.Label
    Friend WithEvents lblLocationOU As System.Windows.Forms.Label
    Friend WithEvents txtUserOU As System.Windows.Forms.TextBox
    Friend WithEvents txtLocationOU As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseUserOU As System.Windows.Forms.Button
    Friend WithEvents btnBrowseLocationOU As System.Windows.Forms.Button
    Friend WithEvents ToolTipSettings As System.Windows.Forms.ToolTip
    Friend WithEvents btnBrowseDeptOU As System.Windows.Forms.Button
    Friend WithEvents lblDeptOU As System.Windows.Forms.Label
    Friend WithEvents txtDeptOU As System.Windows.Forms.TextBox
    Friend WithEvents chkRequireAuth As System.Windows.Forms.CheckBox
    Friend WithEvents lblUNC As System.Windows.Forms.Label
    Friend WithEvents txtUNC As System.Windows.Forms.TextBox
    Friend WithEvents drgDepartment As System.Windows.Forms.Label
    Friend WithEvents drgOffice As System.Windows.Forms.Label
    Friend WithEvents drgUsername As System.Windows.Forms.Label
    Friend WithEvents lblHomeDrive As System.Windows.Forms.Label
    Friend WithEvents cboHomeDrive As System.Windows.Forms.ComboBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents chkChangeHomeDrive As System.Windows.Forms.CheckBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents grpHomeDir As System.Windows.Forms.GroupBox
    Friend WithEvents grpOU As System.Windows.Forms.GroupBox
    Friend WithEvents btnDebug As System.Windows.Forms.Button
    Friend WithEvents btnSecSettings As System.Windows.Forms.Button
    Friend WithEvents btnSecApp As System.Windows.Forms.Button
    Friend WithEvents grpSecurity As System.Windows.Forms.GroupBox
    Friend WithEvents grpNameConvention As System.Windows.Forms.GroupBox
    Friend WithEvents txtNCPri As System.Windows.Forms.TextBox
    Friend WithEvents lblNCPrimary As System.Windows.Forms.Label
    Friend WithEvents drgLast As System.Windows.Forms.Label
    Friend WithEvents drgFirst As System.Windows.Forms.Label
    Friend WithEvents drgMInitial As System.Windows.Forms.Label
    Friend WithEvents drgFInitial As System.Windows.Forms.Label
    Friend WithEvents drgLInitial As System.Windows.Forms.Label
    Friend WithEvents drgEmployeeID As System.Windows.Forms.Label
    Friend WithEvents txtNCSec As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnBrowseParentOU As System.Windows.Forms.Button
    Friend WithEvents txtRootOU As System.Windows.Forms.TextBox
    Friend WithEvents lblRootOU As System.Windows.Forms.Label
    Friend WithEvents chkRestrictOU As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountSecEnforcement As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableHomeFolder As System.Windows.Forms.CheckBox
    Friend WithEvents drgHash As System.Windows.Forms.Label
    Friend WithEvents numLocationDepth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRecursionDepth As System.Windows.Forms.Label
    Friend WithEvents numDepartmentDepth As System.Windows.Forms.NumericUpDown
    Friend WithEvents numUserDepth As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnCustomAccountTypes As System.Windows.Forms.Button
    Friend WithEvents numHashLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHashLength As System.Windows.Forms.Label
    Friend WithEvents chkAutoTruncate As System.Windows.Forms.CheckBox
    Friend WithEvents lblAccountTypes As System.Windows.Forms.Label
    Friend WithEvents btnBrowseOffboard As System.Windows.Forms.Button
    Friend WithEvents txtOffboardOU As System.Windows.Forms.TextBox
    Friend WithEvents lblOffboardOU As System.Windows.Forms.Label
    Friend WithEvents chkOffboardPassReset As System.Windows.Forms.CheckBox
End Class
