<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrayApplicationManager
    Inherits System.ComponentModel.Component

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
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

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrayApplicationManager))
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.RightClickMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.IrisHDMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IrisSDMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RightClickMenu.SuspendLayout()
        '
        'TrayIcon
        '
        Me.TrayIcon.ContextMenuStrip = Me.RightClickMenu
        Me.TrayIcon.Icon = CType(resources.GetObject("TrayIcon.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "Iris HD SD Select"
        Me.TrayIcon.Visible = True
        '
        'RightClickMenu
        '
        Me.RightClickMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.RightClickMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IrisHDMenuItem, Me.IrisSDMenuItem, Me.MenuSeparator, Me.SettingsMenuItem, Me.ExitMenuItem})
        Me.RightClickMenu.Name = "RightClickMenu"
        Me.RightClickMenu.Size = New System.Drawing.Size(212, 162)
        '
        'IrisHDMenuItem
        '
        Me.IrisHDMenuItem.AutoToolTip = True
        Me.IrisHDMenuItem.Checked = True
        Me.IrisHDMenuItem.CheckOnClick = True
        Me.IrisHDMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IrisHDMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.IrisHDMenuItem.Name = "IrisHDMenuItem"
        Me.IrisHDMenuItem.ShortcutKeyDisplayString = ""
        Me.IrisHDMenuItem.Size = New System.Drawing.Size(211, 38)
        Me.IrisHDMenuItem.Text = "Iris &HD"
        Me.IrisHDMenuItem.ToolTipText = "Enable Iris HD Camera"
        '
        'IrisSDMenuItem
        '
        Me.IrisSDMenuItem.AutoToolTip = True
        Me.IrisSDMenuItem.Checked = True
        Me.IrisSDMenuItem.CheckOnClick = True
        Me.IrisSDMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IrisSDMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.IrisSDMenuItem.Name = "IrisSDMenuItem"
        Me.IrisSDMenuItem.ShortcutKeyDisplayString = ""
        Me.IrisSDMenuItem.Size = New System.Drawing.Size(211, 38)
        Me.IrisSDMenuItem.Text = "Iri&s (Classic)"
        Me.IrisSDMenuItem.ToolTipText = "Select to enable Iris SD"
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = "MenuSeparator"
        Me.MenuSeparator.Size = New System.Drawing.Size(208, 6)
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Name = "SettingsMenuItem"
        Me.SettingsMenuItem.Size = New System.Drawing.Size(211, 38)
        Me.SettingsMenuItem.Text = "Advanced..."
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.ExitMenuItem.ShortcutKeyDisplayString = ""
        Me.ExitMenuItem.Size = New System.Drawing.Size(211, 38)
        Me.ExitMenuItem.Text = "E&xit"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        Me.ContextMenuStrip1.Text = "xs"
        Me.RightClickMenu.ResumeLayout(False)

    End Sub
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents RightClickMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents IrisHDMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IrisSDMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
