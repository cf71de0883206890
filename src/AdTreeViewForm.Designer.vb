<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdTreeViewForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdTreeViewForm))
        Me.DomainTreeView = New System.Windows.Forms.TreeView()
        Me.AdImages = New System.Windows.Forms.ImageList(Me.components)
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.ContainerLbl = New System.Windows.Forms.Label()
        Me.TitleLbl = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.SelectedContainerBox = New System.Windows.Forms.TextBox()
        Me.btnDebug = New System.Windows.Forms.Button()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DomainTreeView
        '
        Me.DomainTreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DomainTreeView.HideSelection = False
        Me.DomainTreeView.ImageIndex = 0
        Me.DomainTreeView.ImageList = Me.AdImages
        Me.DomainTreeView.Location = New System.Drawing.Point(12, 44)
        Me.DomainTreeView.Name = "DomainTreeView"
        Me.DomainTreeView.SelectedImageIndex = 0
        Me.DomainTreeView.Size = New System.Drawing.Size(440, 309)
        Me.DomainTreeView.TabIndex = 0
        '
        'AdImages
        '
        Me.AdImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.AdImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.AdImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(296, 397)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(377, 397)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'ContainerLbl
        '
        Me.ContainerLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ContainerLbl.AutoSize = True
        Me.ContainerLbl.Location = New System.Drawing.Point(9, 367)
        Me.ContainerLbl.Name = "ContainerLbl"
        Me.ContainerLbl.Size = New System.Drawing.Size(100, 13)
        Me.ContainerLbl.TabIndex = 3
        Me.ContainerLbl.Text = "Selected Container:"
        '
        'TitleLbl
        '
        Me.TitleLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLbl.Location = New System.Drawing.Point(9, 13)
        Me.TitleLbl.Name = "TitleLbl"
        Me.TitleLbl.Size = New System.Drawing.Size(443, 28)
        Me.TitleLbl.TabIndex = 4
        Me.TitleLbl.Text = "Select an Active Directory container"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLbl, Me.ProgBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 430)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(464, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLbl
        '
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.Size = New System.Drawing.Size(126, 17)
        Me.StatusLbl.Text = "Loading domain tree..."
        '
        'ProgBar
        '
        Me.ProgBar.MarqueeAnimationSpeed = 40
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(180, 16)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgBar.Visible = False
        '
        'SelectedContainerBox
        '
        Me.SelectedContainerBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectedContainerBox.Location = New System.Drawing.Point(115, 364)
        Me.SelectedContainerBox.Name = "SelectedContainerBox"
        Me.SelectedContainerBox.ReadOnly = True
        Me.SelectedContainerBox.Size = New System.Drawing.Size(337, 20)
        Me.SelectedContainerBox.TabIndex = 1
        Me.SelectedContainerBox.TabStop = False
        '
        'btnDebug
        '
        Me.btnDebug.Enabled = False
        Me.btnDebug.Location = New System.Drawing.Point(12, 397)
        Me.btnDebug.Name = "btnDebug"
        Me.btnDebug.Size = New System.Drawing.Size(75, 23)
        Me.btnDebug.TabIndex = 6
        Me.btnDebug.Text = "Debug"
        Me.btnDebug.UseVisualStyleBackColor = True
        Me.btnDebug.Visible = False
        '
        'AdTreeViewForm
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(464, 452)
        Me.Controls.Add(Me.btnDebug)
        Me.Controls.Add(Me.SelectedContainerBox)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TitleLbl)
        Me.Controls.Add(Me.ContainerLbl)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.DomainTreeView)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "AdTreeViewForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Container"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DomainTreeView As System.Windows.Forms.TreeView
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents ContainerLbl As System.Windows.Forms.Label
    Friend WithEvents TitleLbl As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SelectedContainerBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents AdImages As System.Windows.Forms.ImageList
    Friend WithEvents btnDebug As System.Windows.Forms.Button
End Class
