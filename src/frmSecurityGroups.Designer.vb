<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSecurityGroups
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
        Me.mnuThumbnailPhoto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvwGroups = New System.Windows.Forms.ListView()
        Me.GroupName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupOU = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuGroups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblMemberOf = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.grpGroups = New System.Windows.Forms.GroupBox()
        Me.btnRemoveGroups = New System.Windows.Forms.Button()
        Me.btnAddGroups = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnDebug = New System.Windows.Forms.Button()
        Me.mnuThumbnailPhoto.SuspendLayout()
        Me.mnuGroups.SuspendLayout()
        Me.grpGroups.SuspendLayout()
        Me.SuspendLayout()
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
        Me.lvwGroups.Size = New System.Drawing.Size(407, 164)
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
        Me.btnCancel.Location = New System.Drawing.Point(276, 231)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(357, 231)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'grpGroups
        '
        Me.grpGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGroups.Controls.Add(Me.lblMemberOf)
        Me.grpGroups.Controls.Add(Me.lvwGroups)
        Me.grpGroups.Controls.Add(Me.btnRemoveGroups)
        Me.grpGroups.Controls.Add(Me.btnAddGroups)
        Me.grpGroups.Location = New System.Drawing.Point(12, 12)
        Me.grpGroups.Name = "grpGroups"
        Me.grpGroups.Size = New System.Drawing.Size(420, 213)
        Me.grpGroups.TabIndex = 1
        Me.grpGroups.TabStop = False
        Me.grpGroups.Text = "Groups"
        '
        'btnRemoveGroups
        '
        Me.btnRemoveGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveGroups.Location = New System.Drawing.Point(339, 14)
        Me.btnRemoveGroups.Name = "btnRemoveGroups"
        Me.btnRemoveGroups.Size = New System.Drawing.Size(75, 23)
        Me.btnRemoveGroups.TabIndex = 1
        Me.btnRemoveGroups.Text = "&Remove"
        Me.ToolTip1.SetToolTip(Me.btnRemoveGroups, "Remove user from group.")
        Me.btnRemoveGroups.UseVisualStyleBackColor = True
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
        'ToolTip1
        '
        Me.ToolTip1.Active = False
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 50
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Location = New System.Drawing.Point(276, 631)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 27
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        Me.btnUpdate.Visible = False
        '
        'btnDebug
        '
        Me.btnDebug.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebug.Location = New System.Drawing.Point(12, 231)
        Me.btnDebug.Name = "btnDebug"
        Me.btnDebug.Size = New System.Drawing.Size(75, 23)
        Me.btnDebug.TabIndex = 28
        Me.btnDebug.Text = "Debug"
        Me.btnDebug.UseVisualStyleBackColor = True
        Me.btnDebug.Visible = False
        '
        'frmSecurityGroups
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(444, 266)
        Me.Controls.Add(Me.btnDebug)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.grpGroups)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Name = "frmSecurityGroups"
        Me.Text = "Security Groups"
        Me.mnuThumbnailPhoto.ResumeLayout(False)
        Me.mnuGroups.ResumeLayout(False)
        Me.grpGroups.ResumeLayout(False)
        Me.grpGroups.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwGroups As System.Windows.Forms.ListView
    Friend WithEvents GroupName As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupOU As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblMemberOf As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents grpGroups As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddGroups As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuGroups As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRemoveGroups As System.Windows.Forms.Button
    Friend WithEvents mnuThumbnailPhoto As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnDebug As System.Windows.Forms.Button
End Class
