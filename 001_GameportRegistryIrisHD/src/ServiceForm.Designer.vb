<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ServiceForm))
        Me.ServiceGroupBox = New System.Windows.Forms.GroupBox()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.DurationLabel = New System.Windows.Forms.Label()
        Me.DurationTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.ButtonComboBox = New System.Windows.Forms.ComboBox()
        Me.ModeComboBox = New System.Windows.Forms.ComboBox()
        Me.ServiceGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ServiceGroupBox
        '
        Me.ServiceGroupBox.Controls.Add(Me.ApplyButton)
        Me.ServiceGroupBox.Controls.Add(Me.ExitButton)
        Me.ServiceGroupBox.Controls.Add(Me.DurationLabel)
        Me.ServiceGroupBox.Controls.Add(Me.DurationTextBox)
        Me.ServiceGroupBox.Controls.Add(Me.Label1)
        Me.ServiceGroupBox.Controls.Add(Me.ModeLabel)
        Me.ServiceGroupBox.Controls.Add(Me.ButtonComboBox)
        Me.ServiceGroupBox.Controls.Add(Me.ModeComboBox)
        Me.ServiceGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.ServiceGroupBox.Name = "ServiceGroupBox"
        Me.ServiceGroupBox.Size = New System.Drawing.Size(232, 148)
        Me.ServiceGroupBox.TabIndex = 0
        Me.ServiceGroupBox.TabStop = False
        Me.ServiceGroupBox.Text = "Iris HD Virtual Gameport Settings"
        '
        'ApplyButton
        '
        Me.ApplyButton.Enabled = False
        Me.ApplyButton.Location = New System.Drawing.Point(9, 109)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(105, 23)
        Me.ApplyButton.TabIndex = 11
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'ExitButton
        '
        Me.ExitButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitButton.Location = New System.Drawing.Point(118, 109)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(105, 23)
        Me.ExitButton.TabIndex = 1
        Me.ExitButton.Text = "Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'DurationLabel
        '
        Me.DurationLabel.AutoSize = True
        Me.DurationLabel.Location = New System.Drawing.Point(11, 81)
        Me.DurationLabel.Name = "DurationLabel"
        Me.DurationLabel.Size = New System.Drawing.Size(95, 13)
        Me.DurationLabel.TabIndex = 8
        Me.DurationLabel.Text = "Pulse (Time in ms):"
        '
        'DurationTextBox
        '
        Me.DurationTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DurationTextBox.Location = New System.Drawing.Point(118, 77)
        Me.DurationTextBox.MaxLength = 4
        Me.DurationTextBox.Name = "DurationTextBox"
        Me.DurationTextBox.Size = New System.Drawing.Size(105, 21)
        Me.DurationTextBox.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Button"
        '
        'ModeLabel
        '
        Me.ModeLabel.AutoSize = True
        Me.ModeLabel.Location = New System.Drawing.Point(115, 29)
        Me.ModeLabel.Name = "ModeLabel"
        Me.ModeLabel.Size = New System.Drawing.Size(34, 13)
        Me.ModeLabel.TabIndex = 4
        Me.ModeLabel.Text = "Mode"
        '
        'ButtonComboBox
        '
        Me.ButtonComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ButtonComboBox.FormattingEnabled = True
        Me.ButtonComboBox.Items.AddRange(New Object() {"Button 1", "Button 2", "Button 3", "Button 4", "Button 5", "Button 6"})
        Me.ButtonComboBox.Location = New System.Drawing.Point(9, 45)
        Me.ButtonComboBox.Name = "ButtonComboBox"
        Me.ButtonComboBox.Size = New System.Drawing.Size(105, 21)
        Me.ButtonComboBox.TabIndex = 1
        '
        'ModeComboBox
        '
        Me.ModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeComboBox.FormattingEnabled = True
        Me.ModeComboBox.Items.AddRange(New Object() {"Level", "Pulse", "Dual"})
        Me.ModeComboBox.Location = New System.Drawing.Point(118, 45)
        Me.ModeComboBox.Name = "ModeComboBox"
        Me.ModeComboBox.Size = New System.Drawing.Size(105, 21)
        Me.ModeComboBox.TabIndex = 0
        '
        'ServiceForm
        '
        Me.AcceptButton = Me.ApplyButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ExitButton
        Me.ClientSize = New System.Drawing.Size(259, 172)
        Me.Controls.Add(Me.ServiceGroupBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(275, 210)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(275, 210)
        Me.Name = "ServiceForm"
        Me.Text = "Assign GP Parameters"
        Me.ServiceGroupBox.ResumeLayout(False)
        Me.ServiceGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ServiceGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ModeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ModeLabel As System.Windows.Forms.Label
    Friend WithEvents DurationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DurationLabel As System.Windows.Forms.Label
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
End Class
