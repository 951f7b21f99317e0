<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.FilterLabel = New System.Windows.Forms.Label
        Me.UnregisterButton = New System.Windows.Forms.Button
        Me.RegisterButton = New System.Windows.Forms.Button
        Me.EnHDButton = New System.Windows.Forms.Button
        Me.DisHDButton = New System.Windows.Forms.Button
        Me.DisSDButton = New System.Windows.Forms.Button
        Me.EnSDButton = New System.Windows.Forms.Button
        Me.FilterListButton = New System.Windows.Forms.Button
        Me.FilterListBox = New System.Windows.Forms.ListBox
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(12, 18)
        Me.FilterLabel.Name = "FilterLabel"
        Me.FilterLabel.Size = New System.Drawing.Size(182, 13)
        Me.FilterLabel.TabIndex = 3
        Me.FilterLabel.Text = "Filter Controls with Output Information"
        '
        'UnregisterButton
        '
        Me.UnregisterButton.Location = New System.Drawing.Point(12, 63)
        Me.UnregisterButton.Name = "UnregisterButton"
        Me.UnregisterButton.Size = New System.Drawing.Size(77, 23)
        Me.UnregisterButton.TabIndex = 1
        Me.UnregisterButton.Text = "Disable Both"
        Me.UnregisterButton.UseVisualStyleBackColor = True
        '
        'RegisterButton
        '
        Me.RegisterButton.Location = New System.Drawing.Point(12, 34)
        Me.RegisterButton.Name = "RegisterButton"
        Me.RegisterButton.Size = New System.Drawing.Size(77, 23)
        Me.RegisterButton.TabIndex = 0
        Me.RegisterButton.Text = "Enable Both"
        Me.RegisterButton.UseVisualStyleBackColor = True
        '
        'EnHDButton
        '
        Me.EnHDButton.Location = New System.Drawing.Point(95, 34)
        Me.EnHDButton.Name = "EnHDButton"
        Me.EnHDButton.Size = New System.Drawing.Size(75, 23)
        Me.EnHDButton.TabIndex = 5
        Me.EnHDButton.Text = "Enable HD"
        Me.EnHDButton.UseVisualStyleBackColor = True
        '
        'DisHDButton
        '
        Me.DisHDButton.Location = New System.Drawing.Point(95, 63)
        Me.DisHDButton.Name = "DisHDButton"
        Me.DisHDButton.Size = New System.Drawing.Size(75, 23)
        Me.DisHDButton.TabIndex = 6
        Me.DisHDButton.Text = "Disable HD"
        Me.DisHDButton.UseVisualStyleBackColor = True
        '
        'DisSDButton
        '
        Me.DisSDButton.Location = New System.Drawing.Point(176, 63)
        Me.DisSDButton.Name = "DisSDButton"
        Me.DisSDButton.Size = New System.Drawing.Size(75, 23)
        Me.DisSDButton.TabIndex = 8
        Me.DisSDButton.Text = "Disable SD"
        Me.DisSDButton.UseVisualStyleBackColor = True
        '
        'EnSDButton
        '
        Me.EnSDButton.Location = New System.Drawing.Point(176, 34)
        Me.EnSDButton.Name = "EnSDButton"
        Me.EnSDButton.Size = New System.Drawing.Size(75, 23)
        Me.EnSDButton.TabIndex = 7
        Me.EnSDButton.Text = "Enable SD"
        Me.EnSDButton.UseVisualStyleBackColor = True
        '
        'FilterListButton
        '
        Me.FilterListButton.Location = New System.Drawing.Point(12, 101)
        Me.FilterListButton.Name = "FilterListButton"
        Me.FilterListButton.Size = New System.Drawing.Size(77, 23)
        Me.FilterListButton.TabIndex = 9
        Me.FilterListButton.Text = "List Filters"
        Me.FilterListButton.UseVisualStyleBackColor = True
        '
        'FilterListBox
        '
        Me.FilterListBox.FormattingEnabled = True
        Me.FilterListBox.Location = New System.Drawing.Point(12, 133)
        Me.FilterListBox.Name = "FilterListBox"
        Me.FilterListBox.Size = New System.Drawing.Size(239, 30)
        Me.FilterListBox.TabIndex = 11
        '
        'ApplyButton
        '
        Me.ApplyButton.Location = New System.Drawing.Point(176, 101)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(75, 23)
        Me.ApplyButton.TabIndex = 12
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Location = New System.Drawing.Point(11, 80)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(241, 13)
        Me.InfoLabel.TabIndex = 13
        Me.InfoLabel.Text = "_______________________________________"
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(266, 178)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.FilterListBox)
        Me.Controls.Add(Me.FilterListButton)
        Me.Controls.Add(Me.DisSDButton)
        Me.Controls.Add(Me.EnSDButton)
        Me.Controls.Add(Me.DisHDButton)
        Me.Controls.Add(Me.EnHDButton)
        Me.Controls.Add(Me.UnregisterButton)
        Me.Controls.Add(Me.RegisterButton)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.InfoLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(282, 216)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(282, 216)
        Me.Name = "SettingsForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Iris HD/SD"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents UnregisterButton As System.Windows.Forms.Button
    Friend WithEvents RegisterButton As System.Windows.Forms.Button
    Friend WithEvents EnHDButton As System.Windows.Forms.Button
    Friend WithEvents DisHDButton As System.Windows.Forms.Button
    Friend WithEvents DisSDButton As System.Windows.Forms.Button
    Friend WithEvents EnSDButton As System.Windows.Forms.Button
    Friend WithEvents FilterListButton As System.Windows.Forms.Button
    Friend WithEvents FilterListBox As System.Windows.Forms.ListBox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
End Class
