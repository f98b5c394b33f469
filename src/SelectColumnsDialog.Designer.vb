<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectColumnsDialog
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
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.HiddenListbox = New System.Windows.Forms.ListBox()
        Me.VisibleListbox = New System.Windows.Forms.ListBox()
        Me.MoveToHiddenBtn = New System.Windows.Forms.Button()
        Me.MoveToVisibleBtn = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(295, 222)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(214, 222)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(231, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Visible Columns"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Hidden Columns"
        '
        'HiddenListbox
        '
        Me.HiddenListbox.FormattingEnabled = True
        Me.HiddenListbox.Location = New System.Drawing.Point(18, 66)
        Me.HiddenListbox.Name = "HiddenListbox"
        Me.HiddenListbox.Size = New System.Drawing.Size(129, 134)
        Me.HiddenListbox.Sorted = True
        Me.HiddenListbox.TabIndex = 4
        '
        'VisibleListbox
        '
        Me.VisibleListbox.FormattingEnabled = True
        Me.VisibleListbox.Location = New System.Drawing.Point(234, 66)
        Me.VisibleListbox.Name = "VisibleListbox"
        Me.VisibleListbox.Size = New System.Drawing.Size(131, 134)
        Me.VisibleListbox.Sorted = True
        Me.VisibleListbox.TabIndex = 5
        '
        'MoveToHiddenBtn
        '
        Me.MoveToHiddenBtn.Location = New System.Drawing.Point(153, 95)
        Me.MoveToHiddenBtn.Name = "MoveToHiddenBtn"
        Me.MoveToHiddenBtn.Size = New System.Drawing.Size(75, 23)
        Me.MoveToHiddenBtn.TabIndex = 6
        Me.MoveToHiddenBtn.Text = "<<<"
        Me.MoveToHiddenBtn.UseVisualStyleBackColor = True
        '
        'MoveToVisibleBtn
        '
        Me.MoveToVisibleBtn.Location = New System.Drawing.Point(153, 66)
        Me.MoveToVisibleBtn.Name = "MoveToVisibleBtn"
        Me.MoveToVisibleBtn.Size = New System.Drawing.Size(75, 23)
        Me.MoveToVisibleBtn.TabIndex = 7
        Me.MoveToVisibleBtn.Text = ">>>"
        Me.MoveToVisibleBtn.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(350, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Select the fields that you wish to be shown for each deleted object found"
        '
        'SelectColumnsDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 257)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MoveToVisibleBtn)
        Me.Controls.Add(Me.MoveToHiddenBtn)
        Me.Controls.Add(Me.VisibleListbox)
        Me.Controls.Add(Me.HiddenListbox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "SelectColumnsDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Columns"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HiddenListbox As System.Windows.Forms.ListBox
    Friend WithEvents VisibleListbox As System.Windows.Forms.ListBox
    Friend WithEvents MoveToHiddenBtn As System.Windows.Forms.Button
    Friend WithEvents MoveToVisibleBtn As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
