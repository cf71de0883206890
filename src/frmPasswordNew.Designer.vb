<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPasswordNew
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
        Me.lblNewPass = New System.Windows.Forms.Label()
        Me.lblConfirmPass = New System.Windows.Forms.Label()
        Me.txtNewPass = New System.Windows.Forms.TextBox()
        Me.txtConfirmPass = New System.Windows.Forms.TextBox()
        Me.chkChangePassword = New System.Windows.Forms.CheckBox()
        Me.btnFinished = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBackToApp = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblCreateIn2 = New System.Windows.Forms.Label()
        Me.lblCreateIn1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnBackToPass = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.lblClickFinish = New System.Windows.Forms.Label()
        Me.txtSummary = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkUserChangePass = New System.Windows.Forms.CheckBox()
        Me.chkPassNeverExpire = New System.Windows.Forms.CheckBox()
        Me.chkAccountDisabled = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNewPass
        '
        Me.lblNewPass.AutoSize = True
        Me.lblNewPass.Location = New System.Drawing.Point(20, 71)
        Me.lblNewPass.Name = "lblNewPass"
        Me.lblNewPass.Size = New System.Drawing.Size(80, 13)
        Me.lblNewPass.TabIndex = 0
        Me.lblNewPass.Text = "New password:"
        '
        'lblConfirmPass
        '
        Me.lblConfirmPass.AutoSize = True
        Me.lblConfirmPass.Location = New System.Drawing.Point(20, 97)
        Me.lblConfirmPass.Name = "lblConfirmPass"
        Me.lblConfirmPass.Size = New System.Drawing.Size(93, 13)
        Me.lblConfirmPass.TabIndex = 1
        Me.lblConfirmPass.Text = "Confirm password:"
        '
        'txtNewPass
        '
        Me.txtNewPass.Location = New System.Drawing.Point(153, 68)
        Me.txtNewPass.Name = "txtNewPass"
        Me.txtNewPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPass.Size = New System.Drawing.Size(227, 20)
        Me.txtNewPass.TabIndex = 2
        Me.txtNewPass.UseSystemPasswordChar = True
        '
        'txtConfirmPass
        '
        Me.txtConfirmPass.Location = New System.Drawing.Point(153, 94)
        Me.txtConfirmPass.Name = "txtConfirmPass"
        Me.txtConfirmPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPass.Size = New System.Drawing.Size(227, 20)
        Me.txtConfirmPass.TabIndex = 3
        Me.txtConfirmPass.UseSystemPasswordChar = True
        '
        'chkChangePassword
        '
        Me.chkChangePassword.AutoSize = True
        Me.chkChangePassword.Location = New System.Drawing.Point(23, 130)
        Me.chkChangePassword.Name = "chkChangePassword"
        Me.chkChangePassword.Size = New System.Drawing.Size(224, 17)
        Me.chkChangePassword.TabIndex = 4
        Me.chkChangePassword.Text = "User must change password at next logon"
        Me.chkChangePassword.UseVisualStyleBackColor = True
        '
        'btnFinished
        '
        Me.btnFinished.Location = New System.Drawing.Point(256, 11)
        Me.btnFinished.Name = "btnFinished"
        Me.btnFinished.Size = New System.Drawing.Size(75, 23)
        Me.btnFinished.TabIndex = 5
        Me.btnFinished.Text = "Finish"
        Me.btnFinished.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(337, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnBackToApp
        '
        Me.btnBackToApp.Location = New System.Drawing.Point(175, 11)
        Me.btnBackToApp.Name = "btnBackToApp"
        Me.btnBackToApp.Size = New System.Drawing.Size(75, 23)
        Me.btnBackToApp.TabIndex = 5
        Me.btnBackToApp.Text = "< Back"
        Me.btnBackToApp.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblCreateIn2)
        Me.Panel1.Controls.Add(Me.lblCreateIn1)
        Me.Panel1.Location = New System.Drawing.Point(-4, -6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(443, 68)
        Me.Panel1.TabIndex = 7
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.User32
        Me.PictureBox1.Location = New System.Drawing.Point(37, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'lblCreateIn2
        '
        Me.lblCreateIn2.AutoSize = True
        Me.lblCreateIn2.Location = New System.Drawing.Point(156, 30)
        Me.lblCreateIn2.Name = "lblCreateIn2"
        Me.lblCreateIn2.Size = New System.Drawing.Size(0, 13)
        Me.lblCreateIn2.TabIndex = 0
        '
        'lblCreateIn1
        '
        Me.lblCreateIn1.AutoSize = True
        Me.lblCreateIn1.Location = New System.Drawing.Point(98, 30)
        Me.lblCreateIn1.Name = "lblCreateIn1"
        Me.lblCreateIn1.Size = New System.Drawing.Size(52, 13)
        Me.lblCreateIn1.TabIndex = 0
        Me.lblCreateIn1.Text = "Create in:"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnNext)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnFinished)
        Me.Panel2.Controls.Add(Me.btnBackToApp)
        Me.Panel2.Controls.Add(Me.btnBackToPass)
        Me.Panel2.Location = New System.Drawing.Point(-4, 302)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(443, 52)
        Me.Panel2.TabIndex = 7
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(256, 11)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 13
        Me.btnNext.Text = "Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBackToPass
        '
        Me.btnBackToPass.Location = New System.Drawing.Point(175, 11)
        Me.btnBackToPass.Name = "btnBackToPass"
        Me.btnBackToPass.Size = New System.Drawing.Size(75, 23)
        Me.btnBackToPass.TabIndex = 5
        Me.btnBackToPass.Text = "< Back"
        Me.btnBackToPass.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(-5, -20)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(20, 370)
        Me.Panel3.TabIndex = 8
        '
        'pnlSummary
        '
        Me.pnlSummary.Controls.Add(Me.lblClickFinish)
        Me.pnlSummary.Controls.Add(Me.txtSummary)
        Me.pnlSummary.Location = New System.Drawing.Point(23, 68)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(391, 228)
        Me.pnlSummary.TabIndex = 10
        Me.pnlSummary.Visible = False
        '
        'lblClickFinish
        '
        Me.lblClickFinish.AutoSize = True
        Me.lblClickFinish.Location = New System.Drawing.Point(4, 7)
        Me.lblClickFinish.Name = "lblClickFinish"
        Me.lblClickFinish.Size = New System.Drawing.Size(282, 13)
        Me.lblClickFinish.TabIndex = 1
        Me.lblClickFinish.Text = "When you click Finish, the following object will be created:"
        '
        'txtSummary
        '
        Me.txtSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSummary.Enabled = False
        Me.txtSummary.Location = New System.Drawing.Point(4, 29)
        Me.txtSummary.Multiline = True
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.ReadOnly = True
        Me.txtSummary.Size = New System.Drawing.Size(384, 186)
        Me.txtSummary.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Location = New System.Drawing.Point(420, -15)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(20, 370)
        Me.Panel4.TabIndex = 11
        '
        'chkUserChangePass
        '
        Me.chkUserChangePass.AutoSize = True
        Me.chkUserChangePass.Enabled = False
        Me.chkUserChangePass.Location = New System.Drawing.Point(23, 154)
        Me.chkUserChangePass.Name = "chkUserChangePass"
        Me.chkUserChangePass.Size = New System.Drawing.Size(171, 17)
        Me.chkUserChangePass.TabIndex = 12
        Me.chkUserChangePass.Text = "User cannot change password"
        Me.chkUserChangePass.UseVisualStyleBackColor = True
        '
        'chkPassNeverExpire
        '
        Me.chkPassNeverExpire.AutoSize = True
        Me.chkPassNeverExpire.Enabled = False
        Me.chkPassNeverExpire.Location = New System.Drawing.Point(23, 177)
        Me.chkPassNeverExpire.Name = "chkPassNeverExpire"
        Me.chkPassNeverExpire.Size = New System.Drawing.Size(138, 17)
        Me.chkPassNeverExpire.TabIndex = 12
        Me.chkPassNeverExpire.Text = "Password never expires"
        Me.chkPassNeverExpire.UseVisualStyleBackColor = True
        '
        'chkAccountDisabled
        '
        Me.chkAccountDisabled.AutoSize = True
        Me.chkAccountDisabled.Location = New System.Drawing.Point(23, 200)
        Me.chkAccountDisabled.Name = "chkAccountDisabled"
        Me.chkAccountDisabled.Size = New System.Drawing.Size(118, 17)
        Me.chkAccountDisabled.TabIndex = 12
        Me.chkAccountDisabled.Text = "Account is disabled"
        Me.chkAccountDisabled.UseVisualStyleBackColor = True
        '
        'frmPasswordNew
        '
        Me.AcceptButton = Me.btnFinished
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 346)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkChangePassword)
        Me.Controls.Add(Me.txtConfirmPass)
        Me.Controls.Add(Me.txtNewPass)
        Me.Controls.Add(Me.lblConfirmPass)
        Me.Controls.Add(Me.lblNewPass)
        Me.Controls.Add(Me.chkAccountDisabled)
        Me.Controls.Add(Me.chkPassNeverExpire)
        Me.Controls.Add(Me.chkUserChangePass)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 380)
        Me.Name = "frmPasswordNew"
        Me.Text = "New User - Password"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNewPass As System.Windows.Forms.Label
    Friend WithEvents lblConfirmPass As System.Windows.Forms.Label
    Friend WithEvents txtNewPass As System.Windows.Forms.TextBox
    Friend WithEvents txtConfirmPass As System.Windows.Forms.TextBox
    Friend WithEvents chkChangePassword As System.Windows.Forms.CheckBox
    Friend WithEvents btnFinished As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBackToApp As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblCreateIn1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblCreateIn2 As System.Windows.Forms.Label
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents lblClickFinish As System.Windows.Forms.Label
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkUserChangePass As System.Windows.Forms.CheckBox
    Friend WithEvents chkPassNeverExpire As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBackToPass As System.Windows.Forms.Button
End Class
