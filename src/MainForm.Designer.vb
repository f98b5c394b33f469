<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.RefreshBtn = New System.Windows.Forms.Button()
        Me.TypeBox = New System.Windows.Forms.ComboBox()
        Me.TypeLbl = New System.Windows.Forms.Label()
        Me.ResultsDGV = New System.Windows.Forms.DataGridView()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendFeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisitMyWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.DgvMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectColumnsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.NameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreatedCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeletedCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SidCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuidCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ResultsDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DgvMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'RefreshBtn
        '
        Me.RefreshBtn.Location = New System.Drawing.Point(280, 57)
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.Size = New System.Drawing.Size(75, 23)
        Me.RefreshBtn.TabIndex = 0
        Me.RefreshBtn.Text = "Find"
        Me.RefreshBtn.UseVisualStyleBackColor = True
        '
        'TypeBox
        '
        Me.TypeBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeBox.FormattingEnabled = True
        Me.TypeBox.Location = New System.Drawing.Point(142, 58)
        Me.TypeBox.Name = "TypeBox"
        Me.TypeBox.Size = New System.Drawing.Size(132, 21)
        Me.TypeBox.TabIndex = 1
        '
        'TypeLbl
        '
        Me.TypeLbl.AutoSize = True
        Me.TypeLbl.Location = New System.Drawing.Point(70, 61)
        Me.TypeLbl.Name = "TypeLbl"
        Me.TypeLbl.Size = New System.Drawing.Size(68, 13)
        Me.TypeLbl.TabIndex = 2
        Me.TypeLbl.Text = "Object Type:"
        '
        'ResultsDGV
        '
        Me.ResultsDGV.AllowUserToAddRows = False
        Me.ResultsDGV.AllowUserToDeleteRows = False
        Me.ResultsDGV.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ResultsDGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ResultsDGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ResultsDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultsDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImageCol, Me.NameCol, Me.TypeCol, Me.CreatedCol, Me.DeletedCol, Me.SidCol, Me.GuidCol, Me.ParentCol})
        Me.ResultsDGV.ContextMenuStrip = Me.DgvMenu
        Me.ResultsDGV.Location = New System.Drawing.Point(12, 95)
        Me.ResultsDGV.Name = "ResultsDGV"
        Me.ResultsDGV.ReadOnly = True
        Me.ResultsDGV.RowHeadersVisible = False
        Me.ResultsDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResultsDGV.Size = New System.Drawing.Size(710, 288)
        Me.ResultsDGV.TabIndex = 3
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(734, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectColumnsToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'SelectColumnsToolStripMenuItem
        '
        Me.SelectColumnsToolStripMenuItem.Name = "SelectColumnsToolStripMenuItem"
        Me.SelectColumnsToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SelectColumnsToolStripMenuItem.Text = "Select Columns..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendFeedbackToolStripMenuItem, Me.VisitMyWebsiteToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.ToolStripSeparator2, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'SendFeedbackToolStripMenuItem
        '
        Me.SendFeedbackToolStripMenuItem.Image = My.Resources.Resources.mail_16
        Me.SendFeedbackToolStripMenuItem.Name = "SendFeedbackToolStripMenuItem"
        Me.SendFeedbackToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SendFeedbackToolStripMenuItem.Text = "Send Feedback"
        '
        'VisitMyWebsiteToolStripMenuItem
        '
        Me.VisitMyWebsiteToolStripMenuItem.Image = My.Resources.Resources.world_next_16
        Me.VisitMyWebsiteToolStripMenuItem.Name = "VisitMyWebsiteToolStripMenuItem"
        Me.VisitMyWebsiteToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.VisitMyWebsiteToolStripMenuItem.Text = "Visit My Website"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check For Updates"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(173, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLbl, Me.ProgBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 403)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(734, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLbl
        '
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.Size = New System.Drawing.Size(38, 17)
        Me.StatusLbl.Text = "Ready"
        '
        'ProgBar
        '
        Me.ProgBar.MarqueeAnimationSpeed = 60
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(170, 16)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgBar.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.trash_zoom_48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'DgvMenu
        '
        Me.DgvMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectColumnsToolStripMenuItem1})
        Me.DgvMenu.Name = "DgvMenu"
        Me.DgvMenu.Size = New System.Drawing.Size(170, 26)
        '
        'SelectColumnsToolStripMenuItem1
        '
        Me.SelectColumnsToolStripMenuItem1.Name = "SelectColumnsToolStripMenuItem1"
        Me.SelectColumnsToolStripMenuItem1.Size = New System.Drawing.Size(169, 22)
        Me.SelectColumnsToolStripMenuItem1.Text = "Select Columns..."
        '
        'ImageCol
        '
        Me.ImageCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImageCol.FillWeight = 30.0!
        Me.ImageCol.HeaderText = ""
        Me.ImageCol.Name = "ImageCol"
        Me.ImageCol.ReadOnly = True
        Me.ImageCol.Width = 5
        '
        'NameCol
        '
        Me.NameCol.FillWeight = 70.0!
        Me.NameCol.HeaderText = "Name"
        Me.NameCol.Name = "NameCol"
        Me.NameCol.ReadOnly = True
        '
        'TypeCol
        '
        Me.TypeCol.FillWeight = 60.0!
        Me.TypeCol.HeaderText = "Type"
        Me.TypeCol.Name = "TypeCol"
        Me.TypeCol.ReadOnly = True
        '
        'CreatedCol
        '
        Me.CreatedCol.FillWeight = 70.0!
        Me.CreatedCol.HeaderText = "Created"
        Me.CreatedCol.Name = "CreatedCol"
        Me.CreatedCol.ReadOnly = True
        '
        'DeletedCol
        '
        Me.DeletedCol.FillWeight = 70.0!
        Me.DeletedCol.HeaderText = "Deleted"
        Me.DeletedCol.Name = "DeletedCol"
        Me.DeletedCol.ReadOnly = True
        '
        'SidCol
        '
        Me.SidCol.FillWeight = 80.0!
        Me.SidCol.HeaderText = "SID"
        Me.SidCol.Name = "SidCol"
        Me.SidCol.ReadOnly = True
        '
        'GuidCol
        '
        Me.GuidCol.FillWeight = 80.0!
        Me.GuidCol.HeaderText = "GUID"
        Me.GuidCol.Name = "GuidCol"
        Me.GuidCol.ReadOnly = True
        Me.GuidCol.Visible = False
        '
        'ParentCol
        '
        Me.ParentCol.HeaderText = "Last Known Location"
        Me.ParentCol.Name = "ParentCol"
        Me.ParentCol.ReadOnly = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 425)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ResultsDGV)
        Me.Controls.Add(Me.TypeLbl)
        Me.Controls.Add(Me.TypeBox)
        Me.Controls.Add(Me.RefreshBtn)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(584, 459)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "View Deleted Active Directory Objects - Vendor.example"
        CType(Me.ResultsDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DgvMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RefreshBtn As System.Windows.Forms.Button
    Friend WithEvents TypeBox As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLbl As System.Windows.Forms.Label
    Friend WithEvents ResultsDGV As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendFeedbackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisitMyWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DgvMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SelectColumnsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageCol As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents NameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreatedCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeletedCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SidCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GuidCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParentCol As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
