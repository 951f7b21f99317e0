''' <summary>
''' Checks that the service form loads the three stored gameport values, keeps Apply disabled until
''' an edit, and saves the edits as strings that a later form shows again. Each test sets or reads
''' the local-machine key directly, and reads it afresh after the form is disposed, as another
''' process would see it.
''' </summary>
Public Class ServiceFormTests

    ''' <summary>
    ''' Registry.SetValue takes a full path whose first segment names the hive, so the hive name is
    ''' prefixed to the shared subkey path.
    ''' </summary>
    Private Const FullKey As String = "HKEY_LOCAL_MACHINE\" & GameportKey

    Public Sub New()
        ' xUnit makes a new instance for each test, so every test starts with no stored settings.
        ClearRegistry()
    End Sub

    Private Shared Function ShownForm() As ServiceForm
        Dim form As New ServiceForm()
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub ShowsTheStoredSettingsWithApplyDisabled()
        Microsoft.Win32.Registry.SetValue(FullKey, "GP_Button", "3")
        Microsoft.Win32.Registry.SetValue(FullKey, "GP_Mode", "2")
        Microsoft.Win32.Registry.SetValue(FullKey, "GP_PulseTime", "250")
        Using form = ShownForm()
            Assert.Equal("Button 3", form.ButtonComboBox.Text)
            Assert.Equal("Dual", form.ModeComboBox.Text)
            Assert.Equal("250", form.DurationTextBox.Text)
            Assert.False(form.ApplyButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub WithNothingStoredShowsNoButtonLevelAndNoPulse()
        Using form = ShownForm()
            Assert.Equal(-1, form.ButtonComboBox.SelectedIndex)
            Assert.Equal("Level", form.ModeComboBox.Text)
            Assert.Equal("", form.DurationTextBox.Text)
            Assert.False(form.ApplyButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ApplySavesTheEditsAsStringsAndTheNextStartShowsThem()
        Using form = ShownForm()
            ' Index 4 comes back as "5" and "Button 5", so the stored button number is the index
            ' plus one, while mode index 1 is stored as "1" and shown as "Pulse".
            form.ButtonComboBox.SelectedIndex = 4
            Assert.True(form.ApplyButton.Enabled)
            form.ModeComboBox.SelectedIndex = 1
            form.DurationTextBox.Text = "500"
            form.ApplyButton.PerformClick()
            Assert.False(form.ApplyButton.Enabled)
        End Using
        Dim stored = ReadKey(Microsoft.Win32.Registry.LocalMachine, GameportKey)
        Assert.Equal("5", stored("GP_Button"))
        Assert.Equal("1", stored("GP_Mode"))
        Assert.Equal("500", stored("GP_PulseTime"))
        Using form = ShownForm()
            Assert.Equal("Button 5", form.ButtonComboBox.Text)
            Assert.Equal("Pulse", form.ModeComboBox.Text)
            Assert.Equal("500", form.DurationTextBox.Text)
        End Using
    End Sub

End Class
