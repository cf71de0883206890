<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExpire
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
        Me.dtpExpire = New System.Windows.Forms.DateTimePicker()
        Me.calExpire = New System.Windows.Forms.MonthCalendar()
        Me.numUnits = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboUnits = New System.Windows.Forms.ComboBox()
        Me.rdoAccountExpires = New System.Windows.Forms.RadioButton()
        Me.rdoNever = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.numUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpExpire
        '
        Me.dtpExpire.Enabled = False
        Me.dtpExpire.Location = New System.Drawing.Point(79, 42)
        Me.dtpExpire.Name = "dtpExpire"
        Me.dtpExpire.ShowUpDown = True
        Me.dtpExpire.Size = New System.Drawing.Size(200, 20)
        Me.dtpExpire.TabIndex = 0
        '
        'calExpire
        '
        Me.calExpire.BackColor = System.Drawing.SystemColors.Window
        Me.calExpire.Enabled = False
        Me.calExpire.ForeColor = System.Drawing.SystemColors.WindowText
        Me.calExpire.Location = New System.Drawing.Point(36, 74)
        Me.calExpire.MaxSelectionCount = 1
        Me.calExpire.Name = "calExpire"
        Me.calExpire.ShowTodayCircle = False
        Me.calExpire.TabIndex = 1
        '
        'numUnits
        '
        Me.numUnits.Enabled = False
        Me.numUnits.Location = New System.Drawing.Point(112, 244)
        Me.numUnits.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numUnits.Name = "numUnits"
        Me.numUnits.Size = New System.Drawing.Size(39, 20)
        Me.numUnits.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(145, 287)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Location = New System.Drawing.Point(83, 244)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 20)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "+"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboUnits)
        Me.GroupBox1.Controls.Add(Me.rdoAccountExpires)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.rdoNever)
        Me.GroupBox1.Controls.Add(Me.dtpExpire)
        Me.GroupBox1.Controls.Add(Me.numUnits)
        Me.GroupBox1.Controls.Add(Me.calExpire)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(289, 274)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'cboUnits
        '
        Me.cboUnits.Enabled = False
        Me.cboUnits.FormattingEnabled = True
        Me.cboUnits.Items.AddRange(New Object() {"Days", "Months", "Years"})
        Me.cboUnits.Location = New System.Drawing.Point(158, 242)
        Me.cboUnits.Name = "cboUnits"
        Me.cboUnits.Size = New System.Drawing.Size(63, 21)
        Me.cboUnits.TabIndex = 7
        '
        'rdoAccountExpires
        '
        Me.rdoAccountExpires.AutoSize = True
        Me.rdoAccountExpires.Location = New System.Drawing.Point(14, 42)
        Me.rdoAccountExpires.Name = "rdoAccountExpires"
        Me.rdoAccountExpires.Size = New System.Drawing.Size(59, 17)
        Me.rdoAccountExpires.TabIndex = 1
        Me.rdoAccountExpires.Text = "End of:"
        Me.rdoAccountExpires.UseVisualStyleBackColor = True
        '
        'rdoNever
        '
        Me.rdoNever.AutoSize = True
        Me.rdoNever.Checked = True
        Me.rdoNever.Location = New System.Drawing.Point(14, 19)
        Me.rdoNever.Name = "rdoNever"
        Me.rdoNever.Size = New System.Drawing.Size(91, 17)
        Me.rdoNever.TabIndex = 0
        Me.rdoNever.TabStop = True
        Me.rdoNever.Text = "Never Expires"
        Me.rdoNever.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(226, 287)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmExpire
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(313, 322)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmExpire"
        Me.ShowIcon = False
        Me.Text = "Expire Date"
        CType(Me.numUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtpExpire As System.Windows.Forms.DateTimePicker
    Friend WithEvents calExpire As System.Windows.Forms.MonthCalendar
    Friend WithEvents numUnits As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAccountExpires As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNever As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboUnits As System.Windows.Forms.ComboBox
End Class
