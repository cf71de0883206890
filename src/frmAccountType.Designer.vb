<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountType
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
        Me.txtNCPri = New System.Windows.Forms.TextBox()
        Me.lblAccountTypeName = New System.Windows.Forms.Label()
        Me.txtAccountTypeName = New System.Windows.Forms.TextBox()
        Me.grpAccountTypes = New System.Windows.Forms.GroupBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.drgLast = New System.Windows.Forms.Label()
        Me.drgFirst = New System.Windows.Forms.Label()
        Me.drgMInitial = New System.Windows.Forms.Label()
        Me.drgFInitial = New System.Windows.Forms.Label()
        Me.drgLInitial = New System.Windows.Forms.Label()
        Me.drgHash = New System.Windows.Forms.Label()
        Me.drgEmployeeID = New System.Windows.Forms.Label()
        Me.cboAccountTypes = New System.Windows.Forms.ComboBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAbortNew = New System.Windows.Forms.Button()
        Me.btnAbortEdit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnDebug = New System.Windows.Forms.Button()
        Me.grpAccountTypes.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNCPri
        '
        Me.txtNCPri.AllowDrop = True
        Me.txtNCPri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNCPri.Enabled = False
        Me.txtNCPri.Location = New System.Drawing.Point(114, 74)
        Me.txtNCPri.Name = "txtNCPri"
        Me.txtNCPri.Size = New System.Drawing.Size(371, 20)
        Me.txtNCPri.TabIndex = 5
        Me.txtNCPri.Tag = "NamConPri"
        '
        'lblAccountTypeName
        '
        Me.lblAccountTypeName.AutoSize = True
        Me.lblAccountTypeName.Location = New System.Drawing.Point(6, 58)
        Me.lblAccountTypeName.Name = "lblAccountTypeName"
        Me.lblAccountTypeName.Size = New System.Drawing.Size(38, 13)
        Me.lblAccountTypeName.TabIndex = 12
        Me.lblAccountTypeName.Text = "Name:"
        '
        'txtAccountTypeName
        '
        Me.txtAccountTypeName.Enabled = False
        Me.txtAccountTypeName.Location = New System.Drawing.Point(6, 74)
        Me.txtAccountTypeName.Name = "txtAccountTypeName"
        Me.txtAccountTypeName.Size = New System.Drawing.Size(102, 20)
        Me.txtAccountTypeName.TabIndex = 4
        '
        'grpAccountTypes
        '
        Me.grpAccountTypes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAccountTypes.Controls.Add(Me.btnAdd)
        Me.grpAccountTypes.Controls.Add(Me.btnUpdate)
        Me.grpAccountTypes.Controls.Add(Me.btnNew)
        Me.grpAccountTypes.Controls.Add(Me.btnEdit)
        Me.grpAccountTypes.Controls.Add(Me.drgLast)
        Me.grpAccountTypes.Controls.Add(Me.drgFirst)
        Me.grpAccountTypes.Controls.Add(Me.drgMInitial)
        Me.grpAccountTypes.Controls.Add(Me.drgFInitial)
        Me.grpAccountTypes.Controls.Add(Me.drgLInitial)
        Me.grpAccountTypes.Controls.Add(Me.drgHash)
        Me.grpAccountTypes.Controls.Add(Me.drgEmployeeID)
        Me.grpAccountTypes.Controls.Add(Me.cboAccountTypes)
        Me.grpAccountTypes.Controls.Add(Me.btnRemove)
        Me.grpAccountTypes.Controls.Add(Me.txtAccountTypeName)
        Me.grpAccountTypes.Controls.Add(Me.txtNCPri)
        Me.grpAccountTypes.Controls.Add(Me.lblAccountTypeName)
        Me.grpAccountTypes.Controls.Add(Me.btnAbortNew)
        Me.grpAccountTypes.Controls.Add(Me.btnAbortEdit)
        Me.grpAccountTypes.Location = New System.Drawing.Point(12, 12)
        Me.grpAccountTypes.Name = "grpAccountTypes"
        Me.grpAccountTypes.Size = New System.Drawing.Size(491, 100)
        Me.grpAccountTypes.TabIndex = 0
        Me.grpAccountTypes.TabStop = False
        Me.grpAccountTypes.Text = "Account Types"
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Location = New System.Drawing.Point(329, 17)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        Me.btnAdd.Visible = False
        '
        'btnUpdate
        '
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Location = New System.Drawing.Point(329, 17)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 9
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        Me.btnUpdate.Visible = False
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(195, 17)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(114, 17)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'drgLast
        '
        Me.drgLast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgLast.AutoSize = True
        Me.drgLast.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgLast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgLast.Location = New System.Drawing.Point(165, 57)
        Me.drgLast.Name = "drgLast"
        Me.drgLast.Size = New System.Drawing.Size(40, 14)
        Me.drgLast.TabIndex = 17
        Me.drgLast.Tag = "NamingConvention"
        Me.drgLast.Text = "<LAST>"
        '
        'drgFirst
        '
        Me.drgFirst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgFirst.AutoSize = True
        Me.drgFirst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgFirst.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgFirst.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgFirst.Location = New System.Drawing.Point(115, 57)
        Me.drgFirst.Name = "drgFirst"
        Me.drgFirst.Size = New System.Drawing.Size(44, 14)
        Me.drgFirst.TabIndex = 18
        Me.drgFirst.Tag = "NamingConvention"
        Me.drgFirst.Text = "<FIRST>"
        '
        'drgMInitial
        '
        Me.drgMInitial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgMInitial.AutoSize = True
        Me.drgMInitial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgMInitial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgMInitial.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgMInitial.Location = New System.Drawing.Point(276, 57)
        Me.drgMInitial.Name = "drgMInitial"
        Me.drgMInitial.Size = New System.Drawing.Size(62, 14)
        Me.drgMInitial.TabIndex = 19
        Me.drgMInitial.Tag = "NamingConvention"
        Me.drgMInitial.Text = "<M.INITIAL>"
        '
        'drgFInitial
        '
        Me.drgFInitial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgFInitial.AutoSize = True
        Me.drgFInitial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgFInitial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgFInitial.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgFInitial.Location = New System.Drawing.Point(211, 57)
        Me.drgFInitial.Name = "drgFInitial"
        Me.drgFInitial.Size = New System.Drawing.Size(59, 14)
        Me.drgFInitial.TabIndex = 20
        Me.drgFInitial.Tag = "NamingConvention"
        Me.drgFInitial.Text = "<F.INITIAL>"
        '
        'drgLInitial
        '
        Me.drgLInitial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgLInitial.AutoSize = True
        Me.drgLInitial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgLInitial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgLInitial.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgLInitial.Location = New System.Drawing.Point(344, 57)
        Me.drgLInitial.Name = "drgLInitial"
        Me.drgLInitial.Size = New System.Drawing.Size(58, 14)
        Me.drgLInitial.TabIndex = 21
        Me.drgLInitial.Tag = "NamingConvention"
        Me.drgLInitial.Text = "<L.INITIAL>"
        '
        'drgHash
        '
        Me.drgHash.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgHash.AutoSize = True
        Me.drgHash.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgHash.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgHash.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgHash.Location = New System.Drawing.Point(441, 57)
        Me.drgHash.Name = "drgHash"
        Me.drgHash.Size = New System.Drawing.Size(44, 14)
        Me.drgHash.TabIndex = 22
        Me.drgHash.Tag = "NamingConvention"
        Me.drgHash.Text = "<HASH>"
        '
        'drgEmployeeID
        '
        Me.drgEmployeeID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drgEmployeeID.AutoSize = True
        Me.drgEmployeeID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.drgEmployeeID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.drgEmployeeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drgEmployeeID.Location = New System.Drawing.Point(408, 57)
        Me.drgEmployeeID.Name = "drgEmployeeID"
        Me.drgEmployeeID.Size = New System.Drawing.Size(27, 14)
        Me.drgEmployeeID.TabIndex = 23
        Me.drgEmployeeID.Tag = "NamingConvention"
        Me.drgEmployeeID.Text = "<ID>"
        '
        'cboAccountTypes
        '
        Me.cboAccountTypes.FormattingEnabled = True
        Me.cboAccountTypes.Location = New System.Drawing.Point(6, 19)
        Me.cboAccountTypes.Name = "cboAccountTypes"
        Me.cboAccountTypes.Size = New System.Drawing.Size(102, 21)
        Me.cboAccountTypes.TabIndex = 0
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Location = New System.Drawing.Point(410, 17)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "&Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAbortNew
        '
        Me.btnAbortNew.Enabled = False
        Me.btnAbortNew.Location = New System.Drawing.Point(195, 17)
        Me.btnAbortNew.Name = "btnAbortNew"
        Me.btnAbortNew.Size = New System.Drawing.Size(75, 23)
        Me.btnAbortNew.TabIndex = 7
        Me.btnAbortNew.Text = "Abort"
        Me.btnAbortNew.UseVisualStyleBackColor = True
        Me.btnAbortNew.Visible = False
        '
        'btnAbortEdit
        '
        Me.btnAbortEdit.Enabled = False
        Me.btnAbortEdit.Location = New System.Drawing.Point(114, 17)
        Me.btnAbortEdit.Name = "btnAbortEdit"
        Me.btnAbortEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnAbortEdit.TabIndex = 6
        Me.btnAbortEdit.Text = "Abort"
        Me.btnAbortEdit.UseVisualStyleBackColor = True
        Me.btnAbortEdit.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(347, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(428, 120)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 2
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnDebug
        '
        Me.btnDebug.Enabled = False
        Me.btnDebug.Location = New System.Drawing.Point(12, 120)
        Me.btnDebug.Name = "btnDebug"
        Me.btnDebug.Size = New System.Drawing.Size(75, 23)
        Me.btnDebug.TabIndex = 9
        Me.btnDebug.Text = "Debug"
        Me.btnDebug.UseVisualStyleBackColor = True
        Me.btnDebug.Visible = False
        '
        'frmAccountType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 155)
        Me.Controls.Add(Me.btnDebug)
        Me.Controls.Add(Me.grpAccountTypes)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Name = "frmAccountType"
        Me.Text = "Custom Account Types"
        Me.grpAccountTypes.ResumeLayout(False)
        Me.grpAccountTypes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtAccountTypeName As System.Windows.Forms.TextBox
    Friend WithEvents txtNCPri As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents grpAccountTypes As System.Windows.Forms.GroupBox
    Friend WithEvents cboAccountTypes As System.Windows.Forms.ComboBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents drgLast As System.Windows.Forms.Label
    Friend WithEvents drgFirst As System.Windows.Forms.Label
    Friend WithEvents drgMInitial As System.Windows.Forms.Label
    Friend WithEvents drgFInitial As System.Windows.Forms.Label
    Friend WithEvents drgLInitial As System.Windows.Forms.Label
    Friend WithEvents drgHash As System.Windows.Forms.Label
    Friend WithEvents drgEmployeeID As System.Windows.Forms.Label
    Friend WithEvents btnDebug As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnAbortEdit As System.Windows.Forms.Button
    Friend WithEvents btnAbortNew As System.Windows.Forms.Button
End Class
