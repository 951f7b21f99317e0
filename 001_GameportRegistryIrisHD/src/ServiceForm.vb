''' <summary>
''' Reads three values from one registry key under HKEY_LOCAL_MACHINE into two drop-down lists and a
''' text box, and writes them back when Apply is pressed. Loading sets the controls first and then
''' disables Apply. After that, any edit to the controls enables Apply, and applying disables it
''' again. Exit closes the application without writing anything.
''' </summary>
Public Class ServiceForm

    Private Sub ServiceForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        '' Read the Registry and set the values in the form
        Dim valueButton As Object

        ' GetValue returns Nothing when the key or the value name is absent.
        valueButton = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\NET GmbH\HD Dental", "GP_Button", Nothing)
        Dim valueMode As Object
        valueMode = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\NET GmbH\HD Dental", "GP_Mode", Nothing)
        Dim valueDuration As Object
        valueDuration = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\NET GmbH\HD Dental", "GP_PulseTime", Nothing)

        ' Set the Values from the Registry in the Form
        Me.ButtonComboBox.SelectedIndex = valueButton - 1
        ' The stored mode is used as the list index unchanged, while the stored button number is
        ' one higher than its list index.
        Me.ModeComboBox.SelectedIndex = valueMode
        Me.DurationTextBox.Text = valueDuration


        ' Setting the controls above raises their change handlers, which enable Apply, so it is
        ' disabled only after all three are filled.
        ApplyButton.Enabled = False

    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Dim ButtonNumber As String
        Dim ButtonMode As String
        Dim MillisecDuration As String

        ' The button number is stored one-based. For example, the item at index 2 is written as
        ' "3".
        ButtonNumber = Me.ButtonComboBox.SelectedIndex + 1
        ButtonMode = Me.ModeComboBox.SelectedIndex
        MillisecDuration = Me.DurationTextBox.Text

        ' Values are written as strings under the same key the form reads from; a list with no
        ' item selected writes nothing.
        If Me.ButtonComboBox.SelectedIndex >= 0 Then My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\NET GmbH\HD Dental", "GP_Button", ButtonNumber, Microsoft.Win32.RegistryValueKind.String)
        If Me.ModeComboBox.SelectedIndex >= 0 Then My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\NET GmbH\HD Dental", "GP_Mode", ButtonMode, Microsoft.Win32.RegistryValueKind.String)
        ' The duration has no selection guard, so the text box contents are written even when
        ' empty.
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\NET GmbH\HD Dental", "GP_PulseTime", MillisecDuration, Microsoft.Win32.RegistryValueKind.String)
        ApplyButton.Enabled = False

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        Application.Exit()

    End Sub

    Private Sub ButtonComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonComboBox.SelectedIndexChanged
        ApplyButton.Enabled = True
    End Sub

    Private Sub ModeComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBox.SelectedIndexChanged
        ApplyButton.Enabled = True
    End Sub

    Private Sub DurationTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DurationTextBox.TextChanged
        ApplyButton.Enabled = True
    End Sub
End Class
